Option Strict On
Option Explicit On 

Imports RDPProp

' This class allows for a multi-level, hierarchical tree
'     structure of folders
<System.Xml.Serialization.XmlRoot("FavoritesFolder")> Public Class FavoritesFolder
    Implements IComparable

    ''' <summary>
    ''' Not serialized. In a deserialized tree this is Nothing at every level until
    ''' RestoreParents runs, and PathArray then returns only this folder's name.
    ''' </summary>
    Private _parent As FavoritesFolder = Nothing
    Private _children As New ArrayList
    Private _folderName As String = ""

    'Create an unnamed folder with no parent, as the XML serializer does before it reads one
    Public Sub New()
    End Sub

    'Create a folder with a name and its parent folder
    Public Sub New(ByVal myName As String, ByRef myParent As FavoritesFolder)
        _parent = myParent
        _folderName = myName
    End Sub

    'Add a new child folder as a member of another ArrayList
    ' Must use this function in order to preserve the child's children
    Public Function AddChild(ByRef newChild As FavoritesFolder) As Integer
        ' The passed folder itself is never stored. A new folder with the same name is created
        ' under Me and then given newChild's child list.
        Dim i As Integer = AddChild(newChild.FolderName)

        ' -1 means a child with the same name, ignoring case, already exists. Nothing is added
        ' and newChild's subfolders are dropped.
        If i > -1 Then
            'Copy the rest of the child 
            '       after the AddChild function has safely increased
            '       the length of the _children array
            CType(_children(i), FavoritesFolder).Children = newChild.Children
            RestoreParents(CType(_children(i), FavoritesFolder))
        End If

        _children.Sort()
        Return i
    End Function

    'Add a new child folder to the ArrayList
    'Returns the index of the new child or -1 if the folder already exists
    Public Function AddChild(ByVal newFolderName As String) As Integer
        'If the folder name already exists do not add it
        For i As Integer = 0 To Me.ChildrenCount() - 1
            ' Names are matched ignoring case, so "Work" and "WORK" count as the same folder.
            ' A Nothing name throws NullReferenceException.
            If newFolderName.ToUpper() = CType(_children(i), FavoritesFolder).FolderName.ToUpper() Then
                Return -1
            End If
        Next

        'Add a new child
        _children.Add(New FavoritesFolder(newFolderName, Me))

        ' Sort the children
        _children.Sort()

        'Find the index of the newly created folder
        For i As Integer = 0 To Me.ChildrenCount() - 1
            ' Sort moves the new folder, so its index is looked up again. Example: with
            ' children "B" and "D", adding "C" gives B, C, D and returns 1.
            If newFolderName.ToUpper() = CType(_children(i), FavoritesFolder).FolderName.ToUpper() Then
                Return i
            End If
        Next

        'This should never happen, but taking care of it now
        Return -1
    End Function

    'Remove a child folder from the children arraylist
    Public Sub RemoveChild(ByVal index As Integer)
        _children.RemoveAt(index)
    End Sub

    'Return the child index (this would correspond to the child list index in the listview in the GUI)
    Public Function ChildIndexOf(ByRef myChild As FavoritesFolder) As Integer
        Return _children.IndexOf(myChild)
    End Function

    'Return a copy of the child
    Public Function Child(ByVal index As Integer) As FavoritesFolder
        ' Returns the stored folder, not a copy, so changes to it change this tree.
        Return CType(_children(index), FavoritesFolder)
    End Function

    'Return the number of children the tree node contains
    Public Function ChildrenCount() As Integer
        Return _children.Count
    End Function

    'Optional newParent sets the parent to a new folder node
    '        use this property to access the element - not _parent
    Public Function Parent(Optional ByRef newParent As FavoritesFolder = Nothing) As FavoritesFolder
        ' Passing Nothing only reads the parent. This method cannot reset the parent to
        ' Nothing.
        If Not newParent Is Nothing Then
            _parent = newParent
        End If

        Return _parent
    End Function

    'Return a string array of the current folder 
    Public Function PathArray(Optional ByRef list As ArrayList = Nothing) As String()
        ' Initalize the list variable if necessary
        If list Is Nothing Then
            list = New ArrayList
        End If

        'Insert as the first element and recursively search through the parents 
        list.Insert(0, Me.FolderName)
        ' Each parent inserts its name at the front of the shared list, so the result runs
        ' root first. Example: "Servers" under "Work" under root "Favorites" gives
        ' {"Favorites", "Work", "Servers"}.
        If Me.Parent() IsNot Nothing Then
            Me.Parent.PathArray(list)
        End If

        'After recursing to the root level, 
        '     make an array with all the values of the arraylist
        Dim stringArr(list.Count - 1) As String

        For i As Integer = 0 To stringArr.Length - 1
            stringArr(i) = list.Item(i).ToString
        Next

        'Return an array of path names to the current folder
        Return stringArr
    End Function

    'Get a folder node from a name array
    ' The current folder node (level that is cycled through) must be passed by reference
    '   it will also be altered, depending on the path specified
    'If the index is 0, the base, level node must be passed by reference to allow the
    '      root level folder to be changed if necessary
    'As this function recursively calls itself index will be increased
    Public Shared Function GetFolderNodeFromPathArray(ByRef myPathArray() As String, ByRef curFolder As FavoritesFolder, Optional ByVal index As Integer = 0) As FavoritesFolder
        'Make sure we test for invalid folders
        If curFolder Is Nothing OrElse myPathArray Is Nothing OrElse _
               index < 0 OrElse index > myPathArray.Length - 1 OrElse _
               curFolder.FolderName.ToUpper() <> myPathArray(index).ToUpper() Then
            ' A one-name path such as {"ROOT"} gives the root itself. Names are compared
            ' ignoring case.
            Return Nothing
        End If

        'If we have reached the end, return
        If index = myPathArray.Length - 1 Then
            Return curFolder
        End If

        'Cycle through subchildren and check the path array for support
        For Each child As FavoritesFolder In curFolder.Children
            ' Depth-first search. When two children differ only by case, the first one in
            ' sorted order wins.
            Dim resultFolder As FavoritesFolder = GetFolderNodeFromPathArray(myPathArray, child, index + 1)

            If resultFolder IsNot Nothing Then
                Return resultFolder
            End If
        Next

        'By now, the children have no positive results - return nothing
        Return Nothing
    End Function

    'Use this function to restore references to the parent after deserialization
    Public Shared Sub RestoreParents(ByRef curFolder As FavoritesFolder)
        ' Must run on the root after loading, before Parent or PathArray is used. A Nothing
        ' folder throws.
        For Each child As FavoritesFolder In curFolder.Children
            child.Parent(curFolder)
            RestoreParents(child)
        Next
    End Sub

    ' Get or set the children
    <Xml.Serialization.XmlArray("Subfolders"), Xml.Serialization.XmlArrayItem("FavoritesFolder", GetType(FavoritesFolder))> _
      Public Property Children() As ArrayList
        Get
            ' The live list. Adding through it skips the duplicate-name check and sorting.
            Return _children
        End Get
        Set(ByVal value As ArrayList)
            ' Copies references into the existing list without setting their parent or
            ' sorting. A Nothing value throws after the list has already been cleared.
            _children.Clear()
            For Each child As FavoritesFolder In value
                _children.Add(child)
            Next
        End Set
    End Property

    ' Get or set the folder name
    <Xml.Serialization.XmlElement("FolderName")> Public Property FolderName() As String
        Get
            Return _folderName
        End Get
        Set(ByVal value As String)
            _folderName = value
        End Set
    End Property

    'Demand that child folders are ordered alphabetically
    ' Automatically called by the Arraylist sort() function
    Public Function CompareTo(ByVal fol As Object) As Integer Implements System.IComparable.CompareTo
        'If there is an error, return equals
        Try
            'Get the comparison value of the child node to this folder
            Return Me.FolderName.CompareTo(CType(fol, FavoritesFolder).FolderName)
        Catch ex As Exception
            ' Any failure, such as a non-folder argument or a Nothing name on this side, makes
            ' the two sort as equal. Ordering is case and culture sensitive, unlike the
            ' ToUpper duplicate check.
            Return 0
        End Try
    End Function
End Class
