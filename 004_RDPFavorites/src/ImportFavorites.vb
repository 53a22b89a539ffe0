' Runs a modal import dialog that, on load, keeps asking for a file until one parses or the user
' cancels, then lists the parsed favorites as checked rows the user can choose from.
' LoadExportedFavorites picks a reader by file extension: password-encrypted XML, plain XML, the
' Favorites XML format, or CSV. It fills _favoritesList and then copies that list into the list
' view, with each row keeping its favorite in Tag. ButtonImport_Click gathers the checked rows
' into _selectedFavoritesList and records the chosen overwrite mode, which the caller reads
' through FavoritesToImport and OverwriteMode after the form closes with OK. The CSV path raises
' two events so the owner can supply default connection properties and a target folder.
Imports System.Xml.Serialization

Public Class ImportFavorites

#Region "Enumerations"
    ''' <summary>
    ''' Set from the radio buttons when Import is clicked; this form only records the choice and
    ''' does nothing else with it.
    ''' </summary>
    Public Enum FavoriteOverwriteMode
        IgnoreNewFavorite = 0
        OverwriteOldFavorite = 1
        AskEachTime = 2
    End Enum
#End Region

#Region "Members"
    ''' <summary>
    ''' Every favorite parsed from the chosen file; filled or replaced by LoadExportedFavorites and
    ''' afterwards only read to build the list view rows.
    ''' </summary>
    Private _favoritesList As New Favorites
    ''' <summary>
    ''' Assigned only on a successful Import click; until then it holds the enum's zero value,
    ''' IgnoreNewFavorite.
    ''' </summary>
    Private _overwriteMode As FavoriteOverwriteMode
    ''' <summary>
    ''' Rebuilt from the checked rows on each Import click and handed out as FavoritesToImport.
    ''' </summary>
    Private _selectedFavoritesList As New Favorites
#End Region

#Region "Form Events"
    Private Sub ImportFavorites_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim _validFileSpecified As Boolean = False

        ' LoadExportedFavorites returns False after any unreadable, unsupported or refused file,
        ' and also after a cancelled password prompt, so this loop sends the user back to the file
        ' picker; only a cancel here or a True result ends it.
        Do Until _validFileSpecified = True
            Try
                If OpenFileDialogImport.ShowDialog() <> DialogResult.Cancel Then
                    TextBoxImportFile.Text = OpenFileDialogImport.FileName
                Else
                    ' Cancelling the picker closes the whole import form with a Cancel result, so
                    ' the caller imports nothing.
                    Me.DialogResult = DialogResult.Cancel
                    Me.Close()
                    Exit Do
                End If
            Catch ex As System.InvalidOperationException
                MessageBox.Show("The file name specified does not appear to be valid.", "Invalid file name", MessageBoxButtons.OK, MessageBoxIcon.Error)
                TextBoxImportFile.Text = ""
            End Try

            ' True also comes back when the CSV path has already closed the form, which ends the
            ' loop without showing the picker again.
            _validFileSpecified = LoadExportedFavorites()
        Loop
    End Sub
#End Region

#Region "Form Controls Events"
    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub LinkLabelSelectAll_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelSelectAll.LinkClicked
        For Each item As ListViewItem In ListViewFavorites.Items
            item.Checked = True
        Next
    End Sub

    Private Sub LinkLabelSelectNone_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelSelectNone.LinkClicked
        For Each item As ListViewItem In ListViewFavorites.Items
            item.Checked = False
        Next
    End Sub

    Private Sub ButtonImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonImport.Click
        Try
            ' Cleared first so that a second Import click, after the no-selection message, does
            ' not append rows that were collected earlier.
            _selectedFavoritesList.Clear()

            For Each item As ListViewItem In ListViewFavorites.Items
                If item.Checked Then
                    ' Each row holds its own favorite in Tag. The list view sorts ascending, so
                    ' row order differs from file order.
                    _selectedFavoritesList.Add(CType(item.Tag, RDPProp.RDPConnectionProperties))
                End If
            Next

            ' With nothing checked, the form stays open and DialogResult is left alone, so the
            ' user can tick rows and click Import again.
            If _selectedFavoritesList.Count() < 1 Then
                MessageBox.Show("No items were selected to import. Please select at least one favorite.", "Import Favorites", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                'Determine favorite overwrite mode
                If Me.RadioButtonIgnore.Checked = True Then
                    _overwriteMode = FavoriteOverwriteMode.IgnoreNewFavorite
                ElseIf Me.RadioButtonOverwrite.Checked = True Then
                    _overwriteMode = FavoriteOverwriteMode.OverwriteOldFavorite
                Else
                    ' Any state other than Ignore or Overwrite being checked falls to AskEachTime,
                    ' including the case where neither button is checked.
                    _overwriteMode = FavoriteOverwriteMode.AskEachTime
                End If

                ' Setting OK before Close is what tells the caller that FavoritesToImport and
                ' OverwriteMode are filled.
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        Catch ex As System.Exception
            MessageBox.Show("An error occurred while importing your selected favorites. Details: " & ex.Message, "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' Returns True when favorites were put into the list view or the CSV path closed the form, and
    ''' returns False after showing a message for any failure, which makes the Load loop ask for
    ''' another file.
    ''' </summary>
    Private Function LoadExportedFavorites() As Boolean
        ' The branch is chosen only from the ending of the file name, compared case-insensitively,
        ' so a name ending in .Rdtsf takes the encrypted path, while any unlisted ending gets the
        ' unsupported-file message.
        Try
            'Determine by the file extension whether the file being imported is an encrypted or unencrypted RDTSF file
            '  This also determines if it's an XML file
            If Microsoft.VisualBasic.Right(Me.OpenFileDialogImport.FileName, 6).ToUpper = ".RDTSF" Then
                'Open a Binary reader that is based on the Secure XML file
                Dim fs As New System.IO.FileStream(Me.OpenFileDialogImport.FileName, IO.FileMode.Open)
                ' br and the CryptoStream below share fs. The header, the four-byte unsigned
                ' length n and n bytes of IV are read through br, and the decryptor then reads the
                ' rest of the file from that same position.
                Dim br As New System.IO.BinaryReader(fs)

                Try
                    'Obtain the first 10 bytes which should be: "RDTSF00003"
                    Dim filever As Byte() = br.ReadBytes(ExportFavorites.__RDTSF_HEADER.Length)
                    ' The header bytes are compared as ASCII text against the ExportFavorites
                    ' constants; a file shorter than the header yields fewer bytes and fails both
                    ' equality tests.
                    Dim filevercompare As String = System.Text.Encoding.ASCII.GetString(filever)

                    ' The __RDTSF_HEADER_CRYPT_FLAW test must come before the general header test,
                    ' so those files get their own message instead of the generic version one.
                    If filevercompare = ExportFavorites.__RDTSF_HEADER_CRYPT_FLAW Then
                        'This means this file was generated by a version of RD Tabs from the time of a cryptographic flaw.
                        ' I can't handle it and must refuse it or substantial data corruption could occur if I did.
                        MessageBox.Show("The version of the RD Tabs Secure Exported Favorites file you selected was generated by a version of RD Tabs that had a cryptographic flaw and created vulnerable RDTSF files. The version you are currently using does not have this vulnerability. It is recommended that you delete this file for your security. This version of RD Tabs cannot import this file because the algorithm used to create it is broken with the afforementioned flaw (data corruption would occur if RD Tabs continued). I apologize for the inconvenience this causes you. Rest assured I am doing my best to prevent errors such as this from appearing in RD Tabs again!  For more information see: http://forums.norvetec.com/?g=posts&m=372", "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If


                    If filevercompare <> ExportFavorites.__RDTSF_HEADER Then
                        'The file format is incorrect
                        MessageBox.Show("The RD Tabs Secure Exported Favorites file you selected is either from a different version of RD Tabs than this version or is corrupt. Was it created with a newer or older version of RD Tabs? If so, then this file is not compatible with this version.", "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' Returning here still runs the outer Finally, and closing br there also
                        ' closes fs.
                        Return False
                    End If

                    'Get the int that specifies the length of the key, IV, and salt (which we set all to be the same size)
                    Dim lengthnum As UInt32 = br.ReadUInt32

                    Try
                        Dim rd As Security.Cryptography.Rijndael = Security.Cryptography.Rijndael.Create()
                        ' One length drives the key, block and IV sizes: n = 32 gives a KeySize
                        ' and BlockSize of 256 bits and a 32-byte IV. A size Rijndael rejects
                        ' throws here, and the bare rethrows carry it to the method's outer Catch.
                        rd.KeySize = lengthnum * 8      'Key size is in bits, so convert from bytes
                        rd.BlockSize = lengthnum * 8
                        rd.IV = br.ReadBytes(lengthnum)

                        'Get the Password
                        Dim passwordDialog As New EnterPassword("Enter the password used to encrypt the file:")
                        ' Cancelling the password prompt returns False, so the Load loop reopens
                        ' the file picker instead of closing the form.
                        If passwordDialog.ShowDialog() = DialogResult.Cancel Then
                            Return False
                        End If
                        ' The key is built by StrToKey from the typed password, with n as the
                        ' requested length, so that it matches the KeySize set above.
                        rd.Key = RDPFavorites.Utility.StrToKey(passwordDialog.TextBoxPassword.Text, lengthnum)

                        'Create a new CryptoStream to perform the decryption.
                        Dim encStream As New Security.Cryptography.CryptoStream(fs, rd.CreateDecryptor(rd.Key, rd.IV), Security.Cryptography.CryptoStreamMode.Read)

                        Try
                            'Create and load the Favorites from file
                            Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(FavoritesExportable))
                            Dim favoritesList As New FavoritesExportable()
                            ' A wrong password or damaged ciphertext surfaces here as an
                            ' exception, and the general Catch below reports it as a decryption
                            ' failure.
                            favoritesList = xs.Deserialize(encStream)

                            ' Only an exact match with __XML_VERSION is accepted; both older and
                            ' newer values take the mismatch path.
                            If favoritesList.DeserializedExportVersion <> ExportFavorites.__XML_VERSION Then
                                Throw New ExportVersionMismatchException(favoritesList.DeserializedExportVersion)
                            End If

                            _favoritesList.Clear(favoritesList.NormalFavoritesList)
                        Catch ex As ExportVersionMismatchException
                            MessageBox.Show("The file you selected appears to contain data from a newer version of RD Tabs which is not compatible with this version. The favorites in this file cannot be imported into this version of RD Tabs.", "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Return False
                        Catch ex As System.Exception
                            MessageBox.Show("Unable to decrypt the file. Did you enter the correct password? You will also receive this error if the encrypted portion of this file has become corrupted or truncated. Please try again...", "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Return False
                        Finally
                            Try
                                ' Errors on close are swallowed so they cannot replace the result
                                ' or message already chosen above.
                                encStream.Close()
                            Catch
                            End Try
                        End Try
                    Catch
                        Throw
                    Finally
                        Try
                            fs.Close()
                        Catch : End Try
                    End Try
                Catch
                    Throw
                Finally
                    Try
                        br.Close()
                    Catch : End Try
                End Try
            ElseIf Microsoft.VisualBasic.Right(Me.OpenFileDialogImport.FileName, 4).ToUpper = ".XML" Then
                'Open a StreamReader that is based on the XML export file
                Dim sr As New System.IO.StreamReader(Me.OpenFileDialogImport.FileName)

                Try
                    'Create and load the Favorites from file
                    Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(FavoritesExportable))
                    Dim favoritesList As New FavoritesExportable()
                    ' XmlSerializer throws InvalidOperationException for malformed or foreign XML,
                    ' which is reported below as an unsupported file rather than as the generic
                    ' read error.
                    favoritesList = xs.Deserialize(sr)

                    If favoritesList.DeserializedExportVersion <> ExportFavorites.__XML_VERSION Then
                        Throw New ExportVersionMismatchException(favoritesList.DeserializedExportVersion)
                    End If

                    _favoritesList.Clear(favoritesList.NormalFavoritesList)
                Catch ex As ExportVersionMismatchException
                    MessageBox.Show("The XML file you selected is either from a different version of RD Tabs than this version or is not a type of XML file supported by RD Tabs for importing favorites. Was it created with a newer version of RD Tabs? If so, then this file is not backward compatible with this version.", "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                Catch ex As System.InvalidOperationException
                    MessageBox.Show("The XML file you selected does not appear to be a type of XML file supported by RD Tabs for importing favorites. This file may be corrupted or it was not generated by a compatible version of RD Tabs.", "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                Catch
                    Throw
                Finally
                    Try
                        sr.Close()
                    Catch
                    End Try
                End Try
            ElseIf Microsoft.VisualBasic.Right(Me.OpenFileDialogImport.FileName, 7).ToUpper = ".RTFAVS" Then
                'Import favorites in the current XML format
                Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(Favorites))
                ' This format deserializes directly into a Favorites object that replaces
                ' _favoritesList, with no version check; a bad file falls through to the outer
                ' Catch.
                Dim sr As New System.IO.StreamReader(Me.OpenFileDialogImport.FileName)
                Try
                    _favoritesList = xs.Deserialize(sr)
                Finally
                    sr.Close()
                End Try
            ElseIf Microsoft.VisualBasic.Right(Me.OpenFileDialogImport.FileName, 4).ToUpper = ".CSV" Then
                Dim args As New GetDefaultConnectionProperties_EventArgs
                Dim csvDialog As New ImportCSV
                ' Handlers fill args.DefaultConnectionProperties, which seeds both the CSV dialog
                ' and every favorite built below.
                RaiseEvent GetDefaultConnectionProperties(Me, args)
                csvDialog.DefaultConnectionProperties = args.DefaultConnectionProperties
                csvDialog.ImportCSVFile(Me.OpenFileDialogImport.FileName)
                ' Cancelling the CSV dialog closes this form, but the method still continues to
                ' the list view code and returns True, so the Load loop stops.
                If csvDialog.ShowDialog() = DialogResult.OK Then
                    Dim folderArgs As New SelectFavoriteFolder_EventArgs
                    RaiseEvent SelectFavoriteFolder(Me, folderArgs)

                    ' A handler that sets Cancel closes the form with a Cancel result and returns
                    ' True at once, so the picker is not shown again.
                    If folderArgs.Cancel Then
                        Me.DialogResult = DialogResult.Cancel
                        Me.Close()
                        Return True
                    End If

                    'Populate the list of favorites by creating new RDPConnectionProperties objects and adding them to the Favorites object.
                    '  Use some of the defaults from the default connection properties object just to fill in a few properties that are required
                    '  but not provided in the CSV file.
                    _favoritesList.Clear()
                    ' Cells are read by position: 0 name, 1 server, 2 port, 3 user, 4 password, 5
                    ' domain, 6 console flag, 7 authentication text and 8 network level
                    ' authentication flag.
                    For Each lvi As ListViewItem In csvDialog.ListViewImport.Items
                        Dim csvFavorite As New RDPProp.RDPConnectionProperties(args.DefaultConnectionProperties)

                        ' Every row goes into the single folder given by the SelectFavoriteFolder
                        ' handler.
                        csvFavorite.EncodedFavoriteFolderPath = folderArgs.EncodedFavoriteFolderPath
                        csvFavorite.FavoriteName = lvi.SubItems(0).Text
                        csvFavorite.ServerName = lvi.SubItems(1).Text
                        ' Int32.Parse and Boolean.Parse throw on text such as an empty port or
                        ' "yes". The outer Catch then rejects the whole file rather than skipping
                        ' that row.
                        csvFavorite.RDPPort = Int32.Parse(lvi.SubItems(2).Text)
                        csvFavorite.UserName = lvi.SubItems(3).Text
                        csvFavorite.SetPassword(lvi.SubItems(4).Text)
                        csvFavorite.DomainName = lvi.SubItems(5).Text
                        csvFavorite.ConnectToConsole = Boolean.Parse(lvi.SubItems(6).Text)
                        csvFavorite.NetworkLevelAuthentication = Boolean.Parse(lvi.SubItems(8).Text)

                        ' Any unrecognized authentication text, including an empty cell, becomes
                        ' Attempt.
                        Select Case lvi.SubItems(7).Text
                            Case "Legacy RDP"
                                csvFavorite.AuthenticationLevel = RDPProp.Enums.RDPAuthLevel.None
                            Case "Require TLS"
                                csvFavorite.AuthenticationLevel = RDPProp.Enums.RDPAuthLevel.Require
                            Case Else
                                csvFavorite.AuthenticationLevel = RDPProp.Enums.RDPAuthLevel.Attempt
                        End Select

                        _favoritesList.Add(csvFavorite)
                    Next
                Else
                    Me.DialogResult = DialogResult.Cancel
                    Me.Close()
                End If
            Else
                MessageBox.Show("The selected file is not a supported way to import favorites into RD Tabs.", "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        Catch ex As System.Exception
            ' This also catches exceptions rethrown from the inner blocks, such as a rejected key
            ' size or a failure in the Favorites-format deserializer, so every unhandled failure
            ' still returns False.
            MessageBox.Show("An error occurred while reading the favorites import file. Details: " & ex.Message, "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        'Load the Favorites into the ListView
        For Each favorite As RDPProp.RDPConnectionProperties In _favoritesList.FavoritesList
            Dim item As New ListViewItem
            Dim folder As String = ""
            Dim i As Integer = 0
            Dim folderArray As String()

            folderArray = RDPProp.RDPConnectionProperties.DecodePathArray(favorite.EncodedFavoriteFolderPath)
            ' Element 0 of the decoded path is skipped: a decoded array A, B, C shows as "\B\C",
            ' while Nothing or a single element shows as "\".
            If folderArray IsNot Nothing AndAlso folderArray.Length > 1 Then
                For i = 1 To folderArray.Length - 1
                    folder &= "\" & folderArray(i)
                Next
            Else
                folder = "\"
            End If

            item.Text = favorite.FavoriteName
            item.SubItems.Add(folder)
            item.SubItems.Add(favorite.EncodedFavoriteFolderPath)
            ' Tag keeps the favorite object itself, so ButtonImport_Click gets it back whatever
            ' order the list view sorts the rows into.
            item.Tag = favorite
            item.Checked = True

            Me.ListViewFavorites.Items.Add(item)
        Next

        Return True
    End Function
#End Region

#Region "Properties"
    ''' <summary>
    ''' The caller reads this after ShowDialog returns OK.
    ''' </summary>
    Public ReadOnly Property OverwriteMode() As FavoriteOverwriteMode
        Get
            Return _overwriteMode
        End Get
    End Property

    ''' <summary>
    ''' Holds only the favorites checked at the last Import click, not everything in the file.
    ''' </summary>
    Public ReadOnly Property FavoritesToImport() As Favorites
        Get
            Return _selectedFavoritesList
        End Get
    End Property

#End Region

#Region "Events"
    ''' <summary>
    ''' Raised only on the CSV path; the handler sets DefaultConnectionProperties on the args to
    ''' give the new favorites their base settings.
    ''' </summary>
    Public Event GetDefaultConnectionProperties(ByVal sender As Object, ByVal e As GetDefaultConnectionProperties_EventArgs)
    ''' <summary>
    ''' Raised only on the CSV path, after the user accepts the CSV dialog; the handler supplies
    ''' EncodedFavoriteFolderPath or sets Cancel.
    ''' </summary>
    Public Event SelectFavoriteFolder(ByVal sender As Object, ByVal e As SelectFavoriteFolder_EventArgs)
#End Region
End Class
