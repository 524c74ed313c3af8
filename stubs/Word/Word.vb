' Stand-in for Microsoft Word's automation classes (Microsoft.Office.Interop.Word), which cannot be
' had here. Only the members that the program calls; what Word would print goes to a text file.
Namespace Global.Microsoft.Office.Interop.Word

    <System.Runtime.InteropServices.ProgId("Word.Application")> _
    Public Class Application
    End Class

End Namespace
