Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives forms on the test's thread: pumps until a condition holds, and answers the modal
''' dialogs and message boxes that the code under test opens.
''' </summary>
Friend Module Ui

    Friend Sub Pump(ByVal ms As Integer)
        WaitFor(Function() False, ms)
    End Sub

    Friend Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal timeoutMs As Integer = 10000) As Boolean
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            If condition() Then Return True
            Thread.Sleep(20)
        Loop While watch.ElapsedMilliseconds < timeoutMs
        Return condition()
    End Function

    ''' <summary>
    ''' Answers each modal form whose type name is typeName, as it opens, until the timer is
    ''' stopped; the captions of the forms answered are added to seen.
    ''' </summary>
    Friend Function Answer(ByVal typeName As String, ByVal handler As Action(Of Form), Optional ByVal seen As List(Of String) = Nothing) As Windows.Forms.Timer
        Dim answered As New HashSet(Of Form)
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                       If f.GetType.Name = typeName AndAlso f.Visible AndAlso answered.Add(f) Then
                                           If seen IsNot Nothing Then seen.Add(f.Text)
                                           handler(f)
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Return timer
    End Function

    ''' <summary>Closes each message box with the given result.</summary>
    Friend Function AnswerMessageBoxes(ByVal result As DialogResult, Optional ByVal seen As List(Of String) = Nothing) As Windows.Forms.Timer
        Return Answer("MessageBoxForm", Sub(f) f.DialogResult = result, seen)
    End Function

End Module
