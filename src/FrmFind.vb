' Relays the find dialog to FrmMain: the wrap and case boxes set flags on FrmMain.S when it
' exists, Up sets FrmMain.FindUp, and Find Next copies the typed text into FrmMain.FindText before
' calling FrmMain.FindNext.
Option Explicit On
Option Strict On
Option Infer Off

Public Class FrmFind

    Private Sub CBWrapAround_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CBWrapAround.CheckedChanged
        ' When S is Nothing the change is dropped and not stored anywhere.
        If FrmMain.S IsNot Nothing Then
            FrmMain.S.FindWrapAround = CBWrapAround.Checked
        End If
    End Sub

    Private Sub CBMatchCase_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CBMatchCase.CheckedChanged
        If FrmMain.S IsNot Nothing Then
            FrmMain.S.FindMatchCase = CBMatchCase.Checked
        End If
    End Sub

    Private Sub RBUp_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RBUp.CheckedChanged
        ' CheckedChanged fires on both checking and unchecking, so FindUp follows RBUp either way.
        FrmMain.FindUp = RBUp.Checked
    End Sub

    Private Sub BtnFindNext_Click(sender As System.Object, e As System.EventArgs) Handles BtnFindNext.Click
        With FrmMain
            ' The text is only handed over here, so it must be set before FindNext runs.
            .FindText = TxtFind.Text
            .FindNext()
        End With
    End Sub

    Private Sub TxtFind_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtFind.TextChanged
        ' Empty text disables the button, so this button never starts a search for an empty
        ' string.
        BtnFindNext.Enabled = (TxtFind.TextLength > 0)
    End Sub

    Private Sub BtnCancel_Click(sender As System.Object, e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub

End Class
