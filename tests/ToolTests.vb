''' <summary>
''' Jobs 16 to 18: validating scripts and exporting them as Game.Lua.
''' </summary>
Public Class ToolTests
    <Fact>
    Public Sub ValidateScriptPutsTheCaretAtTheFault()
        Dim Main = Ui.Main()
        Ui.Run(Sub()
                   ' The ";" after the first call is missing, and the lexer reports the fault at
                   ' offset 16, where the caret is moved.
                   Main.CurrentEditor.Text = "AddMission(""m1"") AddMission(""m2"");"
                   Main.TSBValidate.PerformClick()
                   Assert.Equal(16, Main.CurrentEditor.SelectionStart)
               End Sub, Ui.Click("OK"))
        ' The message names the script by its tab text, "new 1".
        Assert.Contains("new 1"" is invalid:", Ui.Seen(0))
        Ui.Run(Sub()
                   Main.CurrentEditor.Text = "AddMission(""m1"");"
                   Main.ValidateScriptToolStripMenuItem.PerformClick()
               End Sub, Ui.Click("OK"))
        Assert.Contains("new 1"" validated successfully.", Ui.Seen(0))
    End Sub

    ''' <summary>
    ''' An unknown name and an argument of 64 characters are warnings; 63 characters are not.
    ''' </summary>
    <Fact>
    Public Sub ValidateWarnsOfUnknownNamesAndLongArguments()
        Dim Main = Ui.Main()
        Ui.Run(Sub()
                   Main.CurrentEditor.Text = "Unknown();" & vbLf & "AddMission(""" & New String("a"c, 63) & """);" & vbLf & "AddMission(""" & New String("b"c, 64) & """);"
                   Main.TSBValidate.PerformClick()
               End Sub, Ui.Click("OK"))
        ' Each warning is on its own line starting with "  - ".
        Dim Warnings = Ui.Seen(0).Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(x) x.StartsWith("  - ")).ToArray
        Assert.Equal({"  - Function ""Unknown"" at offset 7 has an unknown function name.", "  - Function ""AddMission"" at offset 100 has an argument with more than 63 characters (64)."}, Warnings)
    End Sub

    <Fact>
    Public Sub ValidateFolderChecksEveryScriptBelowIt()
        Dim Main = Ui.Main()
        Dim Folder = Ui.TempFolder()
        IO.Directory.CreateDirectory(IO.Path.Combine(Folder, "sub"))
        IO.File.WriteAllText(IO.Path.Combine(Folder, "a.mellania"), "AddMission(""m1"");")
        IO.File.WriteAllText(IO.Path.Combine(Folder, "sub", "b.con"), "SetMass(1);")
        ' notes.txt is not a script and is not checked, while sub\b.con in the subfolder is.
        IO.File.WriteAllText(IO.Path.Combine(Folder, "notes.txt"), "not a script")
        Ui.Run(Sub() Main.ValidateScriptsInDirectoryToolStripMenuItem.PerformClick(), Ui.ChooseFolder(Folder), Ui.Click("OK"))
        Assert.Contains("All scripts in """ & Folder & """ validated successfully.", Ui.Seen(1))
        ' Removing the ";" makes b.con invalid, and the message names that file.
        IO.File.WriteAllText(IO.Path.Combine(Folder, "sub", "b.con"), "SetMass(1)")
        Ui.Run(Sub() Main.ValidateScriptsInDirectoryToolStripMenuItem.PerformClick(), Ui.ChooseFolder(Folder), Ui.Click("OK"))
        Assert.Contains("b.con"" is invalid:", Ui.Seen(1))
        Assert.Equal(2, Ui.Seen.Count)
    End Sub

    <Fact>
    Public Sub ExportWritesTheScriptAsGameLua()
        Dim Main = Ui.Main()
        Dim File = IO.Path.Combine(Ui.TempFolder(), "Game.lua")
        Ui.Run(Sub()
                   Main.CurrentEditor.Text = "AddStage(1);" & vbLf & "CloseStage();"
                   Main.ExportAsGameLuaToolStripMenuItem.PerformClick()
               End Sub, Ui.ChooseFile(File), Ui.Click("OK"))
        Assert.Contains("new 1"" as Game.Lua file successfully", Ui.Seen(1))
        ' Each call becomes a Game. line without its ";", and the lines are joined with
        ' Environment.NewLine.
        Assert.Equal("Game.AddStage(1)" & Environment.NewLine & "Game.CloseStage()", IO.File.ReadAllText(File))
    End Sub
End Class
