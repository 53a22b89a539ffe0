''' <summary>
''' Split container that draws its splitter as a raised 3D bar: OnPaint fills the clip area with the
''' control colour, then draws a light line on the top or left edge and a dark line on the opposite
''' edge of SplitterRectangle.
''' </summary>
Public Class SplitContainer3DBar
    Inherits SplitContainer

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        e.Graphics.FillRectangle(SystemBrushes.Control, e.ClipRectangle)

        If Me.Orientation = Orientation.Horizontal Then
            e.Graphics.DrawLine(SystemPens.ControlLightLight, Me.SplitterRectangle.Left, Me.SplitterRectangle.Top, Me.SplitterRectangle.Right - 1, Me.SplitterRectangle.Top)
            ' Bottom is exclusive, so with Top 100 and height 4 the dark line goes at y 103, the
            ' bar's last row.
            e.Graphics.DrawLine(SystemPens.ControlDark, Me.SplitterRectangle.Left, Me.SplitterRectangle.Bottom - 1, Me.SplitterRectangle.Right - 1, Me.SplitterRectangle.Bottom - 1)
        Else
            e.Graphics.DrawLine(SystemPens.ControlLightLight, Me.SplitterRectangle.Left, Me.SplitterRectangle.Top, Me.SplitterRectangle.Left, Me.SplitterRectangle.Bottom - 1)
            e.Graphics.DrawLine(SystemPens.ControlDark, Me.SplitterRectangle.Right - 1, Me.SplitterRectangle.Top, Me.SplitterRectangle.Right - 1, Me.SplitterRectangle.Bottom - 1)
        End If
    End Sub

    ''' <summary>
    ''' Left empty because OnPaint fills the area itself.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
    End Sub

    Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
        MyBase.OnSizeChanged(e)
        ' Only the splitter area is invalidated, so its edge lines are redrawn after the resize.
        Me.Invalidate(Me.SplitterRectangle)
    End Sub

End Class
