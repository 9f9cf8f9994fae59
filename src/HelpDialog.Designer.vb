<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial NotInheritable Class HelpDialog
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents HelpLabel As Label
    Friend WithEvents OkButton As Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.HelpLabel = New System.Windows.Forms.Label()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'HelpLabel
        '
        Me.HelpLabel.Location = New System.Drawing.Point(12, 12)
        Me.HelpLabel.Size = New System.Drawing.Size(276, 60)
        Me.HelpLabel.Text = "Help for each command is in the tooltips of its button."
        Me.HelpLabel.Name = "HelpLabel"
        '
        'OkButton
        '
        Me.OkButton.Location = New System.Drawing.Point(213, 85)
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Text = "OK"
        Me.OkButton.Name = "OkButton"
        '
        'HelpDialog
        '
        Me.AcceptButton = Me.OkButton
        Me.ClientSize = New System.Drawing.Size(300, 120)
        Me.Controls.Add(Me.HelpLabel)
        Me.Controls.Add(Me.OkButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "HelpDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = MessageText.HelpItemText
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
