' Builds the form through InitializeComponent and holds a language string, a flag that starts
' True, and three DataSets.
Partial Public Class frmUser
#Region " Windows Form Designer generated code "

    Public Sub New()
        InitializeComponent()
    End Sub

    Dim sLanguage As String
    Dim boolFirst As Boolean = True

    'Database variables
    Dim dsLanguage As DataSet
    Dim dsMyRec As DataSet
    Dim dsFormSetUpDefault As DataSet

#End Region

End Class
