<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial NotInheritable Class OptionsDialog
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents OptionCheckBox As CheckBox
    Friend WithEvents NotificationCheckBox As CheckBox
    Friend WithEvents PathLabel As Label
    Friend WithEvents PathTextBox As TextBox
    Friend WithEvents OkButton As Button
    Friend WithEvents CloseButton As Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.OptionCheckBox = New System.Windows.Forms.CheckBox()
        Me.NotificationCheckBox = New System.Windows.Forms.CheckBox()
        Me.PathLabel = New System.Windows.Forms.Label()
        Me.PathTextBox = New System.Windows.Forms.TextBox()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'OptionCheckBox
        '
        Me.OptionCheckBox.Location = New System.Drawing.Point(12, 12)
        Me.OptionCheckBox.Size = New System.Drawing.Size(336, 20)
        Me.OptionCheckBox.Text = "Update from the last date only"
        Me.OptionCheckBox.Name = "OptionCheckBox"
        '
        'NotificationCheckBox
        '
        Me.NotificationCheckBox.Location = New System.Drawing.Point(12, 38)
        Me.NotificationCheckBox.Size = New System.Drawing.Size(336, 20)
        Me.NotificationCheckBox.Text = "Notifications"
        Me.NotificationCheckBox.Name = "NotificationCheckBox"
        '
        'PathLabel
        '
        Me.PathLabel.Location = New System.Drawing.Point(12, 67)
        Me.PathLabel.Size = New System.Drawing.Size(80, 20)
        Me.PathLabel.Text = MessageText.PathCaption
        Me.PathLabel.Name = "PathLabel"
        '
        'PathTextBox
        '
        Me.PathTextBox.Location = New System.Drawing.Point(100, 64)
        Me.PathTextBox.Size = New System.Drawing.Size(248, 20)
        Me.PathTextBox.Name = "PathTextBox"
        '
        'OkButton
        '
        Me.OkButton.Location = New System.Drawing.Point(192, 110)
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Text = "OK"
        Me.OkButton.Name = "OkButton"
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(273, 110)
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Text = MessageText.CancelText
        Me.CloseButton.Name = "CloseButton"
        '
        'OptionsDialog
        '
        Me.AcceptButton = Me.OkButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(360, 150)
        Me.Controls.Add(Me.OptionCheckBox)
        Me.Controls.Add(Me.NotificationCheckBox)
        Me.Controls.Add(Me.PathLabel)
        Me.Controls.Add(Me.PathTextBox)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.CloseButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OptionsDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = MessageText.OptionsItemText
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
