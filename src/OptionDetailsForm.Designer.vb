<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial NotInheritable Class OptionDetailsForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ExchangesLabel As Label
    Friend WithEvents OkButton As Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.ExchangesLabel = New System.Windows.Forms.Label()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ExchangesLabel
        '
        Me.ExchangesLabel.Location = New System.Drawing.Point(12, 12)
        Me.ExchangesLabel.Size = New System.Drawing.Size(276, 60)
        Me.ExchangesLabel.Text = MessageText.YahooExchanges
        Me.ExchangesLabel.Name = "ExchangesLabel"
        '
        'OkButton
        '
        Me.OkButton.Location = New System.Drawing.Point(213, 85)
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Text = "OK"
        Me.OkButton.Name = "OkButton"
        '
        'OptionDetailsForm
        '
        Me.AcceptButton = Me.OkButton
        Me.ClientSize = New System.Drawing.Size(300, 120)
        Me.Controls.Add(Me.ExchangesLabel)
        Me.Controls.Add(Me.OkButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OptionDetailsForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = MessageText.ExchangeLabel
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
