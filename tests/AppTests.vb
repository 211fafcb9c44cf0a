''' <summary>
''' Jobs 1, 2, 8, 13 and 26: a second start of the program, exiting, fonts and unhandled errors.
''' </summary>
Public Class AppTests
    ''' <summary>
    ''' A start reopens the last session's files and offers a toolbox reset to a new version; exit
    ''' asks about unsaved tabs and saves the settings.
    ''' </summary>
    <Fact>
    Public Sub StartReopensLastFilesAndExitSavesThem()
        Ui.Main()
        Dim File = IO.Path.Combine(Ui.TempFolder(), "a.mellania")
        IO.File.WriteAllText(File, "AddMission(""m1"");")
        Ui.Run(Sub()
                   Dim Saved As New Settings
                   ' The settings are saved before the window is built, because the tab name and
                   ' toolbox checks need the window to start from them.
                   Saved.OpenFiles.Add(File)
                   ' A toolbox holding only "Only" has no AddMission, so the check below tells a
                   ' reset toolbox apart from the one saved here.
                   Saved.LevelFunctions.Add(New MELLANIAFunction("Only", {}, {"Mine"}, "Only();"))
                   Saved.Save()
                   Dim Window As New FrmMain
                   Window.Show()
                   Assert.Equal("a.mellania", Window.TCEditor.TabPages(0).Text)
                   Assert.Contains(FrmMain.S.LevelFunctions, Function(x) x.Name = "AddMission")
                   Window.TCEditor.SelectedIndex = 0
                   ' The edit leaves the tab unsaved, which is what raises the save question when
                   ' the program exits.
                   Window.CurrentEditor.Text = "AddMission(""m2"");"
                   ' Word wrap is turned on before exit so that the loaded WordWrap value shows
                   ' exit wrote the settings.
                   Window.WordWrapToolStripMenuItem.PerformClick()
                   Window.ExitToolStripMenuItem.PerformClick()
                   Assert.True(Window.IsDisposed)
                   Dim Loaded = Settings.Load()
                   Assert.Contains(File, Loaded.OpenFiles)
                   Assert.True(Loaded.WordWrap)
                   Assert.NotEqual(New Version(0, 0), Loaded.LastVersion)
               End Sub, Ui.Click("Yes"), Ui.Click("No"))
        Assert.Contains("Would you like to reset the function toolbox?", Ui.Seen(0))
        Assert.Contains("""a.mellania"" isn't saved. Save file?", Ui.Seen(1))
        ' The file still holds its first text, so the edit made in the window was never written.
        Assert.Equal("AddMission(""m1"");", IO.File.ReadAllText(File))
    End Sub

    <Fact>
    Public Sub FontDialogSetsTheFontOfEveryTab()
        Dim Main = Ui.Main()
        Ui.Run(Sub()
                   Main.TSBNew.PerformClick()
                   Main.FontToolStripMenuItem.PerformClick()
                   Assert.Equal(14.0F, FrmMain.S.Font.Size)
                   ' The tab added just before also gets size 14, not only the one that was
                   ' selected.
                   Assert.True(Main.TCEditor.TabPages.Cast(Of TabPage).All(Function(x) x.Controls(0).Font.Size = 14))
               End Sub, Ui.Fill(Of Form)(Sub(F) Ui.Find(Of ListBox)(F, Function(x) x.Items.Contains("14")).SelectedItem = "14", "OK"))
        ' Puts the font back to Courier New 10 after the change.
        Ui.Run(Sub() FrmMain.S.Font = New Font("Courier New", 10))
    End Sub

    <Fact>
    Public Sub UnhandledErrorAsksAndNoKeepsTheProgramRunning()
        ' ExitApplication starts as True, so the False checked at the end can only come from the
        ' handler.
        Dim Args As New Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs(True, New InvalidOperationException("boom"))
        Ui.Run(Sub() Ui.Raise(Global.SHARScriptHelper.My.MyProject.Application, "OnUnhandledException", Args), Ui.Click("No"))
        Assert.Contains("There was an unhandled exception. Do you want to exit?", Ui.Seen(0))
        Assert.Contains("boom", Ui.Seen(0))
        Assert.False(Args.ExitApplication)
    End Sub
    ''' <summary>
    ''' Runs xdotool, as a user's keys and window look-ups, and returns what it printed.
    ''' </summary>
    Private Shared Function XDoTool(Arguments As String) As String
        ' Output can only be redirected when UseShellExecute is False.
        Using Tool = Process.Start(New ProcessStartInfo("xdotool", Arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            ' Reading the output to the end before waiting keeps a full pipe from stalling
            ' xdotool.
            Dim Output = Tool.StandardOutput.ReadToEnd()
            Tool.WaitForExit()
            Return Output
        End Using
    End Function

    Private Shared Function EditorWindows() As String()
        ' xdotool prints one window id per line; the anchored pattern matches only windows titled
        ' exactly "new 1 - SHAR Script Helper", and empty entries are dropped so no match counts
        ' as zero.
        Return XDoTool("search --name ""^new 1 - SHAR Script Helper$""").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>
    ''' New Window (Ctrl+Shift+N) in the started program starts another instance of it.
    ''' </summary>
    <Fact>
    Public Sub NewWindowStartsAnotherInstance()
        Ui.Main()
        Dim Program = GetType(FrmMain).Assembly
        Ui.Run(Sub()
                   ' LastVersion is set to the assembly's own version so the started copy sees its
                   ' own version as the last one.
                   Dim Saved As New Settings With {.LastVersion = Program.GetName().Version}
                   Saved.Save()
               End Sub)
        Dim Before = EditorWindows().Length
        Process.Start("mono", """" & Program.Location & """")
        Try
            ' Polls every 100 ms for up to 300 tries, about 30 seconds; a timeout does not fail
            ' here, the final count check does.
            For Tries = 1 To 300
                If EditorWindows().Length > Before Then Exit For
                Threading.Thread.Sleep(100)
            Next
            ' --sync waits until the last listed window has focus before the keys are sent.
            XDoTool("windowfocus --sync " & EditorWindows().Last & " key ctrl+shift+n")
            For Tries = 1 To 300
                If EditorWindows().Length > Before + 1 Then Exit For
                Threading.Thread.Sleep(100)
            Next
            ' Two new windows are expected: the launched copy and the one its Ctrl+Shift+N
            ' started.
            Assert.Equal(Before + 2, EditorWindows().Length)
        Finally
            ' pkill -f matches the assembly path in the full command line, so both started copies
            ' end even when an assertion fails.
            Process.Start("pkill", "-f """ & Program.Location & """").WaitForExit()
        End Try
    End Sub
End Class
