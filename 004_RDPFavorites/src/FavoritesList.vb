Option Strict On
Option Explicit On 

Imports RDPProp

'This class holds a list of RDPConnectionProperties objects
'  This allows the program to save the list of favorites
'  during application shutdown and also during run-time saves.
<System.Xml.Serialization.XmlRoot("Favorites")> Public Class Favorites
    ''' <summary>
    ''' Holds only RDPConnectionProperties. Every Clear overload casts each element, so a list
    ''' with another type throws InvalidCastException partway through, leaving the earlier items
    ''' already added.
    ''' </summary>
    Private _favoritesList As New ArrayList
    ''' <summary>
    ''' Not serialized, so an instance built by the XML deserializer starts with False.
    ''' </summary>
    Private _savePasswords As Boolean = False

    'Empty constructor
    Public Sub New()
        Clear()
    End Sub

    'Array list constructor
    Public Sub New(ByVal favList As ArrayList)
        Clear(favList)
    End Sub

    'Properties array constructor
    Public Sub New(ByVal favArray As RDPConnectionProperties())
        Clear(favArray)
    End Sub

    'Favorites copy constructor
    Public Sub New(ByVal favs As Favorites)
        Clear(favs)
    End Sub

    'Clear the list of favorites
    Public Sub Clear()
        _favoritesList.Clear()
    End Sub

    'Clear the list and add an ArrayList to the list
    Public Sub Clear(ByVal favList As ArrayList)
        _favoritesList.Clear()

        ' A Nothing list throws NullReferenceException here. The array and Favorites overloads
        ' treat Nothing as empty.
        For Each fav As RDPConnectionProperties In favList
            _favoritesList.Add(fav)
        Next
    End Sub

    'Clear the list and add an array to the list
    Public Sub Clear(ByVal favArray As RDPConnectionProperties())
        _favoritesList.Clear()
        ' AddRange keeps the array order. A Nothing array leaves the list empty.
        If Not favArray Is Nothing Then _favoritesList.AddRange(favArray)
    End Sub

    'Clear the list and add a Favorites object the list
    Public Sub Clear(ByVal favs As Favorites)
        _favoritesList.Clear()

        If Not favs Is Nothing Then
            ' Copies references, so both Favorites objects then share the same connection
            ' objects.
            For Each fav As RDPConnectionProperties In favs.FavoritesList
                _favoritesList.Add(fav)
            Next
        End If
    End Sub

    'Return the number of items in the favorites list
    Public Function Count() As Integer
        Return _favoritesList.Count
    End Function

    'Add a new favorite property to the list
    Public Function Add(ByVal newFav As RDPConnectionProperties) As Integer
        ' Returns the index the item was appended at, which is the count before the add.
        Return _favoritesList.Add(newFav)
    End Function

    'Remove a favorite from the list
    Public Sub Remove(ByRef newFav As RDPConnectionProperties)
        ' Removes only the first item that is Equal to newFav. An absent item is ignored.
        _favoritesList.Remove(newFav)
    End Sub

    'Remove a favorite from the list
    Public Sub RemoveAt(ByVal index As Integer)
        ' Throws ArgumentOutOfRangeException when index is negative or not less than Count.
        _favoritesList.RemoveAt(index)
    End Sub

    'Get an item in the list
    Public Function Item(ByVal index As Integer) As RDPConnectionProperties
        Return CType(_favoritesList(index), RDPConnectionProperties)
    End Function

    'Get the item's index in the ArrayList
    Public Function IndexOf(ByRef newFav As RDPConnectionProperties) As Integer
        ' Returns -1 when no element is Equal to newFav.
        Return _favoritesList.IndexOf(newFav, 0)
    End Function

    'Get the item's index in the ArrayList
    Public Function IndexOf(ByRef newFav As RDPConnectionProperties, ByVal startIndex As Integer) As Integer
        Return _favoritesList.IndexOf(newFav, startIndex)
    End Function

    'Get the item's index in the ArrayList
    Public Function IndexOf(ByRef newFav As RDPConnectionProperties, ByVal startIndex As Integer, ByVal count As Integer) As Integer
        Return _favoritesList.IndexOf(newFav, startIndex, count)
    End Function

    <System.Xml.Serialization.XmlIgnore()> Public Property SavePasswords() As Boolean
        Get
            Return _savePasswords
        End Get
        Set(ByVal value As Boolean)
            _savePasswords = value
        End Set
    End Property

    'Get a sorted copy of the favorites list
    <System.Xml.Serialization.XmlIgnore()> Public Property SortedFavoritesList() As ArrayList
        Get
            ' Sorting a copy leaves the stored list in the order items were added.
            Dim _tempArray As New ArrayList

            For Each fav As RDPConnectionProperties In _favoritesList
                _tempArray.Add(fav)
            Next

            ' Uses each element's IComparable. Elements that cannot be compared make Sort
            ' throw InvalidOperationException.
            _tempArray.Sort()
            Return _tempArray
        End Get
        Set(ByVal value As ArrayList)
            Me.Clear(value)
        End Set
    End Property

    'Get or set the entire list of favorites
    <System.Xml.Serialization.XmlIgnore()> Public Property FavoritesList() As ArrayList
        Get
            ' Returns the live list, not a copy, so adding or removing through it changes this
            ' object.
            Return _favoritesList
        End Get
        Set(ByVal value As ArrayList)
            Me.Clear(value)
        End Set
    End Property

    'The property exposed for serialization of favorites list classes
    <System.Xml.Serialization.XmlArray("FavoritesList"), System.Xml.Serialization.XmlArrayItem("Favorite", GetType(RDPConnectionProperties))> Public Property SavedSettingsFavoritesList() As ArrayList
        Get
            ' The serializer reads this getter when saving. The passwords are blanked on the
            ' stored objects themselves, so they stay blank in memory after a save with
            ' SavePasswords False.
            If Not _savePasswords Then
                For Each fav As RDPConnectionProperties In _favoritesList
                    'We must clear all class passwords before saving or loading
                    'If _savepasswords is false
                    fav.SetPassword("")
                Next
            End If
            Return _favoritesList
        End Get
        Set(ByVal value As ArrayList)
            ' Clear runs first so the stripping below applies to the incoming items, not the
            ' ones being replaced.
            Me.Clear(value)
            If Not _savePasswords Then
                For Each fav As RDPConnectionProperties In _favoritesList
                    'We must clear all class passwords before saving or loading
                    'If _savepasswords is false
                    fav.SetPassword("")
                Next
            End If
        End Set
    End Property
