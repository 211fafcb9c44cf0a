''' <summary>
''' Jobs 19 to 23: the function toolbox, resetting, managing, exporting and importing functions.
''' </summary>
Public Class FunctionTests
    ''' <summary>
    ''' Walks TVFunctions by node text, one level for each Path entry, starting from the top nodes.
    ''' First throws when a name is missing, so a wrong path fails the test at the lookup, and an
    ''' empty Path returns Nothing.
    ''' </summary>
    Private Shared Function Node(Main As FrmMain, ParamArray Path() As String) As TreeNode
        Dim Nodes = Main.TVFunctions.Nodes
        Dim Found As TreeNode = Nothing
        For Each Name In Path
            Found = Nodes.Cast(Of TreeNode).First(Function(x) x.Text = Name)
            Nodes = Found.Nodes
        Next
        Return Found
    End Function

    ''' <summary>
    ''' Sets both the selection and the double-click event's node to Target. The event is a
    ''' left-button, two-click event, so a handler reading either one sees the same node.
    ''' </summary>
    Private Shared Sub DoubleClick(Main As FrmMain, Target As TreeNode)
        Main.TVFunctions.SelectedNode = Target
        Ui.Raise(Main.TVFunctions, "OnNodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(Target, MouseButtons.Left, 2, 0, 0))
    End Sub

    ''' <summary>
    ''' Types a value into the value cell of a row through the cell's editing control.
    ''' </summary>
    Private Shared Function TypeValue(Dialog As FrmCommandParameters, Row As Integer, Value As String) As DataGridViewDropDownComboBoxEditingControl
        ' Column 2 is the value cell. BeginEdit(False) opens it without selecting its text, and
        ' the editing control is cast to the drop-down combo editor. The cast throws if the cell
        ' uses another editor, and the editor is returned so callers can read its items or set
        ' SelectedIndex.
        Dialog.DGVParameters.CurrentCell = Dialog.DGVParameters.Rows(Row).Cells(2)
        Dialog.DGVParameters.BeginEdit(False)
        Dim Editor = CType(Dialog.DGVParameters.EditingControl, DataGridViewDropDownComboBoxEditingControl)
        Editor.Text = Value
        Return Editor
    End Function

    ''' <summary>
    ''' Calls inserted in a row each take a line of their own, a block function leaving the cursor
    ''' on its indented body line, both with the functions as reset and as loaded after a restart.
    ''' </summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub DoubleClickAsksForParametersAndInsertsTheCall(Restart As Boolean)
        Dim Main = Ui.Main()
        Ui.Run(Sub()
                   If Restart Then
                       ' Saving, loading a new Settings and rebuilding the toolbox repeats a
                       ' restart, so the Restart case checks that functions read back from disk
                       ' insert the same text as the reset ones.
                       FrmMain.S.Save()
                       FrmMain.S = Settings.Load()
                       Main.LoadFunctions()
                   End If
                   ' The text starts with an empty line and the cursor is at 0, so all insertions
                   ' go in above the vbLf that leads to "// keep".
                   Main.CurrentEditor.Text = vbLf & "// keep"
                   Main.CurrentEditor.Select(0, 0)
                   DoubleClick(Main, Node(Main, "Level Functions", "All Functions", "AddAmbientCharacter"))
               End Sub, Ui.Fill(Of FrmCommandParameters)(Sub(F)
                                                             ' Row 0 and row 1 get text values, and text goes in
                                                             ' quoted: AddAmbientCharacter("homer", "loc1");.
                                                             TypeValue(F, 0, "homer")
                                                             TypeValue(F, 1, "loc1")
                                                         End Sub, "OK"))
        Ui.Wait(900)
        ' AddStage's dialog is confirmed with no values. The call goes in with a CloseStage();
        ' line and an indented empty line between them, where the cursor is left.
        Ui.Run(Sub() DoubleClick(Main, Node(Main, "Mission Functions", "All Functions", "AddStage")), Ui.Click("OK"))
        Ui.Wait(900)
        Ui.Run(Sub()
                   DoubleClick(Main, Node(Main, "Mission Functions", "All Functions", "AddStageMusicChange"))
                   Assert.Equal("AddAmbientCharacter(""homer"", ""loc1"");" & vbLf & "AddStage();" & vbLf & vbTab & "AddStageMusicChange();" & vbLf & vbTab & vbLf & "CloseStage();" & vbLf & "// keep", Main.CurrentEditor.Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' The drop-down offers the suggested values; a required value left empty is refused and the
    ''' dialog stays; a number goes in bare; Cancel inserts nothing.
    ''' </summary>
    <Fact>
    Public Sub ParameterDialogOffersSuggestionsAndRefusesEmptyRequiredValues()
        Dim Main = Ui.Main()
        Ui.Run(Sub() DoubleClick(Main, Node(Main, "Level Functions", "All Functions", "AddMission")),
               Ui.Fill(Of FrmCommandParameters)(Sub(F)
                                                    ' Opening the editor with "" leaves the required
                                                    ' Mission Name empty for the first OK.
                                                    Dim Editor = TypeValue(F, 0, "")
                                                    Assert.Equal(ComboBoxStyle.DropDown, Editor.DropDownStyle)
                                                    ' The parameter's suggested values are the drop-down
                                                    ' items in order. DropDown style still allows free
                                                    ' text.
                                                    Assert.Equal({"m0", "m1", "m2", "m3", "m4", "m5", "m6", "m7", "m8"}, Editor.Items.Cast(Of String))
                                                    ' OK with the empty required value raises a message,
                                                    ' answered by the trailing Ui.Click("OK"), and the
                                                    ' dialog must stay open.
                                                    F.BtnOK.PerformClick()
                                                    Assert.True(F.Visible)
                                                    ' Picking index 2 gives m2, which goes in quoted.
                                                    TypeValue(F, 0, "").SelectedIndex = 2
                                                End Sub, "OK"), Ui.Click("OK"))
        Assert.Contains("Mission Name can not be empty.", Ui.Seen(1))
        Ui.Run(Sub()
                   ' TrimEnd drops whatever line break follows the inserted call.
                   Assert.Equal("AddMission(""m2"");", Main.CurrentEditor.Text.TrimEnd())
                   Main.CurrentEditor.Text = ""
                   DoubleClick(Main, Node(Main, "Level Functions", "All Functions", "AddPed"))
               End Sub,
               Ui.Fill(Of FrmCommandParameters)(Sub(F)
                                                    TypeValue(F, 0, "homer")
                                                    ' "3" is a number, so it goes in without quotes:
                                                    ' AddPed("homer", 3);.
                                                    TypeValue(F, 1, "3")
                                                End Sub, "OK"))
        ' Cancel must leave the text from the previous insertion unchanged, which the next line
        ' checks.
        Ui.Run(Sub() DoubleClick(Main, Node(Main, "Level Functions", "All Functions", "AddPed")), Ui.Click("Cancel"))
        Ui.Run(Sub() Assert.Equal("AddPed(""homer"", 3);", Main.CurrentEditor.Text.TrimEnd()))
    End Sub

    <Fact>
    Public Sub TemplatesAreInsertedWithTheLineIndent()
        Dim Main = Ui.Main()
        ' Files in the Templates folder beside the settings file appear under the Templates node
        ' once LoadFunctions runs.
        Dim Templates = IO.Path.Combine(IO.Path.GetDirectoryName(Settings.SettingsFile), "Templates")
        IO.Directory.CreateDirectory(Templates)
        IO.File.WriteAllText(IO.Path.Combine(Templates, "stage.mellania"), "AddStage();" & vbLf & "CloseStage();")
        Ui.Run(Sub()
                   Main.LoadFunctions()
                   Main.CurrentEditor.Text = vbTab & vbLf & "keep"
                   Main.CurrentEditor.Select(1, 0)
                   DoubleClick(Main, Node(Main, "Templates", "stage.mellania"))
                   ' Each template line is indented with a tab, and a further tab-indented line is
                   ' added before the original "\nkeep".
                   Assert.Equal(vbTab & "AddStage();" & vbLf & vbTab & "CloseStage();" & vbLf & vbTab & vbLf & "keep", Main.CurrentEditor.Text)
                   ' The cursor stays right after the template.
                   Assert.Equal(Main.CurrentEditor.TextLength - 5, Main.CurrentEditor.SelectionStart)
               End Sub)
        ' Deleting the folder keeps the template out of toolboxes loaded afterwards.
        IO.Directory.Delete(Templates, True)
    End Sub

    <Fact>
    Public Sub ResetFunctionsRestoresTheDefaultLists()
        Dim Main = Ui.Main()
        Ui.Run(Sub()
                   ' AddMission is removed from the list and the toolbox is reloaded without it.
                   ' Reset, confirmed with Yes, must bring it back under Level Setup.
                   FrmMain.S.LevelFunctions.RemoveAll(Function(x) x.Name = "AddMission")
                   Main.LoadFunctions()
                   Main.ResetFunctionsToolStripMenuItem.PerformClick()
               End Sub, Ui.Click("Yes"))
        Ui.Run(Sub() Assert.NotNull(Node(Main, "Level Functions", "Level Setup", "AddMission")))
    End Sub

    ''' <summary>
    ''' Manage Functions edits the lists in place, also a function's missing parameter and category
    ''' lists, and reloads the toolbox; an empty name is refused.
    ''' </summary>
    <Fact>
    Public Sub ManageFunctionsRenamesAddsParametersAndCategories()
        Dim Main = Ui.Main()
        Dim Manager As FunctionManager = Nothing
        Ui.Run(Sub()
                   ' The reset makes sure AddMission exists. Its Parameters and Categories are
                   ' then set to Nothing, so the manager must create those lists itself.
                   FrmMain.S.ResetFunctions()
                   Dim AddMission = FrmMain.S.LevelFunctions.Find(Function(x) x.Name = "AddMission")
                   AddMission.Parameters = Nothing
                   AddMission.Categories = Nothing
                   Main.ManageFunctionsToolStripMenuItem.PerformClick()
                   ' The manager is the FunctionManager placed on the level tab page of
                   ' FrmFunctions.
                   Manager = Ui.Find(Of FunctionManager)(Global.SHARScriptHelper.My.MyProject.Forms.FrmFunctions.TPLevel)
                   Manager.LBFunctions.SelectedItem = AddMission
                   ' A name of one space counts as empty and is refused with a message.
                   Manager.BtnEditName.PerformClick()
               End Sub, Ui.Fill(Of FrmEditString)(Sub(F) F.TxtValue.Text = " ", "OK"), Ui.Click("OK"))
        Assert.Contains("Function name can not be empty.", Ui.Seen(1))
        Ui.Run(Sub()
                   ' The responders answer the dialogs in the order they open. FrmEditParameter's
                   ' Add Suggested Value opens the "v1" prompt before its OK, then come the
                   ' category "Mine" and the new name "AddMissionX".
                   Manager.BtnAddParameter.PerformClick()
                   Manager.BtnAddCategory.PerformClick()
                   Manager.BtnEditName.PerformClick()
               End Sub, Ui.Fill(Of FrmEditParameter)(Sub(F)
                                                         F.TxtName.Text = "Extra"
                                                         F.BtnAddSuggestedValue.PerformClick()
                                                     End Sub, "OK"),
                        Ui.Fill(Of FrmEditString)(Sub(F) F.TxtValue.Text = "v1", "OK"),
                        Ui.Fill(Of FrmEditString)(Sub(F) F.TxtValue.Text = "Mine", "OK"),
                        Ui.Fill(Of FrmEditString)(Sub(F) F.TxtValue.Text = "AddMissionX", "OK"))
        Ui.Run(Sub()
                   Dim Func = FrmMain.S.LevelFunctions.Single(Function(x) x.Name = "AddMissionX")
                   ' A new parameter is not required by default, and its one suggested value is
                   ' shown in braces.
                   Assert.Equal("Extra | Not required | {v1}", Func.Parameters.Single.ToString)
                   ' The toolbox is rebuilt, so the renamed function appears under its new
                   ' category.
                   Assert.NotNull(Node(Main, "Level Functions", "Mine", "AddMissionX"))
                   Global.SHARScriptHelper.My.MyProject.Forms.FrmFunctions.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ExportWritesTheTickedFunctionsAndRefusesNone()
        Dim Main = Ui.Main()
        Dim File = IO.Path.Combine(Ui.TempFolder(), "functions.xml")
        Ui.Run(Sub() Main.ExportFunctionsToolStripMenuItem.PerformClick(),
               Ui.Fill(Of FrmFunctionImportExport)(Sub(F)
                                                       ' Export with nothing ticked is refused with a
                                                       ' message, answered by the first OK. After the first
                                                       ' mission function is ticked, Export goes on to the
                                                       ' file picker and a closing OK.
                                                       F.BtnExport.PerformClick()
                                                       F.CLBMission.SetItemChecked(0, True)
                                                   End Sub, "Export"),
               Ui.Click("OK"), Ui.ChooseFile(File), Ui.Click("OK"))
        Assert.Contains("You must select at least one function to export.", Ui.Seen(1))
        ' Only the one ticked mission function is written, and the level list stays empty.
        Dim Exported = FunctionImport.Load(File)
        Assert.Single(Exported.MissionFunctions)
        Assert.Empty(Exported.LevelFunctions)
    End Sub

    ''' <summary>
    ''' Import New skips names already present and counts what it added; Import and Overwrite
    ''' replaces the first match and appends the rest.
    ''' </summary>
    <Fact>
    Public Sub ImportAddsNewFunctionsOrOverwritesMatches()
        Dim Main = Ui.Main()
        Dim File = IO.Path.Combine(Ui.TempFolder(), "import.xml")
        Dim Import As New FunctionImport
        ' The file holds an AddMission, whose name already exists, and a NewCall, whose name does
        ' not.
        Import.LevelFunctions.Add(New MELLANIAFunction("AddMission", {}, {"Mine"}, "AddMission(""mine"");"))
        Import.LevelFunctions.Add(New MELLANIAFunction("NewCall", {}, {"Mine"}, "NewCall();"))
        Import.Save(File)
        Ui.Run(Sub()
                   FrmMain.S.ResetFunctions()
                   Main.ImportFunctionsToolStripMenuItem.PerformClick()
               End Sub, Ui.ChooseFile(File), Ui.Click("Import New"), Ui.Click("OK"))
        ' Import New adds only NewCall, so one of the two functions is counted.
        Assert.Contains("Successfully imported 1/2 functions.", Ui.Seen(2))
        Ui.Run(Sub()
                   Dim Count = FrmMain.S.LevelFunctions.Count
                   ' Import New leaves the existing AddMission as it was, with its default prefix.
                   Assert.Equal("AddMission({params});", FrmMain.S.LevelFunctions.First(Function(x) x.Name = "AddMission").Prefix)
                   ' Count includes NewCall. Removing it and then overwriting must end at the same
                   ' count, so AddMission is replaced in place rather than added twice, and
                   ' NewCall is appended at the end.
                   FrmMain.S.LevelFunctions.RemoveAll(Function(x) x.Name = "NewCall")
                   Main.ImportFunctionsToolStripMenuItem.PerformClick()
                   Assert.Equal(Count, FrmMain.S.LevelFunctions.Count)
                   Assert.Equal("AddMission(""mine"");", FrmMain.S.LevelFunctions.First(Function(x) x.Name = "AddMission").Prefix)
                   Assert.Equal("NewCall", FrmMain.S.LevelFunctions.Last.Name)
                   Assert.NotNull(Node(Main, "Level Functions", "Mine", "NewCall"))
               End Sub, Ui.ChooseFile(File), Ui.Click("Import and Overwrite"), Ui.Click("Yes"), Ui.Click("OK"))
    End Sub
End Class
