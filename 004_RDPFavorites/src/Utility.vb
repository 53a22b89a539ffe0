' Builds a key of exactly size bytes from a string's character codes, dropping any extra
' characters.
Option Explicit On

Imports rdpprop
Module Utility


    Function StrToKey(ByVal str As String, ByVal size As Integer) As Byte()
        Dim keyBytes(size - 1) As Byte
        For i As Integer = 0 To keyBytes.Length - 1
            If i < str.Length Then
                keyBytes(i) = Asc(str(i))
            Else
                ' Short strings are padded, so "ab" at size 4 yields both codes, then 69, 69.
                keyBytes(i) = 69
            End If
        Next
        Return keyBytes
    End Function
End Module
