''' <summary>
''' Keeps snapshots of a rich text box's text and caret position on an undo stack and a redo stack.
''' Each Save call restarts a 500 ms one-shot timer, so a snapshot is pushed only once the timer
''' elapses with no newer Save. Undo and Redo set flags that make Save ignore the text changes they
''' cause. They also lock the box while they swap text, and keep the scroll position as it was.
''' </summary>
Public Class UndoManager
    Protected rtb As MELLANIARichTextBox
    Protected UndoStack As New Stack(Of KeyValuePair(Of String, Integer))
    Protected RedoStack As New Stack(Of KeyValuePair(Of String, Integer))
    Protected UndoCount As Integer = 0
    Private WithEvents ChangeTmr As New Timers.Timer(500) With {.AutoReset = False}
    Protected Undoing As Boolean = False
    Protected Redoing As Boolean = False

    Public Sub New(ByRef rtb As MELLANIARichTextBox)
        Me.rtb = rtb
        UndoStack.Push(New KeyValuePair(Of String, Integer)(rtb.Text, rtb.SelectionStart))
    End Sub

    Public Function Undo() As Boolean
        If UndoStack.Count = 0 Then Return False
        Try
            Undoing = True

            Dim TmpPos = rtb.ScrollPosition
            rtb.Locked = True

            Dim TmpKVP = UndoStack.Pop
            ' Snapshots equal to the current text are skipped so undo visibly changes something;
            ' if every one matches, the last is put back and False is returned.
            Do While rtb.Text = TmpKVP.Key
                If UndoStack.Count = 0 Then
                    UndoStack.Push(TmpKVP)
                    Return False
                Else
                    TmpKVP = UndoStack.Pop
                End If
            Loop
            RedoStack.Push(New KeyValuePair(Of String, Integer)(rtb.Text, rtb.SelectionStart))
            rtb.Text = TmpKVP.Key
            rtb.SelectionStart = TmpKVP.Value
            rtb.SelectionLength = 0
            rtb.ScrollPosition = TmpPos
            ' The oldest snapshot stays on the stack as the base state, and False tells the caller
            ' nothing further can be undone.
            If UndoStack.Count = 0 Then
                UndoStack.Push(TmpKVP)
                Return False
            End If
        Finally
            Undoing = False
            rtb.Locked = False
        End Try
        Return True
    End Function

    Public Sub Redo()
        If RedoStack.Count = 0 Then Exit Sub
        Try
            Redoing = True

            Dim TmpPos = rtb.ScrollPosition
            rtb.Locked = True

            Dim TmpKVP = RedoStack.Pop
            ' The state left behind goes back on the undo stack, so a later undo returns to it.
            UndoStack.Push(New KeyValuePair(Of String, Integer)(rtb.Text, rtb.SelectionStart))
            rtb.Text = TmpKVP.Key
            rtb.SelectionStart = TmpKVP.Value
            rtb.SelectionLength = 0
            rtb.ScrollPosition = TmpPos

            ' The restored state is pushed too; a following Undo skips it because it equals the
            ' text, then returns to the state saved before.
            UndoStack.Push(TmpKVP)
        Finally
            Redoing = False
            rtb.Locked = False
        End Try
    End Sub

    Public Sub Save()
        If Not (Undoing OrElse Redoing) Then
            ' Peek always has an entry, because the constructor pushes one and Undo always leaves
            ' one behind. A real edit discards the redo history.
            If Not UndoStack.Peek.Key = rtb.Text Then
                RedoStack.Clear()
            End If
            If ChangeTmr.Enabled Then ChangeTmr.Stop()
            ChangeTmr.Start()
        End If
    End Sub
    Private Sub ChangeTmr_Elapsed(sender As Object, e As Timers.ElapsedEventArgs) Handles ChangeTmr.Elapsed
        ' The timer fires on a pool thread, so the push is run through Invoke on the control's own
        ' thread.
        rtb.Invoke(CType(Sub()
                             UndoStack.Push(New KeyValuePair(Of String, Integer)(rtb.Text, rtb.SelectionStart))
                         End Sub, MethodInvoker))
    End Sub
End Class