End Class


'This class holds a list of RDPConnectionProperties objects
'  This allows exports to file to occur 
<System.Xml.Serialization.XmlRoot("FavoritesExportable")> Public Class FavoritesExportable
    ''' <summary>
    ''' Same item rules as Favorites, but every item must be an
    ''' RDPConnectionPropertiesExportable.
    ''' </summary>
    Private _favoritesList As New ArrayList
    Private _savePasswords As Boolean = False

    ' Must be able to determine the version of the input file
    '  as connections are deserialized from an XML file
    'We save the deserialized file to this variable in case our backward
    '  compatibility code in FormMain needs to find out what version the
    '  old file was.
    Private _deserializedExportVersion As String = ""

    'This is the current version of the export file standard. Backward compatibility
    '       within FormMain will use this to convert to the most current form if necessary
    <System.Xml.Serialization.XmlAttributeAttribute("RDTabsExportVersion")> Public Property RDTabsExportVersion() As String
        Get
            ' Always the current version, whatever was read, so saving any instance stamps the
            ' current version into the attribute.
            Return ExportFavorites.__XML_VERSION
        End Get
        Set(ByVal value As String)
            ' Reading a file lands here and keeps the file's version separately, because the
            ' getter never reports what was read.
            _deserializedExportVersion = value
        End Set
    End Property

    'This is needed so we can compare the deserialized file version to what we are exporting
    '   if they are different, we can do our conversion gracefully and notify the user
    <System.Xml.Serialization.XmlIgnoreAttribute()> Public ReadOnly Property DeserializedExportVersion() As String
        Get
            ' Empty when the instance was not deserialized or the file had no
            ' RDTabsExportVersion attribute.
            Return _deserializedExportVersion
        End Get
    End Property

    'Empty constructor
    Public Sub New()
        Clear()
    End Sub

    'Array list constructor
    Public Sub New(ByVal favList As ArrayList)
        Clear(favList)
    End Sub

    'Properties array constructor
    Public Sub New(ByVal favArray As RDPConnectionPropertiesExportable())
        Clear(favArray)
    End Sub

    'Favorites copy constructor
    Public Sub New(ByVal favs As Favorites)
        Clear(favs)
    End Sub

    'Clear the list of favorites
    Public Sub Clear()
        _favoritesList.Clear()
    End Sub

    'Clear the list and add an ArrayList to the list
    Public Sub Clear(ByVal favList As ArrayList)
        _favoritesList.Clear()

        For Each fav As RDPConnectionPropertiesExportable In favList
            _favoritesList.Add(fav)
        Next
    End Sub

    'Clear the list and add an array to the list
    Public Sub Clear(ByVal favArray As RDPConnectionPropertiesExportable())
        _favoritesList.Clear()
        If Not favArray Is Nothing Then _favoritesList.AddRange(favArray)
    End Sub

    'Clear the list and add a Favorites object the list
    Public Sub Clear(ByVal favs As Favorites)
        _favoritesList.Clear()

        If Not favs Is Nothing Then
            For Each fav As RDPConnectionProperties In favs.FavoritesList
                _favoritesList.Add(New RDPConnectionPropertiesExportable(fav))
            Next
        End If
    End Sub

    'Return the number of items in the favorites list
    Public Function Count() As Integer
        Return _favoritesList.Count
    End Function

    'Add a new favorite property to the list
    Public Function Add(ByVal newFav As RDPConnectionPropertiesExportable) As Integer
        Return _favoritesList.Add(newFav)
    End Function

    'Remove a favorite from the list
    Public Sub Remove(ByRef newFav As RDPConnectionPropertiesExportable)
        _favoritesList.Remove(newFav)
    End Sub

    'Remove a favorite from the list
    Public Sub RemoveAt(ByVal index As Integer)
        _favoritesList.RemoveAt(index)
    End Sub

    'Get an item in the list
    Public Function Item(ByVal index As Integer) As RDPConnectionPropertiesExportable
        Return CType(_favoritesList(index), RDPConnectionPropertiesExportable)
    End Function

    'Get the item's index in the ArrayList
    Public Function IndexOf(ByRef newFav As RDPConnectionPropertiesExportable) As Integer
        Return _favoritesList.IndexOf(newFav, 0)
    End Function

    'Get the item's index in the ArrayList
    Public Function IndexOf(ByRef newFav As RDPConnectionPropertiesExportable, ByVal startIndex As Integer) As Integer
        Return _favoritesList.IndexOf(newFav, startIndex)
    End Function

    'Get the item's index in the ArrayList
    Public Function IndexOf(ByRef newFav As RDPConnectionPropertiesExportable, ByVal startIndex As Integer, ByVal count As Integer) As Integer
        Return _favoritesList.IndexOf(newFav, startIndex, count)
    End Function

    <System.Xml.Serialization.XmlIgnore()> Public Property SavePasswords() As Boolean
        Get
            Return _savePasswords
        End Get
        Set(ByVal value As Boolean)
            _savePasswords = value
        End Set
    End Property

    'Get a sorted copy of the favorites list
    <System.Xml.Serialization.XmlIgnore()> Public Property SortedFavoritesList() As ArrayList
        Get
            Dim _tempArray As New ArrayList

            For Each fav As RDPConnectionPropertiesExportable In _favoritesList
                _tempArray.Add(fav)
            Next

            _tempArray.Sort()
            Return _tempArray
        End Get
        Set(ByVal value As ArrayList)
            Me.Clear(value)
        End Set
    End Property

    'Get or set the entire list of favorites
    <System.Xml.Serialization.XmlIgnore()> Public Property FavoritesList() As ArrayList
        Get
            Return _favoritesList
        End Get
        Set(ByVal value As ArrayList)
            Me.Clear(value)
        End Set
    End Property

    'Get an ArrayList of RDPConnectionProperties from this extended version of the class
    '   Needed for the import process, because the connections are later incorporated
    '   into the favorites list for more sophisticated import
    <System.Xml.Serialization.XmlIgnore()> Public ReadOnly Property NormalFavoritesList() As ArrayList
        Get
            Dim _tempArray As New ArrayList
            For Each fav As RDPConnectionPropertiesExportable In _favoritesList
                ' Builds a new list on each read, in stored order, with one converted item per
                ' entry.
                _tempArray.Add(fav.ToRDPConnectionProperties)
            Next
            Return _tempArray
        End Get
    End Property

    'The property exposed for serialization of favorites list classes
    <System.Xml.Serialization.XmlArray("FavoritesListExportable"), System.Xml.Serialization.XmlArrayItem("FavoriteExportable", GetType(RDPConnectionPropertiesExportable))> Public Property SavedSettingsFavoritesList() As ArrayList
        Get
            ' As in Favorites, this alters the stored exportable items, so an export without
            ' SavePasswords also clears their passwords in memory.
            If Not _savePasswords Then
                For Each fav As RDPConnectionPropertiesExportable In _favoritesList
                    'We must clear all class passwords before saving or loading
                    'If _savepasswords is false
                    fav.SetPassword("")
                Next
            End If
            Return _favoritesList
        End Get
        Set(ByVal value As ArrayList)
            ' Clear runs first so only the incoming items are stripped.
            Me.Clear(value)
            If Not _savePasswords Then
                For Each fav As RDPConnectionPropertiesExportable In _favoritesList
                    'We must clear all class passwords before saving or loading
                    'If _savepasswords is false
                    fav.SetPassword("")
                Next
            End If
        End Set
    End Property
End Class

'This is an exception that we throw as people try to import connections from outdated files
Public Class ExportVersionMismatchException
    Inherits Exception

    Private _fileVersion As String

    'The constructor takes the version number found in the file
    Public Sub New(ByVal newFileVersion As String)
        ' No message goes to the base constructor, so Message is the default Exception text
        ' and the version can only be read through FileVersion.
        _fileVersion = newFileVersion
    End Sub

    'Use our inherited message property 
    '        and only allow the instatiator to specify the version found
    Public ReadOnly Property FileVersion() As Object
        Get
            ' Typed as Object, although it always holds the String given to the constructor.
            Return _fileVersion
        End Get
    End Property
End Class
