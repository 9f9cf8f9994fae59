<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DisclaimerForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlBackground = New System.Windows.Forms.Panel()
        Me.pnlWeb = New System.Windows.Forms.Panel()
        Me.webTos = New System.Windows.Forms.WebBrowser()
        Me.lblLastRevision = New System.Windows.Forms.Label()
        Me.lblServerNameDisclaimer = New System.Windows.Forms.Label()
        Me.cbAgreeDisclaimer = New System.Windows.Forms.CheckBox()
        Me.lblReadCarefully = New System.Windows.Forms.Label()
        Me.lblDisclaimer_title = New System.Windows.Forms.Label()
        Me.picDisclaimer_01 = New System.Windows.Forms.PictureBox()
        Me.btnDisclaimerOK = New System.Windows.Forms.Button()
        Me.btnDisclaimerCancel = New System.Windows.Forms.Button()
        Me.pbarLoadTos = New System.Windows.Forms.ProgressBar()
        Me.pnlBackground.SuspendLayout()
        Me.pnlWeb.SuspendLayout()
        CType(Me.picDisclaimer_01, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBackground
        '
        Me.pnlBackground.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBackground.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBackground.Controls.Add(Me.pnlWeb)
        Me.pnlBackground.Controls.Add(Me.lblLastRevision)
        Me.pnlBackground.Controls.Add(Me.lblServerNameDisclaimer)
        Me.pnlBackground.Controls.Add(Me.cbAgreeDisclaimer)
        Me.pnlBackground.Controls.Add(Me.lblReadCarefully)
        Me.pnlBackground.Controls.Add(Me.lblDisclaimer_title)
        Me.pnlBackground.Controls.Add(Me.picDisclaimer_01)
        Me.pnlBackground.Location = New System.Drawing.Point(0, 0)
        Me.pnlBackground.Name = "pnlBackground"
        Me.pnlBackground.Size = New System.Drawing.Size(514, 412)
        Me.pnlBackground.TabIndex = 0
        '
        'pnlWeb
        '
        Me.pnlWeb.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlWeb.BackColor = System.Drawing.SystemColors.Control
        Me.pnlWeb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlWeb.Controls.Add(Me.webTos)
        Me.pnlWeb.Location = New System.Drawing.Point(12, 77)
        Me.pnlWeb.Name = "pnlWeb"
        Me.pnlWeb.Size = New System.Drawing.Size(490, 297)
        Me.pnlWeb.TabIndex = 8
        '
        'webTos
        '
        Me.webTos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webTos.Location = New System.Drawing.Point(0, 0)
        Me.webTos.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webTos.Name = "webTos"
        Me.webTos.Size = New System.Drawing.Size(488, 295)
        Me.webTos.TabIndex = 7
        '
        'lblLastRevision
        '
        Me.lblLastRevision.AutoSize = True
        Me.lblLastRevision.Location = New System.Drawing.Point(165, 31)
        Me.lblLastRevision.Name = "lblLastRevision"
        Me.lblLastRevision.Size = New System.Drawing.Size(103, 13)
        Me.lblLastRevision.TabIndex = 6
        Me.lblLastRevision.Text = "lblLastRevisionDate"
        Me.lblLastRevision.Visible = False
        '
        'lblServerNameDisclaimer
        '
        Me.lblServerNameDisclaimer.AutoSize = True
        Me.lblServerNameDisclaimer.Location = New System.Drawing.Point(50, 12)
        Me.lblServerNameDisclaimer.Name = "lblServerNameDisclaimer"
        Me.lblServerNameDisclaimer.Size = New System.Drawing.Size(71, 13)
        Me.lblServerNameDisclaimer.TabIndex = 5
        Me.lblServerNameDisclaimer.Text = "Terms of Use"
        '
        'cbAgreeDisclaimer
        '
        Me.cbAgreeDisclaimer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbAgreeDisclaimer.AutoSize = True
        Me.cbAgreeDisclaimer.Location = New System.Drawing.Point(12, 380)
        Me.cbAgreeDisclaimer.Name = "cbAgreeDisclaimer"
        Me.cbAgreeDisclaimer.Size = New System.Drawing.Size(247, 17)
        Me.cbAgreeDisclaimer.TabIndex = 0
        Me.cbAgreeDisclaimer.Text = "I have read and agree to the latest Terms of Use."
        Me.cbAgreeDisclaimer.UseVisualStyleBackColor = True
        '
        'lblReadCarefully
        '
        Me.lblReadCarefully.AutoSize = True
        Me.lblReadCarefully.Location = New System.Drawing.Point(9, 57)
        Me.lblReadCarefully.Name = "lblReadCarefully"
        Me.lblReadCarefully.Size = New System.Drawing.Size(209, 13)
        Me.lblReadCarefully.TabIndex = 3
        Me.lblReadCarefully.Text = "Please read these terms of use carefully."
        '
        'lblDisclaimer_title
        '
        Me.lblDisclaimer_title.AutoSize = True
        Me.lblDisclaimer_title.Location = New System.Drawing.Point(50, 31)
        Me.lblDisclaimer_title.Name = "lblDisclaimer_title"
        Me.lblDisclaimer_title.Size = New System.Drawing.Size(87, 13)
        Me.lblDisclaimer_title.TabIndex = 2
        Me.lblDisclaimer_title.Text = "TWEX Terms of Use"
        '
        'picDisclaimer_01
        '
        Me.picDisclaimer_01.Image = ImageResources.GetBitmap17()
        Me.picDisclaimer_01.Location = New System.Drawing.Point(12, 12)
        Me.picDisclaimer_01.Name = "picDisclaimer_01"
        Me.picDisclaimer_01.Size = New System.Drawing.Size(32, 32)
        Me.picDisclaimer_01.TabIndex = 0
        Me.picDisclaimer_01.TabStop = False
        '
        'btnDisclaimerOK
        '
        Me.btnDisclaimerOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDisclaimerOK.Location = New System.Drawing.Point(346, 427)
        Me.btnDisclaimerOK.Name = "btnDisclaimerOK"
        Me.btnDisclaimerOK.Size = New System.Drawing.Size(75, 23)
        Me.btnDisclaimerOK.TabIndex = 1
        Me.btnDisclaimerOK.Text = "&OK"
        Me.btnDisclaimerOK.UseVisualStyleBackColor = True
        '
        'btnDisclaimerCancel
        '
        Me.btnDisclaimerCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDisclaimerCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnDisclaimerCancel.Location = New System.Drawing.Point(427, 427)
        Me.btnDisclaimerCancel.Name = "btnDisclaimerCancel"
        Me.btnDisclaimerCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnDisclaimerCancel.TabIndex = 2
        Me.btnDisclaimerCancel.Text = "&Exit"
        Me.btnDisclaimerCancel.UseVisualStyleBackColor = True
        '
        'pbarLoadTos
        '
        Me.pbarLoadTos.Location = New System.Drawing.Point(81, 216)
        Me.pbarLoadTos.Name = "pbarLoadTos"
        Me.pbarLoadTos.Size = New System.Drawing.Size(340, 16)
        Me.pbarLoadTos.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbarLoadTos.TabIndex = 6
        '
        'DisclaimerForm
        '
        Me.AcceptButton = Me.btnDisclaimerOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.btnDisclaimerCancel
        Me.ClientSize = New System.Drawing.Size(514, 462)
        Me.Controls.Add(Me.pbarLoadTos)
        Me.Controls.Add(Me.btnDisclaimerCancel)
        Me.Controls.Add(Me.btnDisclaimerOK)
        Me.Controls.Add(Me.pnlBackground)
        Me.MinimizeBox = False
        Me.Name = "DisclaimerDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TWEX Terms of Use"
        Me.pnlBackground.ResumeLayout(False)
        Me.pnlBackground.PerformLayout()
        Me.pnlWeb.ResumeLayout(False)
        CType(Me.picDisclaimer_01, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBackground As System.Windows.Forms.Panel
    Friend WithEvents lblReadCarefully As System.Windows.Forms.Label
    Friend WithEvents lblDisclaimer_title As System.Windows.Forms.Label
    Friend WithEvents picDisclaimer_01 As System.Windows.Forms.PictureBox
    Friend WithEvents cbAgreeDisclaimer As System.Windows.Forms.CheckBox
    Friend WithEvents btnDisclaimerOK As System.Windows.Forms.Button
    Friend WithEvents btnDisclaimerCancel As System.Windows.Forms.Button
    Friend WithEvents lblServerNameDisclaimer As System.Windows.Forms.Label
    Friend WithEvents lblLastRevision As System.Windows.Forms.Label
    Friend WithEvents webTos As System.Windows.Forms.WebBrowser
    Friend WithEvents pbarLoadTos As System.Windows.Forms.ProgressBar
    Friend WithEvents pnlWeb As System.Windows.Forms.Panel
End Class
