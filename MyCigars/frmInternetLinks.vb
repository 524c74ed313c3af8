' Declares the form's controls, its change-tracking flags, its datasets and a print document, and
' ties disposal of its component container to disposal of the base form. The constructor only runs
' InitializeComponent, and none of the fields shown here are filled or read by this code.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInternetLinks
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is still disposed even if disposing the
        ' component container throws.
        Try
            ' The container is released only on explicit disposal, when disposing is True, and
            ' only if one was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents ListGroup1 As System.Windows.Forms.ListBox
    Friend WithEvents listGroup0 As System.Windows.Forms.ListBox
    Friend WithEvents lstGroup_1 As System.Windows.Forms.ListBox
    Friend WithEvents lstType_1 As System.Windows.Forms.ListBox
    Friend WithEvents lstType1 As System.Windows.Forms.ListBox
    Friend WithEvents lstType0 As System.Windows.Forms.ListBox
    Friend WithEvents Frame7 As System.Windows.Forms.GroupBox
    Friend WithEvents Frame8 As System.Windows.Forms.GroupBox
    Friend WithEvents chckWord As System.Windows.Forms.CheckBox
    Friend WithEvents chckDefault As System.Windows.Forms.CheckBox
    Friend WithEvents radPrintAll As System.Windows.Forms.RadioButton
    Friend WithEvents radPrintShown As System.Windows.Forms.RadioButton
    Friend WithEvents btnStartPrint As System.Windows.Forms.Button
    Friend WithEvents txtGroup1 As System.Windows.Forms.TextBox
    Friend WithEvents txtType1 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' These Boolean fields start as False and the Integer fields as 0 when the form is created.
    ''' </summary>
    Dim boolNewRecord As Boolean
    Dim boolFirst As Boolean
    Dim iOldForm As Integer
    Dim iReport As Integer
    Dim strSql As String
    Dim boolGroupChanged As Boolean
    Dim boolLinksChanged As Boolean
    Dim boolTypeChanged As Boolean

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to this print document's events, and the document is
    ''' created together with the form.
    ''' </summary>
    Private WithEvents mPD As New Printing.PrintDocument
    Private cPrint As New cPrintClass

    ''' <summary>
    ''' These datasets start as Nothing and must be assigned before use.
    ''' </summary>
    Dim dsLanguage As DataSet
    Dim dsCountry As DataSet
    Dim dsInternetLinks As DataSet
    Dim dsInternetType As DataSet
    Dim dsInternetGroup As DataSet
    Dim dsMyRec As DataSet

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
