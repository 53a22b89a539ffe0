' Event-argument classes that carry a page, a split direction, a size, a yes/no answer or
' page-group options between the tab panel's event raisers and their handlers. Each is a plain
' holder. Values fixed at construction are read-only, while writable members such as Cancel,
' IsActive and Answer are how a handler's decision travels back. Their initial values are what the
' raiser sees when no handler changes them.
Imports System.Drawing
Public Class TabCloseDetachEventArgs
    Inherits EventArgs
    Private _thisPage As Page
    Private _cancel As Boolean = False
    Private _doNotEnqueueTab As Boolean = False
    ''' <summary>
    ''' The page argument is only read and stored, so the caller's variable is never changed despite
    ''' ByRef. DoNotEnqueueTab can be set only here.
    ''' </summary>
    Public Sub New(Optional ByRef ThisTabPage As Page = Nothing, Optional ByVal DoNotEnqueueTabVal As Boolean = False)
        _doNotEnqueueTab = DoNotEnqueueTabVal
        _thisPage = ThisTabPage
    End Sub
    Public Property Cancel() As Boolean
        Get
            Return _cancel
        End Get
        Set(ByVal Value As Boolean)
            _cancel = Value
        End Set
    End Property
    Public Property ThisPage() As Page
        Get
            Return _thisPage
        End Get
        Set(ByVal Value As Page)
            _thisPage = Value
        End Set
    End Property
    Public ReadOnly Property DoNotEnqueueTab() As Boolean
        Get
            Return _doNotEnqueueTab
        End Get
    End Property
End Class
Public Class SplitPageGroupEventArgs
    Inherits EventArgs
    ''' <summary>
    ''' Explicit values start at 1, so a zero-initialised Direction matches no member.
    ''' </summary>
    Public Enum Direction
        Above = 1
        Below = 2
        ToTheLeft = 3
        ToTheRight = 4
    End Enum
    Private _NewPageGroupDirection As Direction
    Private _thisPage As Page
    Private _cancel As Boolean = False
    ''' <summary>
    ''' Direction defaults to ToTheRight when omitted; both values stay read-only afterwards.
    ''' </summary>
    Public Sub New(Optional ByVal dir As Direction = Direction.ToTheRight, Optional ByRef ThisTabPage As Page = Nothing)
        _NewPageGroupDirection = dir
        _thisPage = ThisTabPage
    End Sub
    Public ReadOnly Property NewPageGroupDirection() As Direction
        Get
            Return _NewPageGroupDirection
        End Get
    End Property
    Public ReadOnly Property ThisPage() As Page
        Get
            Return _thisPage
        End Get
    End Property
    Public Property Cancel() As Boolean
        Get
            Return _cancel
        End Get
        Set(ByVal Value As Boolean)
            _cancel = Value
        End Set
    End Property
End Class
Public Class CheckActivePageEventArgs
    Inherits EventArgs
    Private _checkPage As Page
    ''' <summary>
    ''' Starts False, so a page counts as active only if some handler sets IsActive.
    ''' </summary>
    Private _isActive As Boolean = False
    Public Sub New(Optional ByRef CheckPage As Page = Nothing)
        _checkPage = CheckPage
    End Sub
    Public Property IsActive() As Boolean
        Get
            Return _isActive
        End Get
        Set(ByVal Value As Boolean)
            _isActive = Value
        End Set
    End Property

    Public ReadOnly Property CheckPage() As Page
        Get
            Return _checkPage
        End Get
    End Property
End Class
Public Class PageGroupSizeEventArgs
    Inherits EventArgs
    ''' <summary>
    ''' Size is a structure, so this is 0 by 0 until a handler assigns it.
    ''' </summary>
    Private _size As Size
    Public Property PageGroupSize() As Size
        Get
            Return _size
        End Get
        Set(ByVal Value As Size)
            _size = Value
        End Set
    End Property
End Class
Public Class YesOrNoEventArgs
    Inherits EventArgs
    ''' <summary>
    ''' Defaults to yes; a handler must set False to refuse.
    ''' </summary>
    Private _answer As Boolean = True
    Public Property Answer() As Boolean
        Get
            Return _answer
        End Get
        Set(ByVal Value As Boolean)
            _answer = Value
        End Set
    End Property
End Class

Public Class PageGroupOptionsEventArgs
    Inherits EventArgs
    Private _pgo As PageGroupOptions
    ''' <summary>
    ''' Gives handlers a fresh options object to fill rather than Nothing.
    ''' </summary>
    Sub New()
        _pgo = New PageGroupOptions
    End Sub
    ''' <summary>
    ''' Stores the given instance itself, so changes a handler makes through Options are made to
    ''' that object.
    ''' </summary>
    Sub New(ByVal pgo As PageGroupOptions)
        _pgo = pgo
    End Sub
    Public Property Options() As PageGroupOptions
        Get
            Return _pgo
        End Get
        Set(ByVal Value As PageGroupOptions)
            _pgo = Value
        End Set
    End Property
End Class
