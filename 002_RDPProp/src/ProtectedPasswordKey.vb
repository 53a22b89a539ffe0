Imports System.Security.Cryptography
Imports System.IO
Imports System.IO.IsolatedStorage
Imports System.Text
''' <summary>
''' Holds a 1024-byte random key, stored separately for each user, domain and assembly.
''' </summary>
Public Class ProtectedPasswordKey
    Private _key As Byte()
    Public Sub New()
        Dim store As IsolatedStorageFile = IsolatedStorageFile.GetStore(IsolatedStorageScope.User Or IsolatedStorageScope.Domain Or IsolatedStorageScope.Assembly, Nothing, Nothing)
        Dim infile As IsolatedStorageFileStream

        Try
            ' FileMode.Open throws FileNotFoundException or DirectoryNotFoundException when no key
            ' exists yet, which sends execution to the branch that creates one. Any other IO error
            ' is passed on, so an existing key is never replaced.
            infile = New IsolatedStorageFileStream("RDTabs/key.dat", FileMode.[Open], FileAccess.Read, store)
            Dim reader As New BinaryReader(infile)
            ' This reads at most 1024 bytes, so a shorter file yields a shorter key.
            _key = reader.ReadBytes(1024)
            reader.Close()
            infile.Close()

        Catch ioe As IOException When Not store.FileExists("RDTabs/key.dat")
            'file is being created.
            store.CreateDirectory("RDTabs")
            Dim outFile As New IsolatedStorageFileStream("RDTabs/key.dat", FileMode.Create, FileAccess.Write, store)
            Dim writer As New BinaryWriter(outFile)
            ' A cryptographic generator is used because the bytes protect saved passwords.
            Dim rng As RandomNumberGenerator = RandomNumberGenerator.Create()
            Dim buf(1023) As Byte
            rng.GetBytes(buf)
            _key = buf
            writer.Write(_key, 0, 1024)
            writer.Close()
            outFile.Close()
        End Try
    End Sub
    Public ReadOnly Property Key() As Byte()
        Get
            Return _key
        End Get
    End Property

    Public Shared Function ConvertStringToByteArray(ByVal stringToConvert As String) As Byte()
        Return (New UTF8Encoding).GetBytes(stringToConvert)
    End Function

    Public Shared Function ConvertByteArrayToString(ByVal array() As Byte) As String
        Return (New UTF8Encoding).GetString(array)
    End Function
End Class
