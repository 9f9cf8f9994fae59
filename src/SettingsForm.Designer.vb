<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial NotInheritable Class SettingsForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ShowFullPathCheckBox As CheckBox
    Friend WithEvents OkButton As Button
    Friend WithEvents CloseButton As Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.ShowFullPathCheckBox = New System.Windows.Forms.CheckBox()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ShowFullPathCheckBox
        '
        Me.ShowFullPathCheckBox.Location = New System.Drawing.Point(12, 12)
        Me.ShowFullPathCheckBox.Size = New System.Drawing.Size(276, 20)
        Me.ShowFullPathCheckBox.Text = "Show the full path of folders"
        Me.ShowFullPathCheckBox.Name = "ShowFullPathCheckBox"
        '
        'OkButton
        '
        Me.OkButton.Location = New System.Drawing.Point(132, 55)
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Text = "OK"
        Me.OkButton.Name = "OkButton"
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(213, 55)
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Text = MessageText.CancelText
        Me.CloseButton.Name = "CloseButton"
        '
        'SettingsForm
        '
        Me.AcceptButton = Me.OkButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(300, 90)
        Me.Controls.Add(Me.ShowFullPathCheckBox)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.CloseButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SettingsForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = MessageText.SettingsTabText
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
