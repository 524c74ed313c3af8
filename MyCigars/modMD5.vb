Imports System.Security.Cryptography
Imports System.Text

' The variants are those of modSHA1: AA hashes UTF-8 bytes, AB UTF-16 bytes; 1 upper-case, 2 lower-case hex.
Module modMD5

    Public Function MD5AA1Hash(ByVal strHashThis As String) As String
        Return MD5AA2Hash(strHashThis).ToUpper
    End Function

    Public Function MD5AA2Hash(ByVal strHashThis As String) As String
        Return HexOf(MD5.Create().ComputeHash(Encoding.UTF8.GetBytes(strHashThis)))
    End Function

    Public Function MD5AB1Hash(ByVal strHashThis As String) As String
        Return MD5AB2Hash(strHashThis).ToUpper
    End Function

    Public Function MD5AB2Hash(ByVal strHashThis As String) As String
        Return HexOf(MD5.Create().ComputeHash(Encoding.Unicode.GetBytes(strHashThis)))
    End Function

End Module
