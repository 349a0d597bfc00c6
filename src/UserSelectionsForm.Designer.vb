<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class UserSelectionsForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.WeeksToSubtract = New System.Windows.Forms.NumericUpDown()
        Me.WeeksToAdd = New System.Windows.Forms.NumericUpDown()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ReadmeButton = New System.Windows.Forms.Button()
        Me.AboutBox = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SeparatorString = New System.Windows.Forms.TextBox()
        CType(Me.WeeksToSubtract, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WeeksToAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.Description = "Browse for Folder..."
        '
        'WeeksToSubtract
        '
        Me.WeeksToSubtract.AccessibleDescription = "Save Prior Weeks of Mail"
        Me.WeeksToSubtract.AccessibleName = "Save Prior Weeks of Mail"
        Me.WeeksToSubtract.Location = New System.Drawing.Point(12, 25)
        Me.WeeksToSubtract.Maximum = New Decimal(New Integer() {52, 0, 0, 0})
        Me.WeeksToSubtract.Name = "WeeksToSubtract"
        Me.WeeksToSubtract.Size = New System.Drawing.Size(120, 20)
        Me.WeeksToSubtract.TabIndex = 2
        Me.WeeksToSubtract.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'WeeksToAdd
        '
        Me.WeeksToAdd.AccessibleDescription = "Save Future Weeks of Appointments"
        Me.WeeksToAdd.AccessibleName = "Save Future Weeks of Appointments"
        Me.WeeksToAdd.Location = New System.Drawing.Point(12, 80)
        Me.WeeksToAdd.Maximum = New Decimal(New Integer() {52, 0, 0, 0})
        Me.WeeksToAdd.Name = "WeeksToAdd"
        Me.WeeksToAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.WeeksToAdd.Size = New System.Drawing.Size(120, 20)
        Me.WeeksToAdd.TabIndex = 4
        Me.WeeksToAdd.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'OKButton
        '
        Me.OKButton.AccessibleDescription = "OK"
        Me.OKButton.AccessibleName = "OK"
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKButton.Location = New System.Drawing.Point(130, 202)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 8
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'Cancel
        '
        Me.Cancel.AccessibleDescription = "Cancel"
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(211, 202)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Cancel.TabIndex = 9
        Me.Cancel.Text = "Cancel"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'ReadmeButton
        '
        Me.ReadmeButton.AccessibleDescription = "README"
        Me.ReadmeButton.AccessibleName = "README"
        Me.HelpProvider1.SetHelpKeyword(Me.ReadmeButton, "README")
        Me.HelpProvider1.SetHelpNavigator(Me.ReadmeButton, System.Windows.Forms.HelpNavigator.Find)
        Me.HelpProvider1.SetHelpString(Me.ReadmeButton, "README file for my_ol2bp1")
        Me.ReadmeButton.Location = New System.Drawing.Point(292, 202)
        Me.ReadmeButton.Name = "ReadmeButton"
        Me.HelpProvider1.SetShowHelp(Me.ReadmeButton, True)
        Me.ReadmeButton.Size = New System.Drawing.Size(75, 23)
        Me.ReadmeButton.TabIndex = 10
        Me.ReadmeButton.Text = "README"
        Me.ReadmeButton.UseVisualStyleBackColor = True
        '
        'AboutBox
        '
        Me.AboutBox.AccessibleDescription = "About"
        Me.AboutBox.AccessibleName = "About"
        Me.AboutBox.Location = New System.Drawing.Point(373, 202)
        Me.AboutBox.Name = "AboutBox"
        Me.AboutBox.Size = New System.Drawing.Size(75, 23)
        Me.AboutBox.TabIndex = 11
        Me.AboutBox.Text = "About"
        Me.AboutBox.UseVisualStyleBackColor = True
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(127, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Save Prior Weeks of Mail"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(181, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Save Future Weeks of Appointments"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Enabled = False
        Me.Label3.Location = New System.Drawing.Point(9, 122)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Separator"
        '
        'SeparatorString
        '
        Me.SeparatorString.AcceptsReturn = True
        Me.SeparatorString.Location = New System.Drawing.Point(12, 138)
        Me.SeparatorString.MaxLength = 10
        Me.SeparatorString.Name = "SeparatorString"
        Me.SeparatorString.Size = New System.Drawing.Size(100, 20)
        Me.SeparatorString.TabIndex = 7
        Me.SeparatorString.WordWrap = False
        '
        'UserSelectionsForm
        '
        Me.AccessibleDescription = "User Selections"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(469, 248)
        Me.Controls.Add(Me.SeparatorString)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.AboutBox)
        Me.Controls.Add(Me.ReadmeButton)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.WeeksToAdd)
        Me.Controls.Add(Me.WeeksToSubtract)
        Me.Name = "UserSelectionsForm"
        Me.Text = "UserSelectionsForm"
        CType(Me.WeeksToSubtract, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WeeksToAdd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents WeeksToSubtract As System.Windows.Forms.NumericUpDown
    Friend WithEvents WeeksToAdd As System.Windows.Forms.NumericUpDown
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents ReadmeButton As System.Windows.Forms.Button
    Friend WithEvents AboutBox As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SeparatorString As System.Windows.Forms.TextBox
End Class
