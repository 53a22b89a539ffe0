Imports RDPProp

Public Class ImportExportTests
    ''' <summary>
    ''' Exports favs through ExportFavorites as its user does once the file is chosen: the
    ''' password is first mistyped, then typed twice alike.
    ''' </summary>
    Private Shared Function Export(ByVal favs As Favorites, ByVal path As String, ByVal withPasswords As Boolean, Optional ByVal seen As List(Of String) = Nothing) As DialogResult
        ' The dialog's timer would open the file chooser on its own; stopping it and writing the
        ' path into both the chooser and the text box has the same effect as the user choosing
        ' path.
        Dim dlg As New ExportFavorites(favs, withPasswords)
        CType(Part(dlg, "TimerShowFileNameDialog"), Timer).Stop()
        CType(Part(dlg, "SaveFileDialogExport"), SaveFileDialog).FileName = path
        SetText(dlg, "TextBoxExportFile", path)
        ' Each Answer acts on the form of that name when it appears, and every message box is
        ' answered OK with what it showed added to seen; disposing them ends the answering once
        ' the dialog returns.
        Using a1 = Answer("ExportFavorites", Sub(f) Click(f, "ButtonExport")),
              a2 = Answer("EnterPasswordx2", Sub(f)
                                            SetText(f, "TextBoxPassword", "s3cret")
                                            ' The first OK, with a confirmation that does not
                                            ' match, raises the Password message that F7 expects
                                            ' before the export goes on.
                                            SetText(f, "TextBoxConfirm", "s3creX")
                                            Click(f, "ButtonOK")
                                            SetText(f, "TextBoxConfirm", "s3cret")
                                            Click(f, "ButtonOK")
                                        End Sub),
              a3 = AnswerMessageBoxes(DialogResult.OK, seen)
            Return dlg.ShowDialog()
        End Using
    End Function

    ''' <summary>
    ''' Loads path into ImportFavorites as its Load does once the file is chosen, then imports
    ''' every row, overwriting; Nothing when the file is refused.
    ''' </summary>
    Private Shared Function Import(ByVal path As String, Optional ByVal password As String = "", Optional ByVal seen As List(Of String) = Nothing, Optional ByVal host As Action(Of ImportFavorites) = Nothing) As ImportFavorites
        Dim dlg As New ImportFavorites
        ' Lets a test attach handlers, such as the default profile or the target folder, before
        ' anything is loaded.
        If host IsNot Nothing Then host(dlg)
        CType(Part(dlg, "OpenFileDialogImport"), OpenFileDialog).FileName = path
        Using a1 = Answer("EnterPassword", Sub(f)
                                          SetText(f, "TextBoxPassword", password)
                                          Click(f, "ButtonOK")
                                      End Sub),
              a2 = Answer("ImportCSV", Sub(f) Click(f, "ButtonOK")),
              a3 = AnswerMessageBoxes(DialogResult.OK, seen)
            ' LoadExportedFavorites is private and is run directly; False means the file was
            ' refused, and returning here keeps a refused file from reaching the import.
            If Not CBool(Run(dlg, "LoadExportedFavorites")) Then Return Nothing
        End Using
        ' Overwrite is chosen before the import click, so the dialog reports OverwriteOldFavorite,
        ' which F5 checks.
        CType(dlg.Controls.Find("RadioButtonOverwrite", True)(0), RadioButton).Checked = True
        Run(dlg, "ButtonImport_Click", Nothing, EventArgs.Empty)
        Return dlg
    End Function

    <Fact>
    Public Sub F5_ImportReadsEachFormatAndReportsAWrongPassword()
        ' The same five favorites in three forms: rdtsf exported with passwords under s3cret, XML
        ' exported without passwords, and rtfavs written straight by XmlSerializer with
        ' SavePasswords on.
        Dim rdtsf = TempFile("f5.rdtsf"), xml = TempFile("f5.xml"), rtfavs = TempFile("f5.rtfavs")
        Export(Sample(), rdtsf, True)
        Export(Sample(), xml, False)
        Dim favs = Sample()
        favs.SavePasswords = True
        Using w As New IO.StreamWriter(rtfavs)
            Call New Xml.Serialization.XmlSerializer(GetType(Favorites)).Serialize(w, favs)
        End Using

        Dim seen As New List(Of String)
        ' A wrong password refuses the rdtsf file, with a single Import Error message and nothing
        ' imported.
        Assert.Null(Import(rdtsf, "wrong", seen))
        Assert.Equal({"Import Error"}, seen)
        For Each file In {rdtsf, xml, rtfavs}
            Dim dlg = Import(file, "s3cret")
            ' Servers sorts the names, so the check holds whatever order the file keeps.
            Assert.Equal({"alpha.lan", "beta.lan", "gamma.lan", "twin1.lan", "twin2.lan"}, Servers(dlg.FavoritesToImport))
            Dim twin2 = dlg.FavoritesToImport.FavoritesList.Cast(Of RDPConnectionProperties).Single(Function(p) p.ServerName = "twin2.lan")
            ' Only the XML export drops passwords; the other two formats bring back t2.
            Assert.Equal(If(file = xml, "", "t2"), twin2.GetDecryptedPassword())
            Assert.Equal("ROOT\Work", twin2.EncodedFavoriteFolderPath)
            Assert.Equal(ImportFavorites.FavoriteOverwriteMode.OverwriteOldFavorite, dlg.OverwriteMode)
        Next
    End Sub

    <Fact>
    Public Sub F6_CsvImportTakesTheHostsDefaultsAndFolder()
        Dim csv = TempFile("f6.csv")
        ' Nine comma-separated fields per row; the second row gives only the server, so its other
        ' fields must come from the defaults and its name from the server.
        IO.File.WriteAllText(csv, "Web,web.lan,3391,bob,pw1,CORP,1,1,1" & vbLf & ",db.lan,,,,,,," & vbLf)
        Dim dlg = Import(csv, host:=Sub(d)
                                        AddHandler d.GetDefaultConnectionProperties, Sub(s, e) e.DefaultConnectionProperties = New RDPConnectionProperties With {.RDPPort = 3389, .UserName = "defuser", .DomainName = "DEFDOM", .AuthenticationLevel = Enums.RDPAuthLevel.Attempt}
                                        AddHandler d.SelectFavoriteFolder, Sub(s, e) e.EncodedFavoriteFolderPath = "ROOT\Imported"
                                    End Sub)
        ' Ordered by server, db.lan comes before web.lan.
        Dim got = dlg.FavoritesToImport.FavoritesList.Cast(Of RDPConnectionProperties).OrderBy(Function(p) p.ServerName).ToArray()
        Dim db = got(0), web = got(1)
        ' The empty port, user, domain and security fall back to the host's defaults, 3389,
        ' defuser, DEFDOM and Attempt, and the empty name to the server.
        Assert.Equal({"db.lan", "db.lan", "3389", "defuser", "DEFDOM", "Attempt", "False"}, {db.FavoriteName, db.ServerName, CStr(db.RDPPort), db.UserName, db.DomainName, db.AuthenticationLevel.ToString(), CStr(db.ConnectToConsole)})
        ' Values given in the row win over the defaults; the three trailing 1s come back as
        ' Require security, a console connection and NLA.
        Assert.Equal({"Web", "3391", "bob", "pw1", "CORP", "Require", "True", "True"}, {web.FavoriteName, CStr(web.RDPPort), web.UserName, web.GetDecryptedPassword(), web.DomainName, web.AuthenticationLevel.ToString(), CStr(web.ConnectToConsole), CStr(web.NetworkLevelAuthentication)})
        ' Every row goes to the folder that the SelectFavoriteFolder handler names.
        Assert.All(got, Sub(p) Assert.Equal("ROOT\Imported", p.EncodedFavoriteFolderPath))
    End Sub

    <Fact>
    Public Sub F7_ExportWritesRdtsfOncePasswordsMatchAndXmlWithoutThem()
        Dim seen As New List(Of String)
        Dim rdtsf = TempFile("f7.rdtsf"), xml = TempFile("f7.xml")
        Assert.Equal(DialogResult.OK, Export(Sample(), rdtsf, True, seen))
        ' The mismatched confirmation shows Password first, then the finished export shows Export
        ' Favorites.
        Assert.Equal({"Password", "Export Favorites"}, seen)
        ' An rdtsf file starts with the 10-byte ASCII header RDTSF00003.
        Assert.Equal("RDTSF00003", Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(rdtsf), 0, 10))

        Assert.Equal(DialogResult.OK, Export(Sample(), xml, False))
        Dim written = IO.File.ReadAllText(xml)
        ' One FavoriteExportable element per favorite, both Twins included although they share a
        ' name and a folder.
        Assert.Equal(5, Text.RegularExpressions.Regex.Matches(written, "<FavoriteExportable>").Count)
        Assert.Contains("twin2.lan", written)
        Assert.DoesNotContain("pwB", written)
        ' FavoritesExportable itself holds plain passwords, so their absence from the XML comes
        ' from exporting without passwords.
        Assert.Equal("pwB", New FavoritesExportable(Sample()).Item(0).Password)
    End Sub

    <Theory>
    <InlineData("a,b,3389,u,p,d,0,0", "less than nine fields")>
    <InlineData("a,b,3389,u,p,d,0,3,0", "Security field")>
    Public Sub CsvRowsBreakingTheColumnRulesAreRefusedWithTheirLine(ByVal line As String, ByVal message As String)
        Dim csv = TempFile("bad.csv")
        IO.File.WriteAllText(csv, "ok,ok.lan,,,,,,," & vbLf & line & vbLf)
        Dim ex = Assert.ThrowsAny(Of Exception)(Sub() Call New ImportCSV().ImportCSVFile(csv))
        Assert.Contains("Line 2 ", ex.Message)
        Assert.Contains(message, ex.Message)
    End Sub
End Class
