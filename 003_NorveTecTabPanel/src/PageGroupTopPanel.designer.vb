Partial Class PageGroupTopPanel
    Inherits System.Windows.Forms.Panel

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify
    'it using the code editor.
    Friend WithEvents TimerDelayedRepaint As System.Windows.Forms.Timer
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TimerDelayedRepaint = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'TimerDelayedRepaint
        '
        Me.TimerDelayedRepaint.Interval = 10
        '
        'PageGroupTopPanel
        '
        Me.ResumeLayout(False)

    End Sub
End Class
