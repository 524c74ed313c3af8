' Stand-in for the Scripting COM library (Microsoft Scripting Runtime, FileSystemObject), which
' cannot be had here. Only the members that the program calls.
Namespace Global.Scripting

    Public Class FileSystemObject
        Public Function GetFile(ByVal FilePath As String) As File
            Return New File(New System.IO.FileInfo(FilePath))
        End Function
    End Class

    Public Class File
        Private ReadOnly m_Info As System.IO.FileInfo

        Friend Sub New(ByVal Info As System.IO.FileInfo)
            If Not Info.Exists Then Throw New System.IO.FileNotFoundException("File not found", Info.FullName)
            m_Info = Info
        End Sub

        Public ReadOnly Property Size() As Long
            Get
                m_Info.Refresh()
                Return m_Info.Length
            End Get
        End Property
    End Class

End Namespace
