<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductCheckForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProductCheckForm))
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.lblLeft = New System.Windows.Forms.Label()
        Me.lnk1234 = New System.Windows.Forms.LinkLabel()
        Me.pnlLink1234 = New System.Windows.Forms.Panel()
        Me.pnlRight = New System.Windows.Forms.Panel()
        Me.lnkMore = New System.Windows.Forms.LinkLabel()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdContinue = New System.Windows.Forms.Button()
        Me.grpActivate = New System.Windows.Forms.GroupBox()
        Me.lnkBuy = New System.Windows.Forms.LinkLabel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtProductkey = New System.Windows.Forms.TextBox()
        Me.lblActivateInfo = New System.Windows.Forms.Label()
        Me.radActivate = New System.Windows.Forms.RadioButton()
        Me.grpTrial = New System.Windows.Forms.GroupBox()
        Me.lblTrialInfo = New System.Windows.Forms.Label()
        Me.radTrial = New System.Windows.Forms.RadioButton()
        Me.tmrEnabled = New System.Windows.Forms.Timer(Me.components)
        Me.pnlLeft.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        Me.grpActivate.SuspendLayout()
        Me.grpTrial.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlLeft
        '
        Me.pnlLeft.BackColor = System.Drawing.Color.Transparent
        Me.pnlLeft.Controls.Add(Me.lblLeft)
        Me.pnlLeft.Controls.Add(Me.lnk1234)
        Me.pnlLeft.Controls.Add(Me.pnlLink1234)
        Me.pnlLeft.Location = New System.Drawing.Point(0, 12)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(137, 355)
        Me.pnlLeft.TabIndex = 8
        '
        'lblLeft
        '
        Me.lblLeft.ForeColor = System.Drawing.Color.Black
        Me.lblLeft.Location = New System.Drawing.Point(3, 115)
        Me.lblLeft.Name = "lblLeft"
        Me.lblLeft.Size = New System.Drawing.Size(131, 229)
        Me.lblLeft.TabIndex = 8
        Me.lblLeft.Text = resources.GetString("lblLeft.Text")
        Me.lblLeft.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnk1234
        '
        Me.lnk1234.ActiveLinkColor = System.Drawing.Color.White
        Me.lnk1234.LinkColor = System.Drawing.Color.White
        Me.lnk1234.Location = New System.Drawing.Point(3, 81)
        Me.lnk1234.Name = "lnk1234"
        Me.lnk1234.Size = New System.Drawing.Size(131, 22)
        Me.lnk1234.TabIndex = 0
        Me.lnk1234.TabStop = True
        Me.lnk1234.Text = "www.vendorsite.example"
        Me.lnk1234.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lnk1234.VisitedLinkColor = System.Drawing.Color.White
        '
        'pnlLink1234
        '
        Me.pnlLink1234.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlLink1234.Location = New System.Drawing.Point(3, 3)
        Me.pnlLink1234.Name = "pnlLink1234"
        Me.pnlLink1234.Size = New System.Drawing.Size(131, 75)
        Me.pnlLink1234.TabIndex = 6
        '
        'pnlRight
        '
        Me.pnlRight.BackColor = System.Drawing.Color.Transparent
        Me.pnlRight.Controls.Add(Me.lnkMore)
        Me.pnlRight.Controls.Add(Me.cmdExit)
        Me.pnlRight.Controls.Add(Me.cmdContinue)
        Me.pnlRight.Controls.Add(Me.grpActivate)
        Me.pnlRight.Controls.Add(Me.radActivate)
        Me.pnlRight.Controls.Add(Me.grpTrial)
        Me.pnlRight.Controls.Add(Me.radTrial)
        Me.pnlRight.Location = New System.Drawing.Point(149, 12)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(470, 355)
        Me.pnlRight.TabIndex = 9
        '
        'lnkMore
        '
        Me.lnkMore.ActiveLinkColor = System.Drawing.Color.Red
        Me.lnkMore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkMore.AutoSize = True
        Me.lnkMore.LinkColor = System.Drawing.Color.Blue
        Me.lnkMore.Location = New System.Drawing.Point(22, 326)
        Me.lnkMore.Name = "lnkMore"
        Me.lnkMore.Size = New System.Drawing.Size(98, 13)
        Me.lnkMore.TabIndex = 4
        Me.lnkMore.TabStop = True
        Me.lnkMore.Text = "See More Products"
        Me.lnkMore.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lnkMore.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(371, 319)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(75, 25)
        Me.cmdExit.TabIndex = 6
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdContinue
        '
        Me.cmdContinue.Location = New System.Drawing.Point(290, 319)
        Me.cmdContinue.Name = "cmdContinue"
        Me.cmdContinue.Size = New System.Drawing.Size(75, 25)
        Me.cmdContinue.TabIndex = 5
        Me.cmdContinue.Text = "Continue"
        Me.cmdContinue.UseVisualStyleBackColor = True
        '
        'grpActivate
        '
        Me.grpActivate.Controls.Add(Me.lnkBuy)
        Me.grpActivate.Controls.Add(Me.Label8)
        Me.grpActivate.Controls.Add(Me.txtProductkey)
        Me.grpActivate.Controls.Add(Me.lblActivateInfo)
        Me.grpActivate.ForeColor = System.Drawing.Color.Black
        Me.grpActivate.Location = New System.Drawing.Point(25, 150)
        Me.grpActivate.Name = "grpActivate"
        Me.grpActivate.Size = New System.Drawing.Size(421, 154)
        Me.grpActivate.TabIndex = 3
        Me.grpActivate.TabStop = False
        Me.grpActivate.Text = "Information"
        '
        'lnkBuy
        '
        Me.lnkBuy.ActiveLinkColor = System.Drawing.Color.Red
        Me.lnkBuy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkBuy.LinkColor = System.Drawing.Color.Blue
        Me.lnkBuy.Location = New System.Drawing.Point(6, 71)
        Me.lnkBuy.Name = "lnkBuy"
        Me.lnkBuy.Size = New System.Drawing.Size(409, 19)
        Me.lnkBuy.TabIndex = 1
        Me.lnkBuy.TabStop = True
        Me.lnkBuy.Text = "Buy 'ProductName' Now"
        Me.lnkBuy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lnkBuy.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label8.ForeColor = System.Drawing.Color.Gray
        Me.Label8.Location = New System.Drawing.Point(93, 123)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(235, 19)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Format: XXXXX-XXXXX-XXXXX-XXXXX"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtProductkey
        '
        Me.txtProductkey.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtProductkey.BackColor = System.Drawing.SystemColors.Window
        Me.txtProductkey.Location = New System.Drawing.Point(93, 100)
        Me.txtProductkey.Name = "txtProductkey"
        Me.txtProductkey.Size = New System.Drawing.Size(235, 20)
        Me.txtProductkey.TabIndex = 0
        '
        'lblActivateInfo
        '
        Me.lblActivateInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblActivateInfo.Location = New System.Drawing.Point(6, 20)
        Me.lblActivateInfo.Name = "lblActivateInfo"
        Me.lblActivateInfo.Size = New System.Drawing.Size(409, 44)
        Me.lblActivateInfo.TabIndex = 0
        Me.lblActivateInfo.Text = resources.GetString("lblActivateInfo.Text")
        Me.lblActivateInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'radActivate
        '
        Me.radActivate.AutoSize = True
        Me.radActivate.ForeColor = System.Drawing.Color.Black
        Me.radActivate.Location = New System.Drawing.Point(25, 127)
        Me.radActivate.Name = "radActivate"
        Me.radActivate.Size = New System.Drawing.Size(200, 17)
        Me.radActivate.TabIndex = 2
        Me.radActivate.Text = "Activate your copy of 'ProductName'."
        Me.radActivate.UseVisualStyleBackColor = True
        '
        'grpTrial
        '
        Me.grpTrial.Controls.Add(Me.lblTrialInfo)
        Me.grpTrial.ForeColor = System.Drawing.Color.Black
        Me.grpTrial.Location = New System.Drawing.Point(25, 48)
        Me.grpTrial.Name = "grpTrial"
        Me.grpTrial.Size = New System.Drawing.Size(421, 55)
        Me.grpTrial.TabIndex = 1
        Me.grpTrial.TabStop = False
        Me.grpTrial.Text = "Information"
        '
        'lblTrialInfo
        '
        Me.lblTrialInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTrialInfo.Location = New System.Drawing.Point(6, 20)
        Me.lblTrialInfo.Name = "lblTrialInfo"
        Me.lblTrialInfo.Size = New System.Drawing.Size(409, 19)
        Me.lblTrialInfo.TabIndex = 0
        Me.lblTrialInfo.Text = "You have 'DaysLeft' day(s) left to use 'ProductName' on a trial basis."
        Me.lblTrialInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'radTrial
        '
        Me.radTrial.AutoSize = True
        Me.radTrial.Checked = True
        Me.radTrial.ForeColor = System.Drawing.Color.Black
        Me.radTrial.Location = New System.Drawing.Point(25, 25)
        Me.radTrial.Name = "radTrial"
        Me.radTrial.Size = New System.Drawing.Size(224, 17)
        Me.radTrial.TabIndex = 0
        Me.radTrial.TabStop = True
        Me.radTrial.Text = "Use 'ProductName' on a 30 day trial basis."
        Me.radTrial.UseVisualStyleBackColor = True
        '
        'tmrEnabled
        '
        Me.tmrEnabled.Enabled = True
        Me.tmrEnabled.Interval = 10
        '
        'ProductCheckForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(619, 379)
        Me.Controls.Add(Me.pnlRight)
        Me.Controls.Add(Me.pnlLeft)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(625, 405)
        Me.Name = "ProductCheckForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "'ProductName' Activation"
        Me.TopMost = True
        Me.pnlLeft.ResumeLayout(False)
        Me.pnlRight.ResumeLayout(False)
        Me.pnlRight.PerformLayout()
        Me.grpActivate.ResumeLayout(False)
        Me.grpActivate.PerformLayout()
        Me.grpTrial.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents lnk1234 As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlLink1234 As System.Windows.Forms.Panel
    Friend WithEvents lblLeft As System.Windows.Forms.Label
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents radTrial As System.Windows.Forms.RadioButton
    Friend WithEvents grpTrial As System.Windows.Forms.GroupBox
    Friend WithEvents lblTrialInfo As System.Windows.Forms.Label
    Friend WithEvents grpActivate As System.Windows.Forms.GroupBox
    Friend WithEvents lblActivateInfo As System.Windows.Forms.Label
    Friend WithEvents radActivate As System.Windows.Forms.RadioButton
    Friend WithEvents lnkBuy As System.Windows.Forms.LinkLabel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtProductkey As System.Windows.Forms.TextBox
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdContinue As System.Windows.Forms.Button
    Friend WithEvents tmrEnabled As System.Windows.Forms.Timer
    Friend WithEvents lnkMore As System.Windows.Forms.LinkLabel

End Class
