Imports System.Diagnostics
Imports MyCigars

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program as a user does: a fresh Cigars.db2 made from Cigars.sql beside the program,
''' then the main window, whose Load opens the database.
''' </summary>
Module TestProgram

    Public Function StartMain() As frmMyCigars
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        ' The test host may run the program from a shadow copy: the database goes where it looks.
        Dim dir As String = MyCigars.My.MyProject.Application.Info.DirectoryPath
        File.Delete(Path.Combine(dir, "Cigars.db2"))
        Dim psi As New ProcessStartInfo("sh", "-c ""sqlite3 Cigars.db2 < '" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Cigars.sql") & "'""")
        psi.WorkingDirectory = dir
        psi.UseShellExecute = False
        Process.Start(psi).WaitForExit()
        Dim main As frmMyCigars = MyCigars.My.MyProject.Forms.frmMyCigars
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    ''' <summary>Raises Activated as the window manager does when the user brings the form to the front
    ''' (Xvfb has no window manager).</summary>
    Public Sub Activate(ByVal frm As Form)
        Application.DoEvents()
        GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>Answers the next message box with the given button, as a user clicks it.</summary>
    Public Sub AnswerNextMessage(ByVal answer As DialogResult)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.GetType().Name.Contains("MessageBox") Then
                                       t.Stop()
                                       f.DialogResult = answer
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

End Module
