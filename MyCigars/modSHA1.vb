Imports System.Security.Cryptography
Imports System.Text

' The variants differ in the bytes hashed and in the spelling of the result: AA hashes the string's
' UTF-8 bytes and AB its UTF-16 (Unicode) bytes; 1 writes the hash as upper-case hex, 2 as lower-case.
Module modSHA1

    Public Function SHA1AA1Hash(ByVal strHashThis As String) As String
        Return HexOf(SHA1.Create().ComputeHash(Encoding.UTF8.GetBytes(strHashThis))).ToUpper
    End Function

    Public Function SHA1AA2Hash(ByVal strHashThis As String) As String
        Return HexOf(SHA1.Create().ComputeHash(Encoding.UTF8.GetBytes(strHashThis)))
    End Function

    Friend Function HexOf(ByVal bytHash() As Byte) As String
        Dim sb As New StringBuilder
        For Each b As Byte In bytHash
            sb.Append(b.ToString("x2"))
        Next
        Return sb.ToString
    End Function

End Module
