''' <summary>
''' Panel that defers part of its repainting to a timer: mouse moves, wheel turns and
''' background-paint requests start TimerDelayedRepaint, and its tick invalidates the panel once.
''' DelayedRepaintStarted records that a timer-driven repaint is pending, and OnPaint stops the
''' timer and clears it, so an ordinary paint cancels the pending one. Enter, leave, button and size
''' events invalidate at once instead. Drops are allowed from construction.
''' </summary>
Public Class PageGroupTopPanel


    ''' <summary>
    ''' True from when a delayed repaint is scheduled until the tick or a paint handles it.
    ''' </summary>
    Dim DelayedRepaintStarted As Boolean = False


    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.AllowDrop = True
    End Sub

    Private Sub TimerDelayedRepaint_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerDelayedRepaint.Tick
        ' Stops first so each request yields one invalidate, then clears the flag so a later event
        ' can schedule another.
        TimerDelayedRepaint.Stop()
        Invalidate()
        DelayedRepaintStarted = False
    End Sub

    ' not needed but just for safety
    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        Me.Invalidate()
        MyBase.OnMouseEnter(e)
    End Sub
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        Me.Invalidate()
        MyBase.OnMouseLeave(e)
    End Sub
    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseMove(e)
        TimerDelayedRepaint.Start()
        DelayedRepaintStarted = True
    End Sub
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.Invalidate()
        MyBase.OnMouseDown(e)
    End Sub
    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.Invalidate()
        MyBase.OnMouseUp(e)
    End Sub
    Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseWheel(e)
        TimerDelayedRepaint.Start()
        DelayedRepaintStarted = True
    End Sub
    Protected Overrides Sub OnSizeChanged(ByVal e As System.EventArgs)
        Me.Invalidate()
        MyBase.OnSizeChanged(e)
    End Sub

    ''' <summary>
    ''' The base method is not called, so no background is painted here. The flag check avoids
    ''' restarting the timer while a repaint is already pending.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        If DelayedRepaintStarted = False Then
            TimerDelayedRepaint.Start()
            DelayedRepaintStarted = True
        End If
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        TimerDelayedRepaint.Stop()
        DelayedRepaintStarted = False
        MyBase.OnPaint(e)
    End Sub

End Class
