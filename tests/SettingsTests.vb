''' <summary>
''' Job 2: Settings and XMLSettings keep the preferences between runs.
''' </summary>
Public Class SettingsTests
    ''' <summary>
    ''' Registry key under HKEY_CURRENT_USER whose "Game Path" value Settings.Load is expected to
    ''' put first among the folder roots.
    ''' </summary>
    Private Const GameKey As String = "SOFTWARE\Example Dev Stuff\Example Dev's Simpsons Hit & Run Tools"

    <Fact>
    Public Sub EverySettingSurvivesASaveAndLoad()
        Ui.Main()
        Ui.Run(Sub()
                   ' Every property gets a value other than its default, so a property that is not
                   ' saved or loaded shows up as a mismatch.
                   Dim Saved As New Settings With {.Location = New Point(10, 20), .Size = New Size(500, 400), .WindowState = FormWindowState.Maximized, .AskIan = True,
                       .LastVersion = New Version(1, 2, 3), .Font = New Font("Courier New", 12), .WordWrap = True, .FindWrapAround = False, .FindMatchCase = True}
                   Saved.OpenFiles.Add("/scripts/a.mellania")
                   ' The roots are stored as b, a and must come back sorted as a, b.
                   Saved.FilepathHelperDirectories.AddRange({"/b/", "/a/"})
                   ' The prefix uses CR LF and the suffix uses LF alone, so both line-break forms
                   ' pass through the save and load.
                   Saved.MissionFunctions.Add(New MELLANIAFunction("F", {New MELLANIAFunction.Parameter("P", True, {"v"})}, {"C"}, "F({params});" & vbCrLf & "G();", "H();" & vbLf & "I();"))
                   Assert.True(Saved.Save())
                   ' A file that can't be replaced gives False when errors are not thrown.
                   Assert.False(XMLSettings.Save(Saved, "/proc/version", False))
                   Dim Loaded = Settings.Load()
                   Assert.Equal(New Point(10, 20), Loaded.Location)
                   Assert.Equal(New Size(500, 400), Loaded.Size)
                   Assert.Equal(FormWindowState.Maximized, Loaded.WindowState)
                   Assert.True(Loaded.AskIan)
                   Assert.Equal(New Version(1, 2, 3), Loaded.LastVersion)
                   Assert.Equal(12, Loaded.Font.Size)
                   Assert.True(Loaded.WordWrap)
                   Assert.False(Loaded.FindWrapAround)
                   Assert.True(Loaded.FindMatchCase)
                   Assert.Equal({"/scripts/a.mellania"}, Loaded.OpenFiles)
                   Assert.Equal({"/a/", "/b/"}, Loaded.FilepathHelperDirectories)
                   ' Only the mission list was stored, so the others stay empty.
                   Assert.Empty(Loaded.LevelFunctions)
                   Dim Func = Loaded.MissionFunctions.Single
                   Assert.Equal("P | Required | {v}", Func.Parameters.Single.ToString)
                   Assert.Equal({"C"}, Func.Categories)
                   ' Line breaks come back as CR LF.
                   Assert.Equal("F({params});" & vbCrLf & "G();", Func.Prefix)
                   ' The suffix's bare LF is also turned into CR LF.
                   Assert.Equal("H();" & vbCrLf & "I();", Func.Suffix)
               End Sub)
    End Sub

    ''' <summary>
    ''' A minimised window's place is not restored, empty lists get the defaults, and the registry's
    ''' game path goes first among the folder roots.
    ''' </summary>
    <Fact>
    Public Sub LoadReplacesMinimisedPlaceEmptyListsAndPutsTheGamePathFirst()
        Dim Main = Ui.Main()
        Ui.Run(Sub()
                   ' -32000, -32000 is where Windows places a minimised window, so Load must use
                   ' the main form's current place instead.
                   Dim Saved As New Settings With {.Location = New Point(-32000, -32000)}
                   ' "/Game/" differs from the registry's "/game" only by case. It is dropped, and
                   ' the registry path gains a trailing slash and goes first.
                   Saved.FilepathHelperDirectories.AddRange({"/a/", "/Game/"})
                   Saved.Save()
                   Using Key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(GameKey)
                       Key.SetValue("Game Path", "/game")
                   End Using
                   Dim Loaded = Settings.Load()
                   ' The key is deleted straight after Load so later tests read no game path.
                   Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(GameKey)
                   Assert.Equal(Main.Location, Loaded.Location)
                   ' Lists stored empty are filled with the default functions.
                   Assert.Contains(Loaded.LevelFunctions, Function(x) x.Name = "AddMission")
                   Assert.Equal({"/game/", "/a/"}, Loaded.FilepathHelperDirectories)
               End Sub)
    End Sub

    <Fact>
    Public Sub CorruptFileIsReportedAndReplacedByDefaults()
        Ui.Main()
        ' The file is unclosed XML with a value that is not a boolean.
        IO.File.WriteAllText(Settings.SettingsFile, "<Settings><WordWrap>maybe</WordWrap>")
        Dim Loaded As Settings = Nothing
        ' Load reports the error in a message, answered with OK, and returns default settings.
        Ui.Run(Sub() Loaded = Settings.Load(), Ui.Click("OK"))
        Assert.Contains("There was an error loading your settings", Ui.Seen(0))
        Assert.False(Loaded.WordWrap)
        Assert.NotEmpty(Loaded.CONFunctions)
    End Sub
End Class
