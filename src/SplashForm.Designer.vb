<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial NotInheritable Class SplashForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ConnectingLabel As Label
    Friend WithEvents CopyrightLabel As Label
    Friend WithEvents VersionLabel As Label

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SplashForm))
        Me.ConnectingLabel = New System.Windows.Forms.Label()
        Me.CopyrightLabel = New System.Windows.Forms.Label()
        Me.VersionLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ConnectingLabel
        '
        resources.ApplyResources(Me.ConnectingLabel, "lblConnecting")
        Me.ConnectingLabel.BackColor = System.Drawing.Color.Transparent
        Me.ConnectingLabel.Name = "lblConnecting"
        Me.ConnectingLabel.UseWaitCursor = True
        '
        'CopyrightLabel
        '
        resources.ApplyResources(Me.CopyrightLabel, "lblCopyright")
        Me.CopyrightLabel.BackColor = System.Drawing.Color.Transparent
        Me.CopyrightLabel.Name = "lblCopyright"
        Me.CopyrightLabel.UseWaitCursor = True
        '
        'VersionLabel
        '
        resources.ApplyResources(Me.VersionLabel, "lblVersionSplash")
        Me.VersionLabel.BackColor = System.Drawing.Color.Transparent
        Me.VersionLabel.Name = "lblVersionSplash"
        Me.VersionLabel.UseWaitCursor = True
        '
        'SplashForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.BackgroundImage = ImageResources.GetBitmap14()
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.VersionLabel)
        Me.Controls.Add(Me.CopyrightLabel)
        Me.Controls.Add(Me.ConnectingLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimizeBox = False
        Me.Name = "X_AppSplashScreen"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.UseWaitCursor = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
