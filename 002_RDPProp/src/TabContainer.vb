''' <summary>
''' The tab control of the EditServer screen.
''' </summary>
Public Class TabContainer
    Inherits TabControl
End Class

''' <summary>
''' One page of a TabContainer.
''' </summary>
Public Class TabItem
    Inherits TabPage
End Class
