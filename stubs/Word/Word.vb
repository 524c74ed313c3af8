' Stand-in for Microsoft Word's automation classes (Microsoft.Office.Interop.Word), which cannot be
' had here. Only the members that the program calls; what Word would print goes to a text file,
' WordPrintOut.txt in the program's folder (each PrintOut adds its document's text, then a form
' feed line, as the next page of the printer would start).
Namespace Global.Microsoft.Office.Interop.Word

    <System.Runtime.InteropServices.ProgId("Word.Application")> _
    Public Class Application
        Private ReadOnly m_Documents As New Documents(Me)
        Friend ActiveDocument As Document

        Public ReadOnly Property Documents As Documents
            Get
                Return m_Documents
            End Get
        End Property

        ' The insertion point: the end of the active document.
        Public ReadOnly Property Selection As Selection
            Get
                Return New Selection(ActiveDocument)
            End Get
        End Property

        Public Sub Quit()
            ActiveDocument = Nothing
        End Sub
    End Class

    Public Class Documents
        Private ReadOnly m_Application As Application

        Friend Sub New(ByVal application As Application)
            m_Application = application
        End Sub

        ' A new empty document becomes the active one.
        Public Function Add() As Document
            m_Application.ActiveDocument = New Document()
            Return m_Application.ActiveDocument
        End Function
    End Class

    Public Class Document
        Friend ReadOnly Text As New System.Text.StringBuilder()

        Public Sub PrintOut()
            Dim file As String = System.IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "WordPrintOut.txt")
            System.IO.File.AppendAllText(file, Text.ToString() & vbFormFeed & vbCrLf)
        End Sub

        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
        End Sub
    End Class

    Public Class Selection
        Private ReadOnly m_Document As Document

        Friend Sub New(ByVal document As Document)
            m_Document = document
        End Sub

        Public Sub TypeText(ByVal Text As String)
            m_Document.Text.Append(Text)
        End Sub

        Public Sub TypeParagraph()
            m_Document.Text.Append(vbCrLf)
        End Sub
    End Class

End Namespace
