Imports System.Diagnostics
Imports Mono.Data.Sqlite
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

    ''' <summary>Runs SQL, with ? values, on the program's Cigars.db2 and returns the first column of each row.</summary>
    Public Function Db(ByVal sql As String, ByVal ParamArray values() As Object) As String()
        Using con As New SqliteConnection("Data Source=" & Path.Combine(m_Path, "Cigars.db2")), cmd As New SqliteCommand(sql, con)
            con.Open()
            For Each value As Object In values
                cmd.Parameters.AddWithValue(Nothing, value)
            Next
            Dim rows As New List(Of String)
            Using reader = cmd.ExecuteReader()
                While reader.Read()
                    rows.Add(reader(0).ToString())
                End While
            End Using
            Return rows.ToArray()
        End Using
    End Function

    ''' <summary>Raises Activated as the window manager does when the user brings the form to the front
    ''' (Xvfb has no window manager).</summary>
    Public Sub Activate(ByVal frm As Form)
        Application.DoEvents()
        GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>The text of the last message box answered.</summary>
    Public LastMessage As String

    ''' <summary>Answers the next message box with the given button, as a user clicks it.</summary>
    Public Sub AnswerNextMessage(ByVal answer As DialogResult)
        LastMessage = Nothing
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.GetType().Name.Contains("MessageBox") Then
                                       t.Stop()
                                       LastMessage = CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                                       f.DialogResult = answer
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

End Module
