<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.NotifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.cmsNotifyIcon = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PreferencesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrivateListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SharedListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.RetrieveDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnableDisableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutAutoTextMeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpTopicsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlSingle = New System.Windows.Forms.Panel
        Me.picCloseSingle = New System.Windows.Forms.PictureBox
        Me.lblSingleText = New System.Windows.Forms.Label
        Me.pnlMultiple = New System.Windows.Forms.Panel
        Me.picCloseMultiple = New System.Windows.Forms.PictureBox
        Me.lsbMultiple = New System.Windows.Forms.ListBox
        Me.lblMultipleText = New System.Windows.Forms.Label
        Me.cmsNotifyIcon.SuspendLayout()
        Me.pnlSingle.SuspendLayout()
        CType(Me.picCloseSingle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMultiple.SuspendLayout()
        CType(Me.picCloseMultiple, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NotifyIcon
        '
        Me.NotifyIcon.ContextMenuStrip = Me.cmsNotifyIcon
        Me.NotifyIcon.Icon = CType(resources.GetObject("NotifyIcon.Icon"), System.Drawing.Icon)
        Me.NotifyIcon.Text = "AutoTextMe"
        '
        'cmsNotifyIcon
        '
        Me.cmsNotifyIcon.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreferencesToolStripMenuItem, Me.EditListToolStripMenuItem, Me.ToolStripMenuItem3, Me.RetrieveDataToolStripMenuItem, Me.EnableDisableToolStripMenuItem, Me.ToolStripMenuItem1, Me.AboutAutoTextMeToolStripMenuItem, Me.HelpTopicsToolStripMenuItem, Me.ToolStripMenuItem2, Me.ExitToolStripMenuItem})
        Me.cmsNotifyIcon.Name = "cmsNotifyIcon"
        Me.cmsNotifyIcon.Size = New System.Drawing.Size(185, 176)
        '
        'PreferencesToolStripMenuItem
        '
        Me.PreferencesToolStripMenuItem.Name = "PreferencesToolStripMenuItem"
        Me.PreferencesToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.PreferencesToolStripMenuItem.Text = "Preferences..."
        '
        'EditListToolStripMenuItem
        '
        Me.EditListToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrivateListToolStripMenuItem, Me.SharedListToolStripMenuItem})
        Me.EditListToolStripMenuItem.Name = "EditListToolStripMenuItem"
        Me.EditListToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.EditListToolStripMenuItem.Text = "Edit List"
        '
        'PrivateListToolStripMenuItem
        '
        Me.PrivateListToolStripMenuItem.Name = "PrivateListToolStripMenuItem"
        Me.PrivateListToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.PrivateListToolStripMenuItem.Text = "Private List..."
        '
        'SharedListToolStripMenuItem
        '
        Me.SharedListToolStripMenuItem.Name = "SharedListToolStripMenuItem"
        Me.SharedListToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.SharedListToolStripMenuItem.Text = "Shared List..."
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(181, 6)
        '
        'RetrieveDataToolStripMenuItem
        '
        Me.RetrieveDataToolStripMenuItem.Name = "RetrieveDataToolStripMenuItem"
        Me.RetrieveDataToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.RetrieveDataToolStripMenuItem.Text = "Retrieve Data"
        '
        'EnableDisableToolStripMenuItem
        '
        Me.EnableDisableToolStripMenuItem.Name = "EnableDisableToolStripMenuItem"
        Me.EnableDisableToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.EnableDisableToolStripMenuItem.Text = "Enable/Disable"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(181, 6)
        '
        'AboutAutoTextMeToolStripMenuItem
        '
        Me.AboutAutoTextMeToolStripMenuItem.Name = "AboutAutoTextMeToolStripMenuItem"
        Me.AboutAutoTextMeToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.AboutAutoTextMeToolStripMenuItem.Text = "About AutoTextMe..."
        '
        'HelpTopicsToolStripMenuItem
        '
        Me.HelpTopicsToolStripMenuItem.Name = "HelpTopicsToolStripMenuItem"
        Me.HelpTopicsToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.HelpTopicsToolStripMenuItem.Text = "Help Topics..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(181, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'pnlSingle
        '
        Me.pnlSingle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlSingle.BackColor = System.Drawing.Color.Transparent
        Me.pnlSingle.Controls.Add(Me.picCloseSingle)
        Me.pnlSingle.Controls.Add(Me.lblSingleText)
        Me.pnlSingle.Location = New System.Drawing.Point(0, 0)
        Me.pnlSingle.Name = "pnlSingle"
        Me.pnlSingle.Size = New System.Drawing.Size(306, 138)
        Me.pnlSingle.TabIndex = 1
        '
        'picCloseSingle
        '
        Me.picCloseSingle.BackgroundImage = CType(resources.GetObject("picCloseSingle.BackgroundImage"), System.Drawing.Image)
        Me.picCloseSingle.Location = New System.Drawing.Point(3, 3)
        Me.picCloseSingle.Name = "picCloseSingle"
        Me.picCloseSingle.Size = New System.Drawing.Size(11, 10)
        Me.picCloseSingle.TabIndex = 3
        Me.picCloseSingle.TabStop = False
        Me.picCloseSingle.Visible = False
        '
        'lblSingleText
        '
        Me.lblSingleText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblSingleText.AutoSize = True
        Me.lblSingleText.Location = New System.Drawing.Point(0, 0)
        Me.lblSingleText.MaximumSize = New System.Drawing.Size(600, 999999999)
        Me.lblSingleText.Name = "lblSingleText"
        Me.lblSingleText.Padding = New System.Windows.Forms.Padding(15)
        Me.lblSingleText.Size = New System.Drawing.Size(170, 43)
        Me.lblSingleText.TabIndex = 0
        Me.lblSingleText.Text = "The autotext text goes here."
        '
        'pnlMultiple
        '
        Me.pnlMultiple.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlMultiple.BackColor = System.Drawing.Color.Transparent
        Me.pnlMultiple.Controls.Add(Me.picCloseMultiple)
        Me.pnlMultiple.Controls.Add(Me.lsbMultiple)
        Me.pnlMultiple.Controls.Add(Me.lblMultipleText)
        Me.pnlMultiple.Location = New System.Drawing.Point(0, 0)
        Me.pnlMultiple.Name = "pnlMultiple"
        Me.pnlMultiple.Size = New System.Drawing.Size(306, 138)
        Me.pnlMultiple.TabIndex = 2
        '
        'picCloseMultiple
        '
        Me.picCloseMultiple.BackgroundImage = CType(resources.GetObject("picCloseMultiple.BackgroundImage"), System.Drawing.Image)
        Me.picCloseMultiple.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picCloseMultiple.Location = New System.Drawing.Point(3, 3)
        Me.picCloseMultiple.Name = "picCloseMultiple"
        Me.picCloseMultiple.Size = New System.Drawing.Size(11, 10)
        Me.picCloseMultiple.TabIndex = 2
        Me.picCloseMultiple.TabStop = False
        Me.picCloseMultiple.Visible = False
        '
        'lsbMultiple
        '
        Me.lsbMultiple.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsbMultiple.FormattingEnabled = True
        Me.lsbMultiple.Items.AddRange(New Object() {"Place Holder 1", "Place Holder 2", "Place Holder 3"})
        Me.lsbMultiple.Location = New System.Drawing.Point(195, 0)
        Me.lsbMultiple.Name = "lsbMultiple"
        Me.lsbMultiple.ScrollAlwaysVisible = True
        Me.lsbMultiple.Size = New System.Drawing.Size(111, 82)
        Me.lsbMultiple.TabIndex = 1
        '
        'lblMultipleText
        '
        Me.lblMultipleText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblMultipleText.AutoSize = True
        Me.lblMultipleText.Location = New System.Drawing.Point(0, 0)
        Me.lblMultipleText.MaximumSize = New System.Drawing.Size(600, 999999999)
        Me.lblMultipleText.Name = "lblMultipleText"
        Me.lblMultipleText.Padding = New System.Windows.Forms.Padding(15)
        Me.lblMultipleText.Size = New System.Drawing.Size(170, 43)
        Me.lblMultipleText.TabIndex = 0
        Me.lblMultipleText.Text = "The autotext text goes here."
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.Back_Green
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(306, 138)
        Me.Controls.Add(Me.pnlMultiple)
        Me.Controls.Add(Me.pnlSingle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(999999999, 999999999)
        Me.Name = "frmMain"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "AutoTextMe"
        Me.cmsNotifyIcon.ResumeLayout(False)
        Me.pnlSingle.ResumeLayout(False)
        Me.pnlSingle.PerformLayout()
        CType(Me.picCloseSingle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMultiple.ResumeLayout(False)
        Me.pnlMultiple.PerformLayout()
        CType(Me.picCloseMultiple, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmsNotifyIcon As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PreferencesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RetrieveDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutAutoTextMeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpTopicsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrivateListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SharedListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlSingle As System.Windows.Forms.Panel
    Friend WithEvents lblSingleText As System.Windows.Forms.Label
    Friend WithEvents pnlMultiple As System.Windows.Forms.Panel
    Friend WithEvents lblMultipleText As System.Windows.Forms.Label
    Friend WithEvents lsbMultiple As System.Windows.Forms.ListBox
    Friend WithEvents picCloseMultiple As System.Windows.Forms.PictureBox
    Friend WithEvents picCloseSingle As System.Windows.Forms.PictureBox
    Friend WithEvents NotifyIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EnableDisableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
