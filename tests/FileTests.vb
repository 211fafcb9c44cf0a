''' <summary>
''' Jobs 3, 5, 6 and 7: new tabs, opening, saving and closing files.
''' </summary>
Public Class FileTests
    Private Shared Function Tabs(Main As FrmMain) As String()
        ' Returns the tab captions in tab order.
        Return Main.TCEditor.TabPages.Cast(Of TabPage).Select(Function(x) x.Text).ToArray
    End Function

    <Fact>
    Public Sub NewTabsTakeTheNextFreeNumber()
        Dim Main = Ui.Main()
        Ui.Run(Sub()
                   Main.TSBNew.PerformClick()
                   ' The two new tabs become "new 2" and "new 3", and typing "x" marks the
                   ' selected "new 3" with a star.
                   Main.NewToolStripMenuItem.PerformClick()
                   Main.CurrentEditor.SelectedText = "x"
                   ' Removing "new 2" leaves a gap that the next tab does not fill.
                   Main.TCEditor.TabPages.RemoveAt(1)
                   Main.TSBNew.PerformClick()
                   ' "new 1" and "*new 3" give a count of 3, which is taken, so the next is 4.
                   Assert.Equal({"new 1", "*new 3", "new 4"}, Tabs(Main))
                   ' The window title follows the newly selected tab.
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
        ' The second pick names "a.mellania" again together with "b.con"; three tabs in the end
        ' means the file that was already open did not get a second tab.
        Ui.Run(Sub() Main.OpenToolStripMenuItem.PerformClick(), Ui.ChooseFile("""a.mellania"" ""b.con"""))
        Ui.Run(Sub()
                   Assert.Equal({"new 1", "a.mellania", "b.con"}, Tabs(Main))
                   Assert.Equal("AddMission(""m1"");", Main.TCEditor.TabPages(1).Controls(0).Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub DroppedFilesOpen()
        Dim Main = Ui.Main()
        Dim Folder = Ui.TempFolder()
        Dim Files = {IO.Path.Combine(Folder, "a.mellania"), IO.Path.Combine(Folder, "b.con")}
        IO.File.WriteAllText(Files(0), "")
        IO.File.WriteAllText(Files(1), "")
        Ui.Run(Sub()
                   ' The drop carries both paths in the FileDrop format and allows only Copy.
                   Dim Drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, Files), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
                   Ui.Raise(Main, "OnDragEnter", Drop)
                   ' Drag enter has to accept a file drop as Copy, or the drop would not be
                   ' offered.
                   Assert.Equal(DragDropEffects.Copy, Drop.Effect)
                   Ui.Raise(Main, "OnDragDrop", Drop)
                   Assert.Equal({"new 1", "a.mellania", "b.con"}, Tabs(Main))
               End Sub)
    End Sub

    ''' <summary>
    ''' Save As names the tab; Save All saves a titled tab in place and asks a name for an untitled
    ''' one in the background, while the title goes on naming the selected tab.
    ''' </summary>
    <Fact>
    Public Sub ToolbarSaveAsAsksForANameAndSaveAllSavesMarkedTabs()
        Dim Main = Ui.Main()
        Dim Folder = Ui.TempFolder()
        Dim First = IO.Path.Combine(Folder, "first.mellania")
        Dim Second = IO.Path.Combine(Folder, "second.mellania")
        Ui.Run(Sub()
                   Main.CurrentEditor.SelectedText = "AddMission(""m1"");"
                   Main.TSBSaveAs.PerformClick()
               End Sub, Ui.ChooseFile(First))
        Ui.Run(Sub()
                   Assert.Equal("AddMission(""m1"");", IO.File.ReadAllText(First))
                   Assert.Equal("first.mellania", Main.TCEditor.SelectedTab.Text)
                   Main.TSBNew.PerformClick()
                   Main.CurrentEditor.SelectedText = "SetMass(1);"
                   ' Going back to the first tab and typing marks both its caption and the window
                   ' title with a star.
                   Main.TCEditor.SelectedIndex = 0
                   Main.CurrentEditor.SelectedText = "AddMission(""m2"");"
                   Assert.Equal("*first.mellania", Main.TCEditor.SelectedTab.Text)
                   Assert.StartsWith("*", Main.Text)
                   ' Save All writes "first.mellania" in place and asks for a name only for the
                   ' untitled tab.
                   Main.TSBSaveAll.PerformClick()
               End Sub, Ui.ChooseFile(Second))
        Ui.Run(Sub()
                   ' The new text was inserted at the caret, which sat after the first call, so
                   ' the two calls end up joined.
                   Assert.Equal("AddMission(""m1"");AddMission(""m2"");", IO.File.ReadAllText(First))
                   Assert.Equal("SetMass(1);", IO.File.ReadAllText(Second))
                   Assert.Equal({"first.mellania", "second.mellania"}, Tabs(Main))
                   ' The title shows the full path of the selected first tab, although the second
                   ' tab was the last one saved.
                   Assert.Equal(First & " - SHAR Script Helper", Main.Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' The tab menu saves the right-clicked tab and leaves the title to the selected one; a file
    ''' with CR LF breaks is saved as the editor shows it, with no line break added.
    ''' </summary>
    <Fact>
    Public Sub TabMenuSaveWritesTheRightClickedTab()
        Dim Main = Ui.Main()
        Dim File = IO.Path.Combine(Ui.TempFolder(), "menu.con")
        Dim Crlf = IO.Path.Combine(Ui.TempFolder(), "crlf.con")
        Ui.Run(Sub()
                   Main.CurrentEditor.SelectedText = "SetMass(2);"
                   ' The tab menu's Tag holds the first tab, so the menu's Save acts on it even
                   ' after a new tab becomes selected.
                   Main.CMS_TCEditor.Tag = Main.TCEditor.SelectedTab
                   Main.TSBNew.PerformClick()
                   Main.CurrentEditor.SelectedText = "x"
                   Main.SaveToolStripMenuItem1.PerformClick()
               End Sub, Ui.ChooseFile(File))
        ' The file gets the first tab's text, not the "x" of the selected tab.
        Assert.Equal("SetMass(2);", IO.File.ReadAllText(File))
        IO.File.WriteAllText(Crlf, "A();" & vbCrLf & "B();" & vbCrLf)
        Ui.Run(Sub()
                   ' The title still names the selected, unsaved "new 2".
                   Assert.Equal("*new 2 - SHAR Script Helper", Main.Text)
                   Main.TSBOpen.PerformClick()
               End Sub, Ui.ChooseFile(Crlf))
        Ui.Wait(900)
        Ui.Run(Sub()
                   Main.CurrentEditor.Select(0, 0)
                   Main.CurrentEditor.SelectedText = "Z"
                   Main.TSBSave.PerformClick()
               End Sub)
        ' The CR LF breaks come back as LF, the way the editor holds them, and no extra break is
        ' added at the end.
        Assert.Equal("ZA();" & vbLf & "B();" & vbLf, IO.File.ReadAllText(Crlf))
    End Sub

    <Fact>
    Public Sub ClosingUnsavedTextAsksAndTheLastTabLeavesABlankOne()
        Dim Main = Ui.Main()
        Ui.Run(Sub()
                   Main.CurrentEditor.SelectedText = "x"
                   Main.TSBClose.PerformClick()
               End Sub, Ui.Click("Cancel"))
        ' Closing a tab with unsaved text asks first, and cancelling keeps the tab.
        Assert.Contains("""new 1"" isn't saved. Save file?", Ui.Seen(0))
        ' A save that is asked for and then cancelled keeps the tab.
        Ui.Run(Sub() Main.TSBClose.PerformClick(), Ui.Click("Yes"), Ui.Click("Cancel"))
        Ui.Run(Sub()
                   Assert.Equal({"*new 1"}, Tabs(Main))
                   Main.TSBNew.PerformClick()
                   ' Ctrl+W closes the selected tab.
                   Ui.Raise(Main, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.W))
                   ' Ctrl+W closed the blank "new 2", leaving only the unsaved first tab.
                   Assert.Equal({"*new 1"}, Tabs(Main))
                   Main.CloseToolStripMenuItem.PerformClick()
               End Sub, Ui.Click("No"))
        ' Closing the last tab without saving leaves a fresh, unmarked "new 1" in its place.
        Ui.Run(Sub() Assert.Equal({"new 1"}, Tabs(Main)))
    End Sub
End Class
