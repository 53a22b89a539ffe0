' Lets the user pick saved favorites and write them to a file, either encrypted with Rijndael or
' as plain indented XML. The constructor fills a checked list view with one row per favorite. Each
' row's Tag holds that favorite's connection properties. The Export button gathers the checked
' rows into a FavoritesExportable, chooses the format by file extension and serializes it with
' XmlSerializer. The file name comes from the Browse button or from a timer-driven save dialog,
' and password export is allowed only when the caller allowed it and the checkbox is still ticked.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.Text
Imports System.Windows.Forms
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Security.Cryptography

Imports RDPProp

Public Class ExportFavorites
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Written as 10 ASCII bytes at the start of every encrypted export, ahead of the key-size
    ''' field and the IV.
    ''' </summary>
    Public Const __RDTSF_HEADER As String = "RDTSF00003"
    Public Const __XML_VERSION As String = "XML00002"
    ''' <summary>
    ''' Used for both the key size and the block size, so the IV is also 32 bytes, matching
    ''' __KEYSIZE_BYTES.
    ''' </summary>
    Public Const __KEYSIZE_BITS As Integer = 256
    Public Const __KEYSIZE_BYTES As Integer = 32

    Public Const __RDTSF_HEADER_CRYPT_FLAW As String = "RDTSF00002"

    Private _favoritesList As Favorites
    Private _savePasswords As Boolean
    ''' <summary>
    ''' Filled from the password dialog during each encrypted export and used only to derive the
    ''' Rijndael key.
    ''' </summary>
    Private _encPassword As String = ""


#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Sub New(ByVal favs As Favorites, ByVal exportPWs As Boolean)

        Me.New()

        Me._favoritesList = favs
        ' When the caller disallows passwords, the checkbox starts unticked and disabled, so the
        ' user cannot turn it back on.
        Me.CheckBoxExportSavedPasswords.Enabled = exportPWs
        Me.CheckBoxExportSavedPasswords.Checked = exportPWs
        Me._savePasswords = exportPWs

        Dim strFolder As String
        Dim props As RDPProp.RDPConnectionProperties
        Dim path() As String
        Dim i As Integer

        ' Every favorite starts as a checked row, so an immediate export includes all of them.
        For Each props In Me._favoritesList.FavoritesList
            Dim aLI As New ListViewItem
            strFolder = ""
            i = 0

            path = RDPProp.RDPConnectionProperties.DecodePathArray(props.EncodedFavoriteFolderPath)

            ' The first path element is skipped and the rest are joined with backslashes. For
            ' example, an array of root, Work and Servers gives "\Work\Servers". A null array or a
            ' single element shows as "\".
            If Not path Is Nothing AndAlso path.Length > 1 Then
                For i = 1 To path.Length - 1
                    strFolder &= "\" & path(i)
                Next
            Else
                strFolder = "\"
            End If

            aLI.Text = props.FavoriteName
            aLI.SubItems.Add(strFolder)
            ' Hidden zero-width column. The row keeps its own favorite in Tag, because names and
            ' paths can repeat.
            aLI.SubItems.Add(props.EncodedFavoriteFolderPath)
            aLI.Tag = props
            aLI.Checked = True
            Me.ListViewFavorites.Items.Add(aLI)
        Next

    End Sub

#End Region

