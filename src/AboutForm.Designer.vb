<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial NotInheritable Class AboutForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ProductLabel As Label
    Friend WithEvents CopyrightLabel As Label
    Friend WithEvents OkButton As Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.ProductLabel = New System.Windows.Forms.Label()
        Me.CopyrightLabel = New System.Windows.Forms.Label()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ProductLabel
        '
        Me.ProductLabel.Location = New System.Drawing.Point(12, 12)
        Me.ProductLabel.Size = New System.Drawing.Size(276, 20)
        Me.ProductLabel.Text = Application.ProductName & " " & Application.ProductVersion
        Me.ProductLabel.Name = "ProductLabel"
        '
        'CopyrightLabel
        '
        Me.CopyrightLabel.Location = New System.Drawing.Point(12, 40)
        Me.CopyrightLabel.Size = New System.Drawing.Size(276, 20)
        Me.CopyrightLabel.Text = MessageText.CopyrightText
        Me.CopyrightLabel.Name = "CopyrightLabel"
        '
        'OkButton
        '
        Me.OkButton.Location = New System.Drawing.Point(213, 85)
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Text = "OK"
        Me.OkButton.Name = "OkButton"
        '
        'AboutForm
        '
        Me.AcceptButton = Me.OkButton
        Me.ClientSize = New System.Drawing.Size(300, 120)
        Me.Controls.Add(Me.ProductLabel)
        Me.Controls.Add(Me.CopyrightLabel)
        Me.Controls.Add(Me.OkButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = MessageText.HelpTopicItemText
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
