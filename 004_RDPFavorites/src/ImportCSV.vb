Imports System.IO
Imports Microsoft.VisualBasic.FileIO

''' <summary>
''' Import favorites from a comma-separated-value (CSV) file
''' </summary>
Public Class ImportCSV
    Private _filename As String = ""
    Private _prop As New RDPProp.RDPConnectionProperties

    ''' <summary>
    ''' Gets the CSV file used to import favorites
    ''' </summary>
    Public ReadOnly Property CSVFile() As String
        Get
            Return (_filename)
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the default connection properties to use when creating a new favorite 
    ''' </summary>
    Public Property DefaultConnectionProperties() As RDPProp.RDPConnectionProperties
        Get
            Return (_prop)
        End Get
        Set(ByVal value As RDPProp.RDPConnectionProperties)
            ' Wraps the value in a new instance instead of keeping the caller's reference. The
            ' getter returns the held instance itself, so changes made through it alter the
            ' defaults used here.
            _prop = New RDPProp.RDPConnectionProperties(value)
        End Set
    End Property

    ''' <summary>
    ''' Import information from the specified CSV file
    ''' </summary>
    ''' <param name="csvFilename">String. Name of the file to read from.  (Include full path)</param>
    ''' <remarks>Throws various exceptions if problems were encountered</remarks>
    Public Sub ImportCSVFile(ByVal csvFilename As String)
        Dim fields() As String
        ' Counts records returned by ReadFields rather than physical lines, so the number in error
        ' messages can differ from the file's line number when a quoted field spans lines.
        Dim lineCounter As Integer = 1
        Dim port, connectToConsole, security, nla As Integer
        Dim lvi As ListViewItem

        ' Stored before parsing starts, so CSVFile reports this path even when the import throws
        ' part way through.
        _filename = csvFilename

        ' Any exception ends the import at that record, but rows already added to ListViewImport
        ' stay in the list.
        Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(_filename)

            parser.SetDelimiters(",")
            While Not parser.EndOfData
                fields = parser.ReadFields()

                'Since the kinds of data vary from column to column, validate that the input data is valid
                If fields.Length = 9 Then
                    'We need 9 fields per line
                    lvi = New ListViewItem

                    'Display name can be empty, in which case the computer name is used
                    If fields(0).Trim.Length <= 0 Then
                        ' Copies the untrimmed computer field before it is checked. If that field
                        ' is empty the next check throws, so the copy never reaches the list.
                        fields(0) = fields(1)
                    End If

                    'Computer is the primary key, so it does have some restrictions
                    If fields(1).Trim.Length <= 0 Then
                        Throw New System.Exception("Line " & lineCounter.ToString & " has an empty Computer Name.  The Computer Name field is the only field that is required.")
                    Else
                        'Make sure computer name doesn't contain invalid chars
                        If fields(1).Trim.Contains(" ") OrElse fields(1).Trim.Contains("\") Then
                            ' Checked on the trimmed value, so leading or trailing spaces pass and
                            ' are trimmed when the row is added. Only spaces and backslashes are
                            ' rejected.
                            Throw New System.Exception("Line " & lineCounter.ToString & " contains invalid characters in the Computer Name field (column 2).  Data: " & fields(1).Trim)
                        End If
                    End If

                    'Port can be an empty string, or an int >=0 but <=65535
                    If fields(2).Trim.Length <= 0 Then
                        'empty is OK, and will be replaced with the default rdp port
                        fields(2) = _prop.RDPPort
                    Else
                        Try
                            ' Integer.Parse throws on text that overflows Int32, such as
                            ' "99999999999", so that case is reported as non-numeric rather than
                            ' as out of range.
                            port = Integer.Parse(fields(2).Trim())
                        Catch ex As System.Exception
                            Throw New System.Exception("Line " & lineCounter.ToString & " contains non-numeric or invalid characters in the Port field (column 3).  Data: " & fields(2).Trim)
                        End Try
                        ' Together with the next check, this limits the port to 0 through 65535.
                        ' For example, "3389" passes and "70000" is rejected.
                        If port < 0 Then
                            Throw New System.Exception("Line " & lineCounter.ToString & " contains an invalid Port (column 3).  Port cannot be less than zero.  Data: " & fields(2).Trim)
                        End If
                        If port > 65535 Then
                            Throw New System.Exception("Line " & lineCounter.ToString & " contains an invalid Port (column 3).  Port cannot be greater than 65535.  Data: " & fields(2).Trim)
                        End If
                    End If

                    'Username can be empty
                    If fields(3).Trim.Length <= 0 Then
                        'empty is OK, and will be replaced with the rdp default
                        fields(3) = _prop.UserName
                    End If

                    'Password can be empty
                    If fields(4).Trim.Length <= 0 Then
                        fields(4) = _prop.GetDecryptedPassword()
                    End If

                    'Domain can be empty
                    If fields(5).Trim.Length <= 0 Then
                        fields(5) = _prop.DomainName
                    End If

                    'ConnectToConsole must be 0, 1, or empty
                    If fields(6).Trim.Length <= 0 Then
                        fields(6) = _prop.ConnectToConsole.ToString
                    Else
                        Try
                            connectToConsole = Integer.Parse(fields(6).Trim())
                        Catch ex As System.Exception
                            Throw New System.Exception("Line " & lineCounter.ToString & " contains non-numeric or invalid characters in the Connect to Console field (column 7).  Value must be 0 for false, 1 for true, or empty.  Data: " & fields(6).Trim)
                        End Try

                        If connectToConsole = 0 Then
                            'False
                            fields(6) = "False"
                        ElseIf connectToConsole = 1 Then
                            'True
                            fields(6) = "True"
                        Else
                            Throw New System.Exception("Line " & lineCounter.ToString & " contains an invalid value for the Connect to Console field (column 7).  Value must be 0 for false, 1 for true, or empty.  Data: " & fields(6).Trim)
                        End If
                    End If

                    'Security must be 0, 1, 2, or empty
                    If fields(7).Trim.Length <= 0 Then
                        ' Any authentication level other than these two shows as "Require TLS".
                        ' These labels must match the ones written for numeric input below.
                        If _prop.AuthenticationLevel = RDPProp.Enums.RDPAuthLevel.None Then
                            fields(7) = "Legacy RDP"
                        ElseIf _prop.AuthenticationLevel = RDPProp.Enums.RDPAuthLevel.Attempt Then
                            fields(7) = "Attempt TLS"
                        Else
                            fields(7) = "Require TLS"
                        End If

                    Else
                        Try
                            security = Integer.Parse(fields(7).Trim())
                        Catch ex As System.Exception
                            Throw New System.Exception("Line " & lineCounter.ToString & " contains non-numeric or invalid characters in the Security field (column 8).  Value must be 0 for Legacy RDP, 1 for Require TLS, 2 for Attempt TLS, or empty.  Data: " & fields(7).Trim)
                        End Try

                        ' The file's codes are not in the same order as the labels above: 1 means
                        ' Require TLS and 2 means Attempt TLS.
                        If security = 0 Then
                            fields(7) = "Legacy RDP"
                        ElseIf security = 1 Then
                            fields(7) = "Require TLS"
                        ElseIf security = 2 Then
                            fields(7) = "Attempt TLS"
                        Else
                            Throw New System.Exception("Line " & lineCounter.ToString & " contains an invalid value for the Security field (column 8).  Value must be 0 for Legacy RDP, 1 for Require TLS, 2 for Attempt TLS, or empty.  Data: " & fields(7).Trim)
                        End If
                    End If

                    'NLA must be 0, 1, or empty
                    If fields(8).Trim.Length <= 0 Then
                        fields(8) = _prop.NetworkLevelAuthentication.ToString
                    Else
                        Try
                            nla = Integer.Parse(fields(8).Trim())
                        Catch ex As System.Exception
                            Throw New System.Exception("Line " & lineCounter.ToString & " contains non-numeric or invalid characters in the Network Level Authentication field (column 9).  Value must be 0 for false, 1 for true, or empty.  Data: " & fields(8).Trim)
                        End Try

                        If nla = 0 Then
                            fields(8) = "False"
                        ElseIf nla = 1 Then
                            fields(8) = "True"
                        Else
                            Throw New System.Exception("Line " & lineCounter.ToString & " contains an invalid value for the Network Level Authentication field (column 9).  Value must be 0 for false, 1 for true, or empty.  Data: " & fields(8).Trim)
                        End If
                    End If

                    ' The order of these subitems must match the column order set in the designer
                    ' (Display Name, Computer, Port, Username, Password, Domain, Console,
                    ' Security, NLA).
                    lvi.Text = fields(0).Trim()
                    lvi.SubItems.Add(fields(1).Trim())
                    lvi.SubItems.Add(fields(2).Trim())
                    lvi.SubItems.Add(fields(3).Trim())
                    lvi.SubItems.Add(fields(4).Trim())
                    lvi.SubItems.Add(fields(5).Trim())
                    lvi.SubItems.Add(fields(6).Trim())
                    lvi.SubItems.Add(fields(7).Trim())
                    lvi.SubItems.Add(fields(8).Trim())

                    ListViewImport.Items.Add(lvi)

                Else
                    ' A record with no fields matches none of these branches and is skipped
                    ' without an error.
                    If fields.Length > 9 Then
                        Throw New System.Exception("Line " & lineCounter.ToString & " contains more than nine fields, which is invalid.  Import aborted.  Field count: " & fields.Length)
                    ElseIf fields.Length < 9 AndAlso fields.Length >= 2 Then
                        'Allow 1 (blank line at end) but no more than that
                        Throw New System.Exception("Line " & lineCounter.ToString & " contains less than nine fields, which is invalid.  Import aborted.  Field count: " & fields.Length)
                    ElseIf fields.Length = 1 Then
                        'Blank lines are skipped, any other single-field line is invalid
                        If Not fields(0).Trim.Length = 0 Then
                            Throw New System.Exception("Line " & lineCounter.ToString & " contains invalid data.  Import aborted.")
                        End If
                    End If

                End If
                ' Advances for skipped blank records too, so later messages still count them.
                lineCounter += 1
            End While

            parser.Close()
        End Using
    End Sub

#Region " ButtonOK_Click "

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' The OK button has no DialogResult set in the designer, so it is set here for the code
        ' that shows this dialog.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub

#End Region

End Class
