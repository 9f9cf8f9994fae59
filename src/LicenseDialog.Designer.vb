<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial NotInheritable Class LicenseDialog
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents PromptLabel As Label
    Friend WithEvents ValueTextBox As TextBox
    Friend WithEvents OkButton As Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.PromptLabel = New System.Windows.Forms.Label()
        Me.ValueTextBox = New System.Windows.Forms.TextBox()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'PromptLabel
        '
        Me.PromptLabel.Location = New System.Drawing.Point(12, 12)
        Me.PromptLabel.Size = New System.Drawing.Size(336, 40)
        Me.PromptLabel.Text = ""
        Me.PromptLabel.Name = "PromptLabel"
        '
        'ValueTextBox
        '
        Me.ValueTextBox.Location = New System.Drawing.Point(12, 60)
        Me.ValueTextBox.Size = New System.Drawing.Size(336, 20)
        Me.ValueTextBox.ReadOnly = True
        Me.ValueTextBox.Name = "ValueTextBox"
        '
        'OkButton
        '
        Me.OkButton.Location = New System.Drawing.Point(273, 110)
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Text = "OK"
        Me.OkButton.Name = "OkButton"
        '
        'LicenseDialog
        '
        Me.AcceptButton = Me.OkButton
        Me.ClientSize = New System.Drawing.Size(360, 150)
        Me.Controls.Add(Me.PromptLabel)
        Me.Controls.Add(Me.ValueTextBox)
        Me.Controls.Add(Me.OkButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LicenseDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Licence"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
