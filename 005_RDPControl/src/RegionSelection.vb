' Lets the user drag out a rectangle over the control with the left mouse button. While the
' pointer is inside, every mouse event forces a repaint. OnPaint then draws a coordinate label
' beside the pointer, plus either inverted crosshair lines or, during a drag, the inverted outline
' from the anchor to the pointer. OnMouseDown stores the clamped anchor, and OnMouseUp turns the
' anchor and the release point into SelectionRectangle. From then on, painting fills that
' rectangle with translucent white instead of drawing lines. Escape or Close hides, detaches and
' disposes the control, and re-enables AllowedToScreenCaptureOrChangeDisplayName on an RDPControl
' parent.
Partial Public Class RegionSelection
    Inherits System.Windows.Forms.UserControl

#Region "Windows Pinvoke member variables"

    ''' <summary>
    ''' SetROP2 mode R2_NOT draws each pixel as the inverse of what is already there, so the guide
    ''' lines show on any background.
    ''' </summary>
    Private Const R2_NOT As Integer = 6

#End Region

    ''' <summary>
    ''' GDI+ drawing has no raster-op mode, so the inverted lines go through these GDI calls on the
    ''' paint HDC.
    ''' </summary>
    Private Declare Auto Function SetROP2 Lib "gdi32.dll" (ByVal hDC As IntPtr, ByVal nDrawMode As Integer) As Integer
    Private Declare Auto Function MoveToEx Lib "gdi32.dll" (ByVal hDC As IntPtr, ByVal x As Integer, ByVal y As Integer, ByRef lpPoint As POINTAPI) As Boolean
    Private Declare Auto Function LineTo Lib "gdi32.dll" (ByVal hDC As IntPtr, ByVal x As Integer, ByVal y As Integer) As Boolean

    ''' <summary>
    ''' The layout matches the Win32 POINT that MoveToEx fills with the previous current position.
    ''' </summary>
    Private Structure POINTAPI
        Dim x As Integer
        Dim y As Integer
    End Structure

#Region "Regular member variables"

    ''' <summary>
    ''' Background for the coordinate label at alpha 200 of 255, created once in the constructor.
    ''' </summary>
    Private _whiteAlphaBrush As System.Drawing.SolidBrush
    ''' <summary>
    ''' Set by enter and move, cleared by leave. OnPaint adds nothing to the base painting while
    ''' this is False.
    ''' </summary>
    Private _isMouseInsideControl As Boolean
    ''' <summary>
    ''' True between a left press and its release. It switches OnPaint from crosshair to drag
    ''' outline, and OnMouseUp requires it.
    ''' </summary>
    Private _isMouseDown As Boolean
    ''' <summary>
    ''' Drag anchor in client coordinates, clamped to 0..Width-1 and 0..Height-1.
    ''' </summary>
    Private _mouseDownPoint As Point
    ''' <summary>
    ''' Stays Rectangle.Empty until the first left release. Once set, OnPaint fills it and stops
    ''' drawing guide lines.
    ''' </summary>
    Private _selectionRectangle As Rectangle

#End Region

#Region "Mouse events"

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        MyBase.OnMouseEnter(e)
        _isMouseInsideControl = True
        ' Refresh repaints synchronously, so the label appears as soon as the pointer enters.
        Refresh()
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MyBase.OnMouseLeave(e)
        ' Clearing the flag before the repaint erases the label and lines left at the last pointer
        ' position.
        _isMouseInsideControl = False
        Refresh()
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseMove(e)
        _isMouseInsideControl = True
        ' Each move repaints the whole control, so the label and lines track the pointer.
        Refresh()
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            _isMouseDown = True
            ' The anchor comes from the current cursor position converted to client coordinates,
            ' not from e.Location.
            Dim mousePoint As Point = PointToClient(MousePosition)
            _mouseDownPoint.X = mousePoint.X
            _mouseDownPoint.Y = mousePoint.Y

            ' Clamps to the last valid pixel: on a 300x200 control, a press read at (310, -4)
            ' becomes (299, 0).
            If _mouseDownPoint.X > Width - 1 Then _mouseDownPoint.X = Width - 1
            If _mouseDownPoint.Y > Height - 1 Then _mouseDownPoint.Y = Height - 1
            If _mouseDownPoint.X < 0 Then _mouseDownPoint.X = 0
            If _mouseDownPoint.Y < 0 Then _mouseDownPoint.Y = 0

        End If
    End Sub

    ''' <summary>
    ''' Releasing the left button ends the drag: the rectangle between the anchor and the pointer,
    ''' clamped like the anchor, becomes the selection.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)
        ' The _isMouseDown check ignores a release whose press this control did not record.
        If e.Button = System.Windows.Forms.MouseButtons.Left AndAlso _isMouseDown Then
            _isMouseDown = False
            Dim p As Point = PointToClient(MousePosition)
            ' Uses the same clamping as the anchor, so the rectangle stays inside the control.
            p.X = Math.Max(0, Math.Min(p.X, Width - 1))
            p.Y = Math.Max(0, Math.Min(p.Y, Height - 1))
            ' Min and Max normalize any drag direction. For example, anchor (50, 80) released at
            ' (10, 30) gives left 10, top 30, width 40, height 50. A click without motion gives a
            ' zero-size rectangle; at (0, 0) that equals Rectangle.Empty, so the control keeps
            ' drawing guide lines.
            _selectionRectangle = Rectangle.FromLTRB(Math.Min(p.X, _mouseDownPoint.X), Math.Min(p.Y, _mouseDownPoint.Y), Math.Max(p.X, _mouseDownPoint.X), Math.Max(p.Y, _mouseDownPoint.Y))
            Refresh()
        End If
    End Sub

    ''' <summary>The region the user dragged, in this control's coordinates; empty until then.</summary>
    Public ReadOnly Property SelectionRectangle() As Rectangle
        Get
            Return _selectionRectangle
        End Get
    End Property

#End Region

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Escape is intercepted before normal key handling and closes the control. Returning True
        ' marks the key as handled.
        If keyData = System.Windows.Forms.Keys.Escape Then
            Close()
            Return True
        Else
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
    End Function

    ''' <summary>
    ''' Hides the control and detaches it from its parent before disposing it. With no parent, it is
    ''' only disposed.
    ''' </summary>
    Public Sub Close()
        If Parent IsNot Nothing Then
            Visible = False
            Dock = DockStyle.None
            SendToBack()
            ' This is an exact-type comparison, so a parent of a type derived from RDPControl is
            ' not re-enabled.
            If Parent.GetType Is GetType(RDPControl) Then
                DirectCast(Parent, RDPControl).AllowedToScreenCaptureOrChangeDisplayName = True
            End If
            If Parent.Contains(Me) = True Then
                Parent.Controls.Remove(Me)
            End If
            Me.Hide()
        End If
        ' Dispose runs in both branches, so the control cannot be shown again after Close or
        ' Escape.
        Me.Dispose()
    End Sub

    Sub New()
        Me.InitializeComponent()
        Cursor = System.Windows.Forms.Cursors.Cross
        ' Alpha 200 makes the label background mostly opaque white.
        _whiteAlphaBrush = New SolidBrush(Color.FromArgb(200, 255, 255, 255))
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        ' Everything below uses the live cursor position, not the coordinates of the event that
        ' caused the repaint.
        If _isMouseInsideControl Then

            Dim xSuppressed As Integer = 0
            Dim ySuppressed As Integer = 0

            Dim mousePoint As Point = PointToClient(MousePosition)

            xSuppressed = mousePoint.X
            ySuppressed = mousePoint.Y

            ' Clamping keeps the label and lines inside the control when the cursor sits on or
            ' past an edge.
            If xSuppressed > Width - 1 Then xSuppressed = Width - 1
            If ySuppressed > Height - 1 Then ySuppressed = Height - 1
            If xSuppressed < 0 Then xSuppressed = 0
            If ySuppressed < 0 Then ySuppressed = 0

            ' The label shows the clamped coordinates. Its box is the measured text size padded 1
            ' wide and 3 high, placed 5 px right of and below the pointer, with the text 2 px
            ' further in.
            Dim labelSize As SizeF = e.Graphics.MeasureString("(" & xSuppressed & ", " & ySuppressed & ")", SystemFonts.SmallCaptionFont)

            e.Graphics.FillRectangle(_whiteAlphaBrush, xSuppressed + 5, ySuppressed + 5, labelSize.Width + 1, labelSize.Height + 3)
            e.Graphics.DrawRectangle(Pens.DarkRed, xSuppressed + 5, ySuppressed + 5, labelSize.Width + 1, labelSize.Height + 3)
            e.Graphics.DrawString("(" & xSuppressed & ", " & ySuppressed & ")", SystemFonts.SmallCaptionFont, Brushes.Black, xSuppressed + 7, ySuppressed + 7)

            ' Guide lines are drawn only while no selection exists.
            If _selectionRectangle = Rectangle.Empty Then
                Try
                    Dim RetVal As Boolean
                    Dim p As POINTAPI
                    Dim dcres As IntPtr = IntPtr.Zero
                    Dim resx As Integer
                    Try
                        ' GetHdc locks the Graphics until ReleaseHdc, so the Finally must release
                        ' the handle before any further GDI+ drawing.
                        dcres = e.Graphics.GetHdc
                        resx = SetROP2(dcres, R2_NOT)
                        If Not _isMouseDown Then
                            ' Draws the crosshair in four segments, leaving 20 px clear on each
                            ' side of the pointer. At (100, 60), the vertical runs 0..40 and
                            ' 80..Height+1, and the horizontal runs 0..80 and 120..Width+1.
                            RetVal = MoveToEx(dcres, xSuppressed, 0, p)
                            RetVal = LineTo(dcres, xSuppressed, ySuppressed - 20)
                            RetVal = MoveToEx(dcres, xSuppressed, ySuppressed + 20, p)
                            RetVal = LineTo(dcres, xSuppressed, Height + 1)
                            RetVal = MoveToEx(dcres, 0, ySuppressed, p)
                            RetVal = LineTo(dcres, xSuppressed - 20, ySuppressed)
                            RetVal = MoveToEx(dcres, xSuppressed + 20, ySuppressed, p)
                            RetVal = LineTo(dcres, Width + 1, ySuppressed)
                        Else
                            ' During a drag, draws the four edges of the box between anchor and
                            ' pointer. Top and bottom span the x values, and left and right span
                            ' the y values.
                            RetVal = MoveToEx(dcres, _mouseDownPoint.X, _mouseDownPoint.Y, p)
                            RetVal = LineTo(dcres, xSuppressed, _mouseDownPoint.Y)
                            RetVal = MoveToEx(dcres, _mouseDownPoint.X, ySuppressed, p)
                            RetVal = LineTo(dcres, xSuppressed, ySuppressed)
                            RetVal = MoveToEx(dcres, _mouseDownPoint.X, _mouseDownPoint.Y, p)
                            RetVal = LineTo(dcres, _mouseDownPoint.X, ySuppressed)
                            RetVal = MoveToEx(dcres, xSuppressed, _mouseDownPoint.Y, p)
                            RetVal = LineTo(dcres, xSuppressed, ySuppressed)
                        End If
                    Finally
                        If dcres <> IntPtr.Zero Then
                            e.Graphics.ReleaseHdc(dcres)
                        End If
                    End Try
                Catch ex As Exception
                End Try
            Else
                Dim whiteAlpha As System.Drawing.SolidBrush
                ' The selection fill at alpha 120 is lighter than the label's 200, so the content
                ' beneath stays visible.
                whiteAlpha = New SolidBrush(Color.FromArgb(120, 255, 255, 255))
                e.Graphics.FillRectangle(whiteAlpha, _selectionRectangle)
            End If

        End If
    End Sub

End Class
