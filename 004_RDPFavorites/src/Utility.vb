Option Explicit On

Imports rdpprop
Module Utility


    ''' <summary>
    ''' Takes the first size chars and pads shorter text with 69, so "ab" with size 4 gives 97, 98,
    ''' 69, 69.
    ''' </summary>
    Function StrToKey(ByVal str As String, ByVal size As Integer) As Byte()
        Dim strRes(size - 1) As Byte
        For i As Integer = 0 To strRes.Length - 1
            If i < str.Length Then
                strRes(i) = Asc(str(i))
            Else
                strRes(i) = 69
            End If
        Next
        Return strRes
    End Function
End Module
