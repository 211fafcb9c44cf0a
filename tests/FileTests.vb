''' <summary>
''' Jobs 3, 5, 6 and 7: new tabs, opening, saving and closing files.
''' </summary>
Public Class FileTests
    Private Shared Function Tabs(Main As FrmMain) As String()
        Return Main.TCEditor.TabPages.Cast(Of TabPage).Select(Function(x) x.Text).ToArray
    End Function

    <Fact>
    Public Sub NewTabsTakeTheNextFreeNumber()
        Dim Main = Ui.Main()
        Ui.Run(Sub()
                   Main.TSBNew.PerformClick()
                   Main.NewToolStripMenuItem.PerformClick()
                   Main.CurrentEditor.SelectedText = "x"
                   Main.TCEditor.TabPages.RemoveAt(1)
                   Main.TSBNew.PerformClick()
                   ' "new 1" and "*new 3" give a count of 3, which is taken, so the next is 4.
                   Assert.Equal({"new 1", "*new 3", "new 4"}, Tabs(Main))
                   Assert.Equal("new 4 - SHAR Script Helper", Main.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenTakesSeveralFilesAndSwitchesToOneAlreadyOpen()
        Dim Main = Ui.Main()
        Dim Folder = Ui.TempFolder()
        IO.File.WriteAllText(IO.Path.Combine(Folder, "a.mellania"), "AddMission(""m1"");")
        IO.File.WriteAllText(IO.Path.Combine(Folder, "b.con"), "SetMass(1);")
        Ui.Run(Sub() Main.TSBOpen.PerformClick(), Ui.ChooseFile(IO.Path.Combine(Folder, "a.mellania")))
        Ui.Run(Sub() Main.OpenToolStripMenuItem.PerformClick(), Ui.ChooseFile("""a.mellania"" ""b.con"""))
        Ui.Run(Sub()
                   Assert.Equal({"new 1", "a.mellania", "b.con"}, Tabs(Main))
                   Assert.Equal("AddMission(""m1"");", Main.TCEditor.TabPages(1).Controls(0).Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub DroppedFilesOpen()
        Dim Main = Ui.Main()
        Dim File = IO.Path.Combine(Ui.TempFolder(), "dropped.mellania")
        IO.File.WriteAllText(File, "")
        Ui.Run(Sub()
                   Dim Data As New DataObject("FileNameW", New String() {File})
                   Ui.Raise(Main, "OnDragDrop", New DragEventArgs(Data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
                   Assert.Equal("dropped.mellania", Main.TCEditor.SelectedTab.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub ToolbarSaveAsAsksForANameAndSaveAllSavesMarkedTabs()
        Dim Main = Ui.Main()
        Dim Folder = Ui.TempFolder()
        Dim First = IO.Path.Combine(Folder, "first.mellania")
        Ui.Run(Sub()
                   Main.CurrentEditor.SelectedText = "AddMission(""m1"");"
                   Main.TSBSaveAs.PerformClick()
               End Sub, Ui.ChooseFile(First))
        Ui.Run(Sub()
                   Assert.Equal("AddMission(""m1"");", IO.File.ReadAllText(First))
                   Assert.Equal("first.mellania", Main.TCEditor.SelectedTab.Text)
                   Main.CurrentEditor.SelectedText = "AddMission(""m2"");"
                   Assert.Equal("*first.mellania", Main.TCEditor.SelectedTab.Text)
                   Assert.StartsWith("*", Main.Text)
                   ' A titled tab is saved in place: no dialog opens.
                   Main.TSBSaveAll.PerformClick()
                   Assert.Equal("AddMission(""m1"");AddMission(""m2"");", IO.File.ReadAllText(First))
                   Assert.Equal("first.mellania", Main.TCEditor.SelectedTab.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub TabMenuSaveWritesTheRightClickedTab()
        Dim Main = Ui.Main()
        Dim File = IO.Path.Combine(Ui.TempFolder(), "menu.con")
        Ui.Run(Sub()
                   Main.CurrentEditor.SelectedText = "SetMass(2);"
                   Main.CMS_TCEditor.Tag = Main.TCEditor.SelectedTab
                   Main.SaveToolStripMenuItem1.PerformClick()
               End Sub, Ui.ChooseFile(File))
        Assert.Equal("SetMass(2);", IO.File.ReadAllText(File))
    End Sub

    <Fact>
    Public Sub ClosingUnsavedTextAsksAndTheLastTabLeavesABlankOne()
        Dim Main = Ui.Main()
        Ui.Run(Sub()
                   Main.CurrentEditor.SelectedText = "x"
                   Main.TSBClose.PerformClick()
               End Sub, Ui.Click("Cancel"))
        Assert.Contains("""new 1"" isn't saved. Save file?", Ui.Seen(0))
        Ui.Run(Sub()
                   Assert.Equal({"*new 1"}, Tabs(Main))
                   Main.TSBNew.PerformClick()
                   ' Ctrl+W closes the selected tab.
                   Ui.Raise(Main, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.W))
                   Assert.Equal({"*new 1"}, Tabs(Main))
                   Main.CloseToolStripMenuItem.PerformClick()
               End Sub, Ui.Click("No"))
        Ui.Run(Sub() Assert.Equal({"new 1"}, Tabs(Main)))
    End Sub
End Class