#Region "Form Methods"

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Private Sub LinkLabelSelectAll_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelSelectAll.LinkClicked
        Dim li As ListViewItem

        For Each li In Me.ListViewFavorites.Items
            li.Checked = True
        Next

    End Sub

    Private Sub LinkLabelSelectNone_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelSelectNone.LinkClicked
        Dim li As ListViewItem

        For Each li In Me.ListViewFavorites.Items
            li.Checked = False
        Next

    End Sub

    Private Sub ButtonBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonBrowse.Click

        ' Pre-fills the dialog with whatever the user typed, so browsing starts from that name.
        If TextBoxExportFile.Text.Length() > 0 Then
            SaveFileDialogExport.FileName = TextBoxExportFile.Text
        End If

        Try
            If SaveFileDialogExport.ShowDialog() <> DialogResult.Cancel Then
                TextBoxExportFile.Text = SaveFileDialogExport.FileName
            End If
        Catch ex As InvalidOperationException
            MessageBox.Show("The file name specified does not appear to be valid.", _
             "Invalid file name", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub ButtonExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonExport.Click


        Dim favsToExport As New FavoritesExportable

        ' Both conditions must hold. Passing exportPWs = False at construction forces False here
        ' whatever the checkbox shows.
        If _savePasswords = True AndAlso CheckBoxExportSavedPasswords.Checked = True Then
            favsToExport.SavePasswords = True
        Else
            favsToExport.SavePasswords = False
        End If


        If TextBoxExportFile.Text.Length() > 0 Then
            ' Loop through listview and put checked items in relevant XmlList and serialise and save to file.
            Try

                ' Rows are read from Tag, not from their text, so favorites with duplicate names
                ' or folders still map to the right properties.
                For Each itm As ListViewItem In Me.ListViewFavorites.Items
                    If itm.Checked = True Then
                        favsToExport.Add(New RDPConnectionPropertiesExportable(CType(itm.Tag, RDPConnectionProperties)))
                    End If
                Next

                If favsToExport.Count < 1 Then
                    MessageBox.Show("No items were selected for export. Please select at least one favorite.", _
                     "Export Favorites", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If


                ' The format is chosen from the last characters of the dialog's file name,
                ' ignoring case. For example, "favs.rdtsf" ends in ".RDTSF" and takes this branch,
                ' "favs.xml" takes the XML branch, and anything else gets the error below.
                If Microsoft.VisualBasic.Right(Me.SaveFileDialogExport.FileName, 6).ToUpper() = ".RDTSF" Then

                    Dim ep As New EnterPasswordx2("Enter a password to encrypt the export file:")
                    ' Cancelling the password prompt returns before any file is created.
                    If ep.ShowDialog() = DialogResult.Cancel Then
                        Return
                    Else
                        Me._encPassword = ep.TextBoxPassword.Text
                    End If

                    Dim rmEncryptor As Rijndael = Rijndael.Create()
                    rmEncryptor.KeySize = ExportFavorites.__KEYSIZE_BITS
                    rmEncryptor.BlockSize = ExportFavorites.__KEYSIZE_BITS
                    rmEncryptor.Key = Utility.StrToKey(Me._encPassword, ExportFavorites.__KEYSIZE_BYTES)
                    ' A fresh IV is generated for each export and stored unencrypted in the
                    ' header, so a reader can rebuild the decryptor from the file plus the
                    ' password.
                    rmEncryptor.GenerateIV()

                    Dim fs As FileStream = New FileStream(Me.TextBoxExportFile.Text, FileMode.Create)
                    Dim bw As BinaryWriter = New BinaryWriter(fs)
                    ' The BinaryWriter and the CryptoStream both write to the same FileStream. The
                    ' header must be flushed through bw before any ciphertext goes through cs, or
                    ' the bytes would interleave.
                    Dim cs As CryptoStream = New CryptoStream(fs, rmEncryptor.CreateEncryptor(rmEncryptor.Key, rmEncryptor.IV), CryptoStreamMode.Write)
                    Try
                        bw.Write(System.Text.Encoding.ASCII.GetBytes(ExportFavorites.__RDTSF_HEADER))
                        ' BinaryWriter writes this UInt32 little-endian. The plain prefix is
                        ' therefore 10 + 4 + 32 = 46 bytes before the ciphertext begins.
                        bw.Write(UInt32.Parse(ExportFavorites.__KEYSIZE_BYTES.ToString())) ' 4 bytes
                        bw.Write(rmEncryptor.IV, 0, ExportFavorites.__KEYSIZE_BYTES)        ' KEYSIZE_BYTES bytes
                        bw.Flush()
                        Dim ser As XmlSerializer = New XmlSerializer(GetType(FavoritesExportable))
                        Dim ms As MemoryStream = New MemoryStream
                        ' The whole XML is built in memory first and then encrypted in a single
                        ' write.
                        ser.Serialize(ms, favsToExport)
                        cs.Write(ms.ToArray(), 0, ms.ToArray().Length)
                        ' Emits the final padded block. Without it, the tail of the XML would be
                        ' missing from the file.
                        cs.FlushFinalBlock()
                        ms.Close()

                    Catch
                        ' bubble up
                        Throw

                    Finally
                        ' Each close has its own guard, so a failure on one stream does not skip
                        ' closing the others. The CryptoStream is closed first because it sits on
                        ' top of fs.
                        Try
                            cs.Close()
                        Catch
                        End Try
                        Try
                            bw.Close()
                        Catch
                        End Try
                        Try
                            fs.Close()
                        Catch
                        End Try
                    End Try

                    MessageBox.Show("Your selected favorites were successfully exported as the " & _
                            Chr(34) & "RD Tabs Secure Exported Favorites" & Chr(34) & " file type.", _
                            "Export Favorites", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Setting OK tells the caller that a file was written; cancel and error paths
                    ' leave the form's result unchanged.
                    Me.DialogResult = DialogResult.OK
                    Me.Close()

                ElseIf Microsoft.VisualBasic.Right(Me.SaveFileDialogExport.FileName, 4).ToUpper() = ".XML" Then
                    ' The warning depends only on the checkbox. Answering No exits before the file
                    ' is opened.
                    If CheckBoxExportSavedPasswords.Checked Then
                        If (MessageBox.Show("When using unencrypted XML as your export file choice, saved passwords will be stored in clear text.  This is a security risk.  Are you sure you want to save passwords in an unencrypted XML document?", "Export Warning", _
                      MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No) Then

                            Exit Sub

                        End If
                    End If

                    ' serialise and save
                    Dim fs As FileStream = New FileStream(Me.TextBoxExportFile.Text, FileMode.Create)
                    ' Writes UTF-8, indented by one tab per level, with single-quoted attributes.
                    Dim w As XmlTextWriter = New XmlTextWriter(fs, System.Text.Encoding.UTF8)
                    Dim ser As XmlSerializer = New XmlSerializer(GetType(FavoritesExportable))
                    Try
                        w.Formatting = System.Xml.Formatting.Indented
                        w.Indentation = 1
                        w.IndentChar = Chr(9)
                        w.QuoteChar = "'"c

                        ser.Serialize(w, favsToExport)

                    Catch
                        ' bubble up
                        Throw
                    Finally
                        Try
                            w.Close()
                        Catch
                        End Try
                        Try
                            fs.Close()
                        Catch
                        End Try
                    End Try

                    MessageBox.Show("Your selected favorites were successfully exported as the " & _
                           Chr(34) & "Unencrypted XML" & Chr(34) & " file type.", _
                           "Export Favorites", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                Else
                    MessageBox.Show("This version of RD Tabs can only export favorites as encrypted " _
                        & Chr(34) & "Secure Exported Favorites (*.RDTSF)" _
                        & Chr(34) & " and unencrypted " _
                        & Chr(34) & "Extensible Markup Language (*.XML)" _
                        & Chr(34) & " files.  Please choose either one of those extensions.  Any other format (determined by file extension) is invalid.", _
                    "Invalid file format", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    ' Leaves the form open so the user can pick a different extension.
                    Exit Sub
                End If

            Catch ex As Exception
                MessageBox.Show("An error occurred while exporting your selected favorites.  Details: " & ex.Message, _
                 "Export Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            ' Reached when the path box is empty; nothing is serialized.
            MessageBox.Show("Filename cannot be blank!", _
             "Export Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If

    End Sub

#End Region

    Private Sub TimerShowFileNameDialog_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerShowFileNameDialog.Tick
        ' The timer is stopped first so the save dialog opens only once per start.
        Me.TimerShowFileNameDialog.Stop()
        Try
            If SaveFileDialogExport.ShowDialog() <> DialogResult.Cancel Then
                TextBoxExportFile.Text = SaveFileDialogExport.FileName
            Else
                ' Cancelling this first dialog closes the whole form rather than leaving it with
                ' no file chosen.
                Me.Close()
            End If
        Catch ex As InvalidOperationException
            MessageBox.Show("The file name specified does not appear to be valid.", _
             "Invalid file name", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
