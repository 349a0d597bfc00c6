''' <summary>
''' Sets up a dialog whose Cancel button ends the program and whose README and About buttons open a
''' help page and an about box. Load sets the help path that the README handler reads later.
''' </summary>
Public Class UserSelectionsForm

    Private Sub UserSelectionsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Assigning these lets Escape press Cancel and Enter press OK.
        Me.CancelButton = Me.Cancel
        Me.AcceptButton = Me.OKButton
        ' The path starts from the executable's folder, so the README is found whatever the
        ' working directory is.
        Me.HelpProvider1.HelpNamespace = Application.StartupPath & "\ol2txtREADME.htm"
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
    End Sub

    Private Sub WeeksToAdd_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WeeksToAdd.ValueChanged
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        ' The End that follows stops the whole application at once, not just this form.
        Me.Close()
        End
    End Sub

    '"README" button (help button) on form
    Private Sub ReadmeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadmeButton.Click, ReadmeButton.HelpRequested
        ' This also handles HelpRequested, so F1 on the button opens the same page.
        System.Windows.Forms.Help.ShowHelp(ReadmeButton, HelpProvider1.HelpNamespace)
    End Sub

    '"About" button on form
    Private Sub AboutBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutBox.Click
        ' ShowDialog is modal, so this form waits until the about box closes.
        My.Forms.AboutBox1.ShowDialog()
    End Sub

    Private Sub WeeksToSubtract_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WeeksToSubtract.ValueChanged
    End Sub

    '"Browse for Folder..." - Help
    Private Sub FolderBrowserDialog1_HelpRequest(ByVal sender As Object, ByVal e As System.EventArgs) Handles FolderBrowserDialog1.HelpRequest
    End Sub

End Class
