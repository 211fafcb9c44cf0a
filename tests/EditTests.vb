''' <summary>
''' Jobs 9 to 15: undo, the clipboard, comments, editing keys and colours, format, find and go to.
''' </summary>
Public Class EditTests
    <Fact>
    Public Sub UndoAndRedoGoBackAndForthBetweenPauses()
        Dim Main = Ui.Main()
        Ui.Run(Sub() Main.CurrentEditor.SelectedText = "A")
        ' Separate pauses after each edit give "A" and "AB" their own undo snapshots.
        Ui.Wait(800)
        Ui.Run(Sub() Main.CurrentEditor.SelectedText = "B")
        Ui.Wait(1300)
        Ui.Run(Sub()
                   ' One snapshot a pause: the blank start, "A" and "AB".
                   Assert.Equal(3, CType(GetType(UndoManager).GetField("UndoStack", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Main.TCEditor.SelectedTab.Tag), ICollection).Count)
                   ' Undo from "AB" gives "A", redo restores "AB", and a second undo returns to
                   ' "A".
                   Main.TSBUndo.PerformClick()
                   Assert.Equal("A", Main.CurrentEditor.Text)
                   Main.TSBRedo.PerformClick()
                   Assert.Equal("AB", Main.CurrentEditor.Text)
                   Main.TSBUndo.PerformClick()
                   Assert.Equal("A", Main.CurrentEditor.Text)
                   ' Ctrl+Z goes through the form's key handler, and from "A" it reaches the blank
                   ' start.
                   Ui.Raise(Main, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.Z))
                   Assert.Equal("", Main.CurrentEditor.Text)
                   Main.RedoToolStripMenuItem.PerformClick()
                   Assert.Equal("A", Main.CurrentEditor.Text)
                   ' A new edit drops what could be redone.
                   Main.CurrentEditor.SelectedText = "C"
                   ' After the new edit "C" there is nothing left to redo, so the text stays "AC".
                   Main.TSBRedo.PerformClick()
                   Assert.Equal("AC", Main.CurrentEditor.Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' Select All enables Cut, Copy and Delete in both menus, and Select All then Cut after a
    ''' colouring pass leaves an empty editor that still draws.
    ''' </summary>
    <Fact>
    Public Sub ClipboardItemsWorkOnTheSelection()
        Dim Main = Ui.Main()
        Ui.Run(Sub()
                   Main.CurrentEditor.SelectedText = "AddMission();"
                   ' Right after typing nothing is selected, so Cut starts out disabled.
                   Assert.False(Main.CutToolStripMenuItem.Enabled)
               End Sub)
        Ui.Wait(900)
        Ui.Run(Sub()
                   Dim Rtb = Main.CurrentEditor
                   Main.SelectAllToolStripMenuItem.PerformClick()
                   Assert.True(Main.CutToolStripMenuItem.Enabled AndAlso Main.CopyToolStripMenuItem1.Enabled AndAlso Main.DeleteToolStripMenuItem1.Enabled)
                   Main.TSBCut.PerformClick()
                   ' The repaint of the emptied box after a colouring pass must not throw.
                   Rtb.Refresh()
                   Assert.Equal("", Rtb.Text)
                   ' Pasting gives back the cut text, which shows that Cut put it on the
                   ' clipboard.
                   Main.PasteToolStripMenuItem1.PerformClick()
                   Assert.Equal("AddMission();", Rtb.Text)
                   Main.SelectAllToolStripMenuItem1.PerformClick()
                   Main.TSBCopy.PerformClick()
                   ' Offsets 3 to 9 of "AddMission();" are "Mission", so cutting them leaves
                   ' "Add();" and replaces the copied whole text on the clipboard.
                   Rtb.Select(3, 7)
                   Main.TSBCut.PerformClick()
                   Assert.Equal("Add();", Rtb.Text)
                   Rtb.Select(0, 0)
                   ' Pasting at offset 0 puts "Mission" in front, giving "MissionAdd();".
                   Main.PasteToolStripMenuItem1.PerformClick()
                   Assert.Equal("MissionAdd();", Rtb.Text)
                   Rtb.Select(0, 1)
                   ' The selection-changed handler runs so the menu state matches the
                   ' one-character selection before Delete removes the "M".
                   Ui.Raise(Rtb, "OnSelectionChanged", EventArgs.Empty)
                   Main.DeleteToolStripMenuItem.PerformClick()
                   Assert.Equal("issionAdd();", Rtb.Text)
               End Sub)
        Assert.Empty(Ui.Seen)
    End Sub

    <Fact>
    Public Sub CommentWrapsTheSelectionAndUncommentTakesItOff()
        Dim Main = Ui.Main()
        Ui.Run(Sub()
                   Dim Rtb = Main.CurrentEditor
                   Rtb.SelectedText = "AddMission(""m1"");"
                   Rtb.SelectAll()
                   Main.TSBComment.PerformClick()
                   ' A non-empty selection is wrapped in a block comment.
                   Assert.Equal("/*AddMission(""m1"");*/", Rtb.Text)
                   Rtb.SelectAll()
                   Main.TSBUncomment.PerformClick()
                   Assert.Equal("AddMission(""m1"");", Rtb.Text)
                   Rtb.Select(0, 0)
                   ' With nothing selected, a line comment goes at the start of the caret's line.
                   Main.TSBComment.PerformClick()
                   Assert.Equal("//AddMission(""m1"");", Rtb.Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' Uncomment: a selection starting with "//"; the caret before "//", between its slashes,
    ''' after it on the line, and inside a block comment; a selection over several lines loses one
    ''' "//" per line, whether or not it starts with "//", up to a line too short to hold one; a
    ''' selected block comment over two lines.
    ''' </summary>
    <Theory>
    <InlineData("//a", 0, 3, "a")>
    <InlineData("//A" & vbLf & "//B" & vbLf & "//C", 0, 11, "A" & vbLf & "B" & vbLf & "C")>
    <InlineData("//a" & vbLf, 1, 3, "a" & vbLf)>
    <InlineData("/*Foo();" & vbLf & "Baz();*/", 0, 17, "Foo();" & vbLf & "Baz();")>
    <InlineData("//a", 0, 0, "a")>
    <InlineData("//a", 1, 0, "a")>
    <InlineData("x //a", 5, 0, "x a")>
    <InlineData("x /*a*/ y", 4, 0, "x a y")>
    <InlineData("//a" & vbLf & "//b" & vbLf & "c", 2, 4, "a" & vbLf & "b" & vbLf & "c")>
    Public Sub UncommentFindsTheCommentAroundTheCaret(Text As String, Start As Integer, Length As Integer, Expected As String)
        Dim Main = Ui.Main()
        Ui.Run(Sub()
                   Dim Rtb = Main.CurrentEditor
                   Rtb.Text = Text
                   ' For example, in "//a" & vbLf & "//b" & vbLf & "c", the selection Start 2,
                   ' Length 4 covers "a", the break and "//", which touches lines one and two, so
                   ' both lose their "//" while "c" is left alone.
                   Rtb.Select(Start, Length)
                   Main.TSBUncomment.PerformClick()
                   Assert.Equal(Expected, Rtb.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub TypedCallIsColouredAfterAPause()
        Dim Main = Ui.Main()
        Ui.Run(Sub() Main.CurrentEditor.SelectedText = "AddMission(""m1""); // go")
        ' The pause lets a colouring pass run over the typed text.
        Ui.Wait(1200)
        Ui.Run(Sub()
                   Dim Rtb = Main.CurrentEditor
                   Assert.Equal("AddMission(""m1""); // go", Rtb.Text)
                   ' Offset 0 is the "A" of AddMission, offset 13 is the "1" inside the string,
                   ' and offset 20 is the space inside the line comment.
                   For Each Expected In {New With {.At = 0, .Colour = Color.Blue}, New With {.At = 13, .Colour = Color.FromArgb(&H80, &H80, &H80)}, New With {.At = 20, .Colour = Color.Green}}
                       Rtb.Select(Expected.At, 1)
                       Assert.Equal(Expected.Colour.ToArgb, Rtb.SelectionColor.ToArgb)
                   Next
               End Sub)
    End Sub

    ''' <summary>
    ''' Presses Enter as the box receives it from the keyboard.
    ''' </summary>
    Private Shared Sub PressEnter(Rtb As RichTextBox)
        ' &H100 is WM_KEYDOWN and &H102 is WM_CHAR, sent in the order a keyboard produces them; 13
        ' is the Enter key and carriage-return code.
        For Each Msg In {&H100, &H102}
            Ui.Raise(Rtb, "WndProc", Message.Create(Rtb.Handle, Msg, New IntPtr(13), IntPtr.Zero))
        Next
    End Sub

    ''' <summary>
    ''' Enter carries the line's tabs, and Tab and Shift+Tab indent exactly the selected lines,
    ''' also after a colouring pass.
    ''' </summary>
    <Fact>
    Public Sub EnterKeepsTheIndentAndTabIndentsSelectedLines()
        Dim Main = Ui.Main()
        Ui.Run(Sub()
                   Dim Rtb = Main.CurrentEditor
                   Rtb.Text = vbTab & vbTab & "A" & vbLf & "B"
                   ' Offset 3 is just after "A", so Enter there opens a line that carries the two
                   ' tabs and "X" lands after them.
                   Rtb.Select(3, 0)
                   PressEnter(Rtb)
                   Rtb.SelectedText = "X"
                   Rtb.Select(Rtb.TextLength, 0)
                   ' Enter after the unindented "B" adds a bare line break with no tabs.
                   PressEnter(Rtb)
                   Assert.Equal(vbTab & vbTab & "A" & vbLf & vbTab & vbTab & "X" & vbLf & "B" & vbLf, Rtb.Text)
                   Rtb.Text = "a" & vbLf & "b"
                   Rtb.SelectAll()
                   ' Tab with both lines selected puts one tab at the start of each line, and
                   ' Shift+Tab takes it back off.
                   Ui.Raise(Rtb, "OnKeyDown", New KeyEventArgs(Keys.Tab))
                   Assert.Equal(vbTab & "a" & vbLf & vbTab & "b", Rtb.Text)
                   Ui.Raise(Rtb, "OnKeyDown", New KeyEventArgs(Keys.Tab Or Keys.Shift))
                   Assert.Equal("a" & vbLf & "b", Rtb.Text)
                   ' A selection up to the end of a text that ends with a line break.
                   Rtb.Text = "a" & vbLf & vbTab & "b" & vbLf
                   Rtb.Select(0, Rtb.TextLength)
                   Ui.Raise(Rtb, "OnKeyDown", New KeyEventArgs(Keys.Tab Or Keys.Shift))
                   ' The selection ends after the final break, yet only the lines "a" and tab-"b"
                   ' are treated, and only "b" had a tab to lose.
                   Assert.Equal("a" & vbLf & "b" & vbLf, Rtb.Text)
                   Rtb.Text = "a" & vbLf & vbTab & "b" & vbLf & "c" & vbLf & vbTab & "d"
                   ' Offsets 0 to 5 cover the lines "a", tab-"b" and "c" but not tab-"d", so after
                   ' the colouring pause only "b" loses its tab.
                   Rtb.Select(0, 6)
               End Sub)
        Ui.Wait(900)
        Ui.Run(Sub()
                   Ui.Raise(Main.CurrentEditor, "OnKeyDown", New KeyEventArgs(Keys.Tab Or Keys.Shift))
                   Assert.Equal("a" & vbLf & "b" & vbLf & "c" & vbLf & vbTab & "d", Main.CurrentEditor.Text)
               End Sub)
    End Sub

    <Theory>
    <InlineData(vbTab & vbTab & "B" & vbLf, 4, 2)>
    <InlineData("a" & vbLf & vbTab & " " & vbTab & "b", 5, 1)>
    <InlineData("", 0, 0)>
    Public Sub CurrentLineIndentCountsLeadingTabs(Text As String, Caret As Integer, Expected As Integer)
        Dim Main = Ui.Main()
        Ui.Run(Sub()
                   Dim Rtb = Main.CurrentEditor
                   Rtb.Text = Text
                   Rtb.Select(Caret, 0)
                   Assert.Equal(Expected, Rtb.GetCurrentLineIndentLevel())
               End Sub)
    End Sub

    <Fact>
    Public Sub WordWrapAppliesToEveryTab()
        Dim Main = Ui.Main()
        Ui.Run(Sub()
                   Main.TSBNew.PerformClick()
                   Main.WordWrapToolStripMenuItem.PerformClick()
                   ' The wrap setting reaches the new tab as well as the first one.
                   Assert.True(Main.TCEditor.TabPages.Cast(Of TabPage).All(Function(x) CType(x.Controls(0), RichTextBox).WordWrap))
                   Main.WordWrapToolStripMenuItem.PerformClick()
                   Assert.False(CType(Main.TCEditor.TabPages(0).Controls(0), RichTextBox).WordWrap)
               End Sub)
    End Sub

    <Fact>
    Public Sub FindDialogSelectsTheNextMatch()
        Dim Main = Ui.Main()
        Ui.Run(Sub()
                   Main.CurrentEditor.Text = "ab AB ab"
                   Main.CurrentEditor.Select(0, 0)
                   Main.FindToolStripMenuItem.PerformClick()
                   ' The default instance from My.Forms is the Find dialog the menu item opened,
                   ' so its controls can be filled directly.
                   Dim Find = Global.SHARScriptHelper.My.MyProject.Forms.FrmFind
                   Find.TxtFind.Text = "AB"
                   Find.CBMatchCase.Checked = True
                   Find.BtnFindNext.PerformClick()
                   Find.Close()
                   ' Match case skips the "ab" at offset 0 and selects the "AB" at offset 3, two
                   ' characters long.
                   Assert.Equal(3, Main.CurrentEditor.SelectionStart)
                   Assert.Equal(2, Main.CurrentEditor.SelectionLength)
                   ' Replace only says that it is not available.
                   Main.ReplaceToolStripMenuItem.PerformClick()
               End Sub, Ui.Click("OK"))
        Assert.Contains("Replace functionality not yet available.", Ui.Seen(0))
    End Sub

    ''' <summary>
    ''' Find Next in "ab AB ab": down and up, with and without case, wrapping around both ways, and
    ''' no match.
    ''' </summary>
    <Theory>
    <InlineData("ab", 3, False, False, True, 3)>
    <InlineData("ab", 3, False, True, True, 6)>
    <InlineData("ab", 3, True, False, True, 0)>
    <InlineData("AB", 3, True, True, True, 3)>
    <InlineData("AB", 5, False, True, True, 3)>
    <InlineData("AB", 5, False, True, False, -1)>
    Public Sub FindNextFollowsDirectionCaseAndWrap(Text As String, Caret As Integer, Up As Boolean, MatchCase As Boolean, WrapAround As Boolean, Expected As Integer)
        ' With the caret at 3, a case-insensitive search down finds the "AB" at 3, a
        ' case-sensitive one finds the "ab" at 6, and searching up finds offset 0; a
        ' case-sensitive "AB" can only match at 3, which the wrap reaches from 5, and without the
        ' wrap the search reports no match.
        Dim Main = Ui.Main()
        Ui.Run(Sub()
                   Main.CurrentEditor.Text = "ab AB ab"
                   Main.CurrentEditor.Select(Caret, 0)
                   FrmMain.S.FindMatchCase = MatchCase
                   FrmMain.S.FindWrapAround = WrapAround
                   ' FindText and FindUp are set on the form directly, so Find Next runs without
                   ' opening the dialog.
                   Main.FindText = Text
                   Main.FindUp = Up
                   Main.FindNextToolStripMenuItem.PerformClick()
                   If Expected >= 0 Then Assert.Equal(Expected, Main.CurrentEditor.SelectionStart)
               End Sub, If(Expected < 0, {Ui.Click("OK")}, {}))
        If Expected < 0 Then Assert.Contains("Cannot find ""AB""", Ui.Seen(0))
    End Sub

    <Fact>
    Public Sub GoToMovesTheCaretToALineOrOffset()
        Dim Main = Ui.Main()
        Ui.Run(Sub()
                   Main.CurrentEditor.Text = "a" & vbLf & "bc" & vbLf & "d"
                   Main.GoToToolStripMenuItem.PerformClick()
                   Dim GoToForm = Global.SHARScriptHelper.My.MyProject.Forms.FrmGoTo
                   GoToForm.RBLine.Checked = True
                   GoToForm.NUDValue.Value = 3
                   GoToForm.BtnGo.PerformClick()
                   ' In "a" & vbLf & "bc" & vbLf & "d" the third line starts at offset 5, after
                   ' "a", a break, "bc" and another break.
                   Assert.Equal(5, Main.CurrentEditor.SelectionStart)
                   Main.GoToToolStripMenuItem.PerformClick()
                   ' Fetched again because My.Forms makes a new default instance once the earlier
                   ' one has been disposed.
                   GoToForm = Global.SHARScriptHelper.My.MyProject.Forms.FrmGoTo
                   GoToForm.RBOffset.Checked = True
                   GoToForm.NUDValue.Value = 2
                   GoToForm.BtnGo.PerformClick()
                   Assert.Equal(2, Main.CurrentEditor.SelectionStart)
               End Sub)
    End Sub
    ''' <summary>
    ''' The line-number gutter numbers a one-line text and widens with the line count.
    ''' </summary>
    <Fact>
    Public Sub LineNumbersPaintAndFitTheLineCount()
        Dim Main = Ui.Main()
        Ui.Run(Sub()
                   ' Single also checks that the tab holds exactly one gutter.
                   Dim Gutter = Main.TCEditor.SelectedTab.Controls.OfType(Of RTBLineNumbers).Single
                   Main.CurrentEditor.Text = "AddMission(""m1"");"
                   Dim Narrow = Gutter.Width
                   ' Painting the one-line text into a 50-pixel-high bitmap must not throw.
                   Using Image As New Bitmap(Gutter.Width, 50), G = Graphics.FromImage(Image)
                       Ui.Raise(Gutter, "OnPaint", New PaintEventArgs(G, New Rectangle(0, 0, Gutter.Width, 50)))
                   End Using
                   ' The numbers 1 to 1000 on their own lines need four digits, which is why the
                   ' gutter has to widen.
                   Main.CurrentEditor.Text = String.Join(vbLf, Enumerable.Range(1, 1000))
                   Assert.True(Gutter.Width > Narrow)
               End Sub)
    End Sub
End Class
