<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial NotInheritable Class NewFolderForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents TypeLabel As Label
    Friend WithEvents TypeComboBox As ComboBox
    Friend WithEvents OptionCheckBox As CheckBox
    Friend WithEvents OkButton As Button
    Friend WithEvents CloseButton As Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.TypeComboBox = New System.Windows.Forms.ComboBox()
        Me.OptionCheckBox = New System.Windows.Forms.CheckBox()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TypeLabel
        '
        Me.TypeLabel.Location = New System.Drawing.Point(12, 15)
        Me.TypeLabel.Size = New System.Drawing.Size(80, 20)
        Me.TypeLabel.Text = MessageText.TypeCaption
        Me.TypeLabel.Name = "TypeLabel"
        '
        'TypeComboBox
        '
        Me.TypeComboBox.Location = New System.Drawing.Point(100, 12)
        Me.TypeComboBox.Size = New System.Drawing.Size(188, 21)
        Me.TypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeComboBox.Name = "TypeComboBox"
        '
        'OptionCheckBox
        '
        Me.OptionCheckBox.Location = New System.Drawing.Point(100, 45)
        Me.OptionCheckBox.Size = New System.Drawing.Size(188, 20)
        Me.OptionCheckBox.Text = "Force update"
        Me.OptionCheckBox.Name = "OptionCheckBox"
        '
        'OkButton
        '
        Me.OkButton.Location = New System.Drawing.Point(132, 85)
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Text = "OK"
        Me.OkButton.Name = "OkButton"
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(213, 85)
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Text = MessageText.CancelText
        Me.CloseButton.Name = "CloseButton"
        '
        'NewFolderForm
        '
        Me.AcceptButton = Me.OkButton
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(300, 120)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.TypeComboBox)
        Me.Controls.Add(Me.OptionCheckBox)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.CloseButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NewFolderForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = MessageText.CommandOneText
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
