' Asks the user after any unhandled exception whether to quit, showing the full exception text;
' answering No sets ExitApplication to False so the application keeps running.
Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_UnhandledException(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            If MessageBox.Show("There was an unhandled exception. Do you want to exit?" & Environment.NewLine & Environment.NewLine & e.Exception.ToString(), "Unhandled Exception", MessageBoxButtons.YesNo, MessageBoxIcon.Hand) = DialogResult.No Then
                e.ExitApplication = False
            End If
        End Sub

    End Class

End Namespace
