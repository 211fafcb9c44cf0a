''' <summary>
''' Moves the caret of FrmMain.CurrentEditor to the start of a chosen line or to a character offset.
''' UpdateCurrent sets the labels and spin-box range for the selected mode, and runs on activation
''' and whenever the mode changes. The mode is also stored in FrmMain.GoToLine.
''' </summary>
Public Class FrmGoTo
    ''' <summary>
    ''' Refresh the position and limits on each activation, since the editor may have changed
    ''' meanwhile.
    ''' </summary>
    Private Sub FrmGoTo_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        UpdateCurrent()
    End Sub

    Private Sub RBLine_CheckedChanged(sender As Object, e As EventArgs) Handles RBLine.CheckedChanged
        FrmMain.GoToLine = RBLine.Checked
        UpdateCurrent()
        NUDValue.Focus()
    End Sub

    Private Sub BtnGo_Click(sender As Object, e As EventArgs) Handles BtnGo.Click
        Dim Editor = FrmMain.CurrentEditor
        If RBLine.Checked Then
            Dim I As Integer = 0
            ' Skips one line feed per line before the target, so for "a\nb\nc" and value 3 the
            ' caret lands at offset 4, just before "c". Running out of line feeds puts the caret
            ' at the end of the text.
            For li As Integer = 1 To NUDValue.Value - 1
                I = Editor.Text.IndexOf(vbLf, I)
                If I = -1 Then
                    I = Editor.TextLength
                    Exit For
                End If
                I += 1
            Next
            Editor.SelectionStart = I
            Editor.SelectionLength = 0
        Else
            Editor.SelectionStart = NUDValue.Value
            Editor.SelectionLength = 0
        End If
        Close()
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Close()
    End Sub

    Private Sub UpdateCurrent()
        Dim E = FrmMain.CurrentEditor
        If RBLine.Checked Then
            LblHereValue.Text = E.Text.Substring(0, E.SelectionStart).Split(vbLf).Length
            LblMaxValue.Text = E.Text.Split(vbLf).Length
            NUDValue.Minimum = 1
            NUDValue.Maximum = E.Text.Split(vbLf).Length
        Else
            LblHereValue.Text = E.SelectionStart
            LblMaxValue.Text = E.TextLength
            NUDValue.Minimum = 0
            NUDValue.Maximum = E.TextLength
        End If
    End Sub
End Class
