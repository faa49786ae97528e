<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreferences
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPreferences))
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.grpPrivate = New System.Windows.Forms.GroupBox()
        Me.cmdPrivateCreate = New System.Windows.Forms.Button()
        Me.cmdPrivateBrowse = New System.Windows.Forms.Button()
        Me.cmdPrivateList = New System.Windows.Forms.Button()
        Me.txtPrivate = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbDoubleClickAction = New System.Windows.Forms.ComboBox()
        Me.chkAutoTextTip = New System.Windows.Forms.CheckBox()
        Me.chkWelcomeTip = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmdWizard = New System.Windows.Forms.Button()
        Me.cmdUpdates = New System.Windows.Forms.Button()
        Me.cmdDefaults = New System.Windows.Forms.Button()
        Me.chkUpdates = New System.Windows.Forms.CheckBox()
        Me.chkAskExit = New System.Windows.Forms.CheckBox()
        Me.chkAutoStart = New System.Windows.Forms.CheckBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.grpShared = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.grpSharedAutoTextMe = New System.Windows.Forms.GroupBox()
        Me.cmdSharedCreate = New System.Windows.Forms.Button()
        Me.cmdSharedBrowse = New System.Windows.Forms.Button()
        Me.cmdSharedAutoTextMeList = New System.Windows.Forms.Button()
        Me.txtSharedAutoTextMe = New System.Windows.Forms.TextBox()
        Me.grpSharedSharepoint = New System.Windows.Forms.GroupBox()
        Me.lnkSharepoint = New System.Windows.Forms.LinkLabel()
        Me.cmdCreds = New System.Windows.Forms.Button()
        Me.txtSharedSharepoint = New System.Windows.Forms.TextBox()
        Me.cmdSharedSharepointList = New System.Windows.Forms.Button()
        Me.radAutoTextMe = New System.Windows.Forms.RadioButton()
        Me.radSharepoint = New System.Windows.Forms.RadioButton()
        Me.chkShared = New System.Windows.Forms.CheckBox()
        Me.chkPrivate = New System.Windows.Forms.CheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.grpNotif = New System.Windows.Forms.GroupBox()
        Me.chkCaseSensitive = New System.Windows.Forms.CheckBox()
        Me.chkSpaceEnter = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.picCurrent = New System.Windows.Forms.PictureBox()
        Me.radPreview = New System.Windows.Forms.RadioButton()
        Me.trkNotifyOpacity = New System.Windows.Forms.TrackBar()
        Me.radFull = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbNotifyColor = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tmrNotifyPreview = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.cmbSlideFade = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpPrivate.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.grpShared.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.grpSharedAutoTextMe.SuspendLayout()
        Me.grpSharedSharepoint.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.grpNotif.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.picCurrent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkNotifyOpacity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(516, 363)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(435, 363)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'grpPrivate
        '
        Me.grpPrivate.Controls.Add(Me.cmdPrivateCreate)
        Me.grpPrivate.Controls.Add(Me.cmdPrivateBrowse)
        Me.grpPrivate.Controls.Add(Me.cmdPrivateList)
        Me.grpPrivate.Controls.Add(Me.txtPrivate)
        Me.grpPrivate.Enabled = False
        Me.grpPrivate.Location = New System.Drawing.Point(57, 34)
        Me.grpPrivate.Name = "grpPrivate"
        Me.grpPrivate.Size = New System.Drawing.Size(497, 84)
        Me.grpPrivate.TabIndex = 4
        Me.grpPrivate.TabStop = False
        Me.grpPrivate.Text = "Private List"
        '
        'cmdPrivateCreate
        '
        Me.cmdPrivateCreate.Location = New System.Drawing.Point(104, 55)
        Me.cmdPrivateCreate.Name = "cmdPrivateCreate"
        Me.cmdPrivateCreate.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrivateCreate.TabIndex = 5
        Me.cmdPrivateCreate.Text = "Create..."
        Me.cmdPrivateCreate.UseVisualStyleBackColor = True
        '
        'cmdPrivateBrowse
        '
        Me.cmdPrivateBrowse.Location = New System.Drawing.Point(23, 55)
        Me.cmdPrivateBrowse.Name = "cmdPrivateBrowse"
        Me.cmdPrivateBrowse.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrivateBrowse.TabIndex = 4
        Me.cmdPrivateBrowse.Text = "Browse..."
        Me.cmdPrivateBrowse.UseVisualStyleBackColor = True
        '
        'cmdPrivateList
        '
        Me.cmdPrivateList.Location = New System.Drawing.Point(404, 55)
        Me.cmdPrivateList.Name = "cmdPrivateList"
        Me.cmdPrivateList.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrivateList.TabIndex = 3
        Me.cmdPrivateList.Text = "Edit List..."
        Me.cmdPrivateList.UseVisualStyleBackColor = True
        '
        'txtPrivate
        '
        Me.txtPrivate.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrivate.Location = New System.Drawing.Point(15, 29)
        Me.txtPrivate.Name = "txtPrivate"
        Me.txtPrivate.ReadOnly = True
        Me.txtPrivate.Size = New System.Drawing.Size(464, 20)
        Me.txtPrivate.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(579, 345)
        Me.TabControl1.TabIndex = 5
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(571, 319)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "General"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmbDoubleClickAction)
        Me.GroupBox1.Controls.Add(Me.chkAutoTextTip)
        Me.GroupBox1.Controls.Add(Me.chkWelcomeTip)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.chkUpdates)
        Me.GroupBox1.Controls.Add(Me.chkAskExit)
        Me.GroupBox1.Controls.Add(Me.chkAutoStart)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 19)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(538, 284)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 221)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(151, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Tray Icon Double Click Action:"
        '
        'cmbDoubleClickAction
        '
        Me.cmbDoubleClickAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDoubleClickAction.FormattingEnabled = True
        Me.cmbDoubleClickAction.Items.AddRange(New Object() {"Enable/Disable", "Edit Private List", "Edit Shared List"})
        Me.cmbDoubleClickAction.Location = New System.Drawing.Point(24, 237)
        Me.cmbDoubleClickAction.Name = "cmbDoubleClickAction"
        Me.cmbDoubleClickAction.Size = New System.Drawing.Size(186, 21)
        Me.cmbDoubleClickAction.TabIndex = 6
        '
        'chkAutoTextTip
        '
        Me.chkAutoTextTip.AutoSize = True
        Me.chkAutoTextTip.Location = New System.Drawing.Point(24, 142)
        Me.chkAutoTextTip.Name = "chkAutoTextTip"
        Me.chkAutoTextTip.Size = New System.Drawing.Size(114, 17)
        Me.chkAutoTextTip.TabIndex = 5
        Me.chkAutoTextTip.Text = "Show auto text tip."
        Me.chkAutoTextTip.UseVisualStyleBackColor = True
        '
        'chkWelcomeTip
        '
        Me.chkWelcomeTip.AutoSize = True
        Me.chkWelcomeTip.Location = New System.Drawing.Point(24, 110)
        Me.chkWelcomeTip.Name = "chkWelcomeTip"
        Me.chkWelcomeTip.Size = New System.Drawing.Size(115, 17)
        Me.chkWelcomeTip.TabIndex = 4
        Me.chkWelcomeTip.Text = "Show welcome tip."
        Me.chkWelcomeTip.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmdWizard)
        Me.GroupBox3.Controls.Add(Me.cmdUpdates)
        Me.GroupBox3.Controls.Add(Me.cmdDefaults)
        Me.GroupBox3.Location = New System.Drawing.Point(300, 19)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(196, 181)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        '
        'cmdWizard
        '
        Me.cmdWizard.Location = New System.Drawing.Point(45, 79)
        Me.cmdWizard.Name = "cmdWizard"
        Me.cmdWizard.Size = New System.Drawing.Size(104, 23)
        Me.cmdWizard.TabIndex = 2
        Me.cmdWizard.Text = "Setup Wizard"
        Me.cmdWizard.UseVisualStyleBackColor = True
        '
        'cmdUpdates
        '
        Me.cmdUpdates.Location = New System.Drawing.Point(45, 37)
        Me.cmdUpdates.Name = "cmdUpdates"
        Me.cmdUpdates.Size = New System.Drawing.Size(104, 23)
        Me.cmdUpdates.TabIndex = 1
        Me.cmdUpdates.Text = "Check for Update"
        Me.cmdUpdates.UseVisualStyleBackColor = True
        '
        'cmdDefaults
        '
        Me.cmdDefaults.Location = New System.Drawing.Point(45, 123)
        Me.cmdDefaults.Name = "cmdDefaults"
        Me.cmdDefaults.Size = New System.Drawing.Size(104, 23)
        Me.cmdDefaults.TabIndex = 0
        Me.cmdDefaults.Text = "Restore Defaults"
        Me.cmdDefaults.UseVisualStyleBackColor = True
        '
        'chkUpdates
        '
        Me.chkUpdates.AutoSize = True
        Me.chkUpdates.Location = New System.Drawing.Point(24, 61)
        Me.chkUpdates.Name = "chkUpdates"
        Me.chkUpdates.Size = New System.Drawing.Size(233, 17)
        Me.chkUpdates.TabIndex = 2
        Me.chkUpdates.Text = "Notify me when there are updates available."
        Me.chkUpdates.UseVisualStyleBackColor = True
        '
        'chkAskExit
        '
        Me.chkAskExit.AutoSize = True
        Me.chkAskExit.Location = New System.Drawing.Point(24, 174)
        Me.chkAskExit.Name = "chkAskExit"
        Me.chkAskExit.Size = New System.Drawing.Size(186, 17)
        Me.chkAskExit.TabIndex = 1
        Me.chkAskExit.Text = "Show confirm dialog when exiting."
        Me.chkAskExit.UseVisualStyleBackColor = True
        '
        'chkAutoStart
        '
        Me.chkAutoStart.AutoSize = True
        Me.chkAutoStart.Location = New System.Drawing.Point(24, 29)
        Me.chkAutoStart.Name = "chkAutoStart"
        Me.chkAutoStart.Size = New System.Drawing.Size(181, 17)
        Me.chkAutoStart.TabIndex = 0
        Me.chkAutoStart.Text = "Start AutoTextMe with Windows."
        Me.chkAutoStart.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage1.Controls.Add(Me.grpShared)
        Me.TabPage1.Controls.Add(Me.chkShared)
        Me.TabPage1.Controls.Add(Me.chkPrivate)
        Me.TabPage1.Controls.Add(Me.grpPrivate)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(571, 319)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Sources"
        '
        'grpShared
        '
        Me.grpShared.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpShared.Controls.Add(Me.Panel1)
        Me.grpShared.Controls.Add(Me.radAutoTextMe)
        Me.grpShared.Controls.Add(Me.radSharepoint)
        Me.grpShared.Enabled = False
        Me.grpShared.Location = New System.Drawing.Point(57, 141)
        Me.grpShared.Name = "grpShared"
        Me.grpShared.Size = New System.Drawing.Size(497, 151)
        Me.grpShared.TabIndex = 0
        Me.grpShared.TabStop = False
        Me.grpShared.Text = "Shared List"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.grpSharedAutoTextMe)
        Me.Panel1.Controls.Add(Me.grpSharedSharepoint)
        Me.Panel1.Location = New System.Drawing.Point(6, 43)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(485, 95)
        Me.Panel1.TabIndex = 9
        '
        'grpSharedAutoTextMe
        '
        Me.grpSharedAutoTextMe.Controls.Add(Me.cmdSharedCreate)
        Me.grpSharedAutoTextMe.Controls.Add(Me.cmdSharedBrowse)
        Me.grpSharedAutoTextMe.Controls.Add(Me.cmdSharedAutoTextMeList)
        Me.grpSharedAutoTextMe.Controls.Add(Me.txtSharedAutoTextMe)
        Me.grpSharedAutoTextMe.Location = New System.Drawing.Point(17, 3)
        Me.grpSharedAutoTextMe.Name = "grpSharedAutoTextMe"
        Me.grpSharedAutoTextMe.Size = New System.Drawing.Size(452, 84)
        Me.grpSharedAutoTextMe.TabIndex = 5
        Me.grpSharedAutoTextMe.TabStop = False
        '
        'cmdSharedCreate
        '
        Me.cmdSharedCreate.Location = New System.Drawing.Point(108, 55)
        Me.cmdSharedCreate.Name = "cmdSharedCreate"
        Me.cmdSharedCreate.Size = New System.Drawing.Size(75, 23)
        Me.cmdSharedCreate.TabIndex = 5
        Me.cmdSharedCreate.Text = "Create..."
        Me.cmdSharedCreate.UseVisualStyleBackColor = True
        '
        'cmdSharedBrowse
        '
        Me.cmdSharedBrowse.Location = New System.Drawing.Point(27, 55)
        Me.cmdSharedBrowse.Name = "cmdSharedBrowse"
        Me.cmdSharedBrowse.Size = New System.Drawing.Size(75, 23)
        Me.cmdSharedBrowse.TabIndex = 4
        Me.cmdSharedBrowse.Text = "Browse..."
        Me.cmdSharedBrowse.UseVisualStyleBackColor = True
        '
        'cmdSharedAutoTextMeList
        '
        Me.cmdSharedAutoTextMeList.Location = New System.Drawing.Point(361, 55)
        Me.cmdSharedAutoTextMeList.Name = "cmdSharedAutoTextMeList"
        Me.cmdSharedAutoTextMeList.Size = New System.Drawing.Size(75, 23)
        Me.cmdSharedAutoTextMeList.TabIndex = 3
        Me.cmdSharedAutoTextMeList.Text = "Edit List..."
        Me.cmdSharedAutoTextMeList.UseVisualStyleBackColor = True
        '
        'txtSharedAutoTextMe
        '
        Me.txtSharedAutoTextMe.BackColor = System.Drawing.SystemColors.Window
        Me.txtSharedAutoTextMe.Location = New System.Drawing.Point(19, 29)
        Me.txtSharedAutoTextMe.Name = "txtSharedAutoTextMe"
        Me.txtSharedAutoTextMe.ReadOnly = True
        Me.txtSharedAutoTextMe.Size = New System.Drawing.Size(417, 20)
        Me.txtSharedAutoTextMe.TabIndex = 0
        '
        'grpSharedSharepoint
        '
        Me.grpSharedSharepoint.Controls.Add(Me.lnkSharepoint)
        Me.grpSharedSharepoint.Controls.Add(Me.cmdCreds)
        Me.grpSharedSharepoint.Controls.Add(Me.txtSharedSharepoint)
        Me.grpSharedSharepoint.Controls.Add(Me.cmdSharedSharepointList)
        Me.grpSharedSharepoint.Location = New System.Drawing.Point(17, 108)
        Me.grpSharedSharepoint.Name = "grpSharedSharepoint"
        Me.grpSharedSharepoint.Size = New System.Drawing.Size(452, 84)
        Me.grpSharedSharepoint.TabIndex = 6
        Me.grpSharedSharepoint.TabStop = False
        '
        'lnkSharepoint
        '
        Me.lnkSharepoint.AutoSize = True
        Me.lnkSharepoint.Location = New System.Drawing.Point(24, 59)
        Me.lnkSharepoint.Name = "lnkSharepoint"
        Me.lnkSharepoint.Size = New System.Drawing.Size(171, 13)
        Me.lnkSharepoint.TabIndex = 11
        Me.lnkSharepoint.TabStop = True
        Me.lnkSharepoint.Text = "Click here for help with SharePoint."
        '
        'cmdCreds
        '
        Me.cmdCreds.Location = New System.Drawing.Point(270, 54)
        Me.cmdCreds.Name = "cmdCreds"
        Me.cmdCreds.Size = New System.Drawing.Size(85, 23)
        Me.cmdCreds.TabIndex = 4
        Me.cmdCreds.Text = "Credentials..."
        Me.cmdCreds.UseVisualStyleBackColor = True
        '
        'txtSharedSharepoint
        '
        Me.txtSharedSharepoint.Location = New System.Drawing.Point(19, 28)
        Me.txtSharedSharepoint.Name = "txtSharedSharepoint"
        Me.txtSharedSharepoint.Size = New System.Drawing.Size(417, 20)
        Me.txtSharedSharepoint.TabIndex = 0
        '
        'cmdSharedSharepointList
        '
        Me.cmdSharedSharepointList.Location = New System.Drawing.Point(361, 54)
        Me.cmdSharedSharepointList.Name = "cmdSharedSharepointList"
        Me.cmdSharedSharepointList.Size = New System.Drawing.Size(75, 23)
        Me.cmdSharedSharepointList.TabIndex = 3
        Me.cmdSharedSharepointList.Text = "Go To List..."
        Me.cmdSharedSharepointList.UseVisualStyleBackColor = True
        '
        'radAutoTextMe
        '
        Me.radAutoTextMe.AutoSize = True
        Me.radAutoTextMe.Location = New System.Drawing.Point(104, 20)
        Me.radAutoTextMe.Name = "radAutoTextMe"
        Me.radAutoTextMe.Size = New System.Drawing.Size(102, 17)
        Me.radAutoTextMe.TabIndex = 8
        Me.radAutoTextMe.Text = "AutoTextMe List"
        Me.radAutoTextMe.UseVisualStyleBackColor = True
        '
        'radSharepoint
        '
        Me.radSharepoint.AutoSize = True
        Me.radSharepoint.Location = New System.Drawing.Point(293, 20)
        Me.radSharepoint.Name = "radSharepoint"
        Me.radSharepoint.Size = New System.Drawing.Size(95, 17)
        Me.radSharepoint.TabIndex = 7
        Me.radSharepoint.Text = "SharePoint List"
        Me.radSharepoint.UseVisualStyleBackColor = True
        '
        'chkShared
        '
        Me.chkShared.AutoSize = True
        Me.chkShared.Location = New System.Drawing.Point(25, 219)
        Me.chkShared.Name = "chkShared"
        Me.chkShared.Size = New System.Drawing.Size(15, 14)
        Me.chkShared.TabIndex = 6
        Me.chkShared.UseVisualStyleBackColor = True
        '
        'chkPrivate
        '
        Me.chkPrivate.AutoSize = True
        Me.chkPrivate.Location = New System.Drawing.Point(25, 69)
        Me.chkPrivate.Name = "chkPrivate"
        Me.chkPrivate.Size = New System.Drawing.Size(15, 14)
        Me.chkPrivate.TabIndex = 5
        Me.chkPrivate.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage2.Controls.Add(Me.grpNotif)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(571, 319)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Notifications"
        '
        'grpNotif
        '
        Me.grpNotif.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpNotif.BackColor = System.Drawing.SystemColors.Window
        Me.grpNotif.Controls.Add(Me.Label1)
        Me.grpNotif.Controls.Add(Me.cmbSlideFade)
        Me.grpNotif.Controls.Add(Me.chkCaseSensitive)
        Me.grpNotif.Controls.Add(Me.chkSpaceEnter)
        Me.grpNotif.Controls.Add(Me.GroupBox2)
        Me.grpNotif.Location = New System.Drawing.Point(16, 19)
        Me.grpNotif.Name = "grpNotif"
        Me.grpNotif.Size = New System.Drawing.Size(538, 284)
        Me.grpNotif.TabIndex = 0
        Me.grpNotif.TabStop = False
        '
        'chkCaseSensitive
        '
        Me.chkCaseSensitive.AutoSize = True
        Me.chkCaseSensitive.Location = New System.Drawing.Point(24, 29)
        Me.chkCaseSensitive.Name = "chkCaseSensitive"
        Me.chkCaseSensitive.Size = New System.Drawing.Size(196, 17)
        Me.chkCaseSensitive.TabIndex = 5
        Me.chkCaseSensitive.Text = "Detect my auto texts case sensitive."
        Me.chkCaseSensitive.UseVisualStyleBackColor = True
        '
        'chkSpaceEnter
        '
        Me.chkSpaceEnter.Location = New System.Drawing.Point(24, 54)
        Me.chkSpaceEnter.Name = "chkSpaceEnter"
        Me.chkSpaceEnter.Size = New System.Drawing.Size(221, 30)
        Me.chkSpaceEnter.TabIndex = 4
        Me.chkSpaceEnter.Text = "Insert text with the Space bar as well as the Enter key."
        Me.chkSpaceEnter.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.picCurrent)
        Me.GroupBox2.Controls.Add(Me.radPreview)
        Me.GroupBox2.Controls.Add(Me.trkNotifyOpacity)
        Me.GroupBox2.Controls.Add(Me.radFull)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cmbNotifyColor)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 99)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(508, 169)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(243, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Preview"
        '
        'picCurrent
        '
        Me.picCurrent.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picCurrent.Location = New System.Drawing.Point(277, 42)
        Me.picCurrent.Name = "picCurrent"
        Me.picCurrent.Size = New System.Drawing.Size(205, 98)
        Me.picCurrent.TabIndex = 11
        Me.picCurrent.TabStop = False
        '
        'radPreview
        '
        Me.radPreview.AutoSize = True
        Me.radPreview.Location = New System.Drawing.Point(15, 19)
        Me.radPreview.Name = "radPreview"
        Me.radPreview.Size = New System.Drawing.Size(171, 17)
        Me.radPreview.TabIndex = 2
        Me.radPreview.Text = "Show me a preview of the text."
        Me.radPreview.UseVisualStyleBackColor = True
        '
        'trkNotifyOpacity
        '
        Me.trkNotifyOpacity.AutoSize = False
        Me.trkNotifyOpacity.BackColor = System.Drawing.SystemColors.Window
        Me.trkNotifyOpacity.Location = New System.Drawing.Point(15, 135)
        Me.trkNotifyOpacity.Maximum = 100
        Me.trkNotifyOpacity.Name = "trkNotifyOpacity"
        Me.trkNotifyOpacity.Size = New System.Drawing.Size(136, 26)
        Me.trkNotifyOpacity.TabIndex = 11
        Me.trkNotifyOpacity.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'radFull
        '
        Me.radFull.AutoSize = True
        Me.radFull.Location = New System.Drawing.Point(15, 42)
        Me.radFull.Name = "radFull"
        Me.radFull.Size = New System.Drawing.Size(126, 17)
        Me.radFull.TabIndex = 3
        Me.radFull.Text = "Show me the full text."
        Me.radFull.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 119)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Opacity:"
        '
        'cmbNotifyColor
        '
        Me.cmbNotifyColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNotifyColor.FormattingEnabled = True
        Me.cmbNotifyColor.Items.AddRange(New Object() {"Red", "Yellow", "Green", "Blue", "Pink", "Silver"})
        Me.cmbNotifyColor.Location = New System.Drawing.Point(15, 87)
        Me.cmbNotifyColor.Name = "cmbNotifyColor"
        Me.cmbNotifyColor.Size = New System.Drawing.Size(121, 21)
        Me.cmbNotifyColor.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Color:"
        '
        'tmrNotifyPreview
        '
        Me.tmrNotifyPreview.Enabled = True
        Me.tmrNotifyPreview.Interval = 10
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.DefaultExt = "atml"
        Me.SaveFileDialog.Filter = "AutoTextMe List File|*.atml"
        Me.SaveFileDialog.Title = "Create an AutoTextMe list."
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.DefaultExt = "atml"
        Me.OpenFileDialog.Filter = "AutoTextMe List File|*.atml"
        Me.OpenFileDialog.Title = "Open an AutoTextMe list."
        '
        'cmbSlideFade
        '
        Me.cmbSlideFade.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSlideFade.FormattingEnabled = True
        Me.cmbSlideFade.Items.AddRange(New Object() {"None", "Up", "Down", "Left", "Right"})
        Me.cmbSlideFade.Location = New System.Drawing.Point(343, 45)
        Me.cmbSlideFade.Name = "cmbSlideFade"
        Me.cmbSlideFade.Size = New System.Drawing.Size(121, 21)
        Me.cmbSlideFade.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(340, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Slide/Fade:"
        '
        'frmPreferences
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(603, 398)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(609, 424)
        Me.Name = "frmPreferences"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AutoTextMe Preferences"
        Me.grpPrivate.ResumeLayout(False)
        Me.grpPrivate.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.grpShared.ResumeLayout(False)
        Me.grpShared.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.grpSharedAutoTextMe.ResumeLayout(False)
        Me.grpSharedAutoTextMe.PerformLayout()
        Me.grpSharedSharepoint.ResumeLayout(False)
        Me.grpSharedSharepoint.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.grpNotif.ResumeLayout(False)
        Me.grpNotif.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.picCurrent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkNotifyOpacity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents grpPrivate As System.Windows.Forms.GroupBox
    Friend WithEvents cmdPrivateList As System.Windows.Forms.Button
    Friend WithEvents txtPrivate As System.Windows.Forms.TextBox
    Friend WithEvents cmdPrivateBrowse As System.Windows.Forms.Button
    Friend WithEvents cmdPrivateCreate As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents grpNotif As System.Windows.Forms.GroupBox
    Friend WithEvents radFull As System.Windows.Forms.RadioButton
    Friend WithEvents radPreview As System.Windows.Forms.RadioButton
    Friend WithEvents cmbNotifyColor As System.Windows.Forms.ComboBox
    Friend WithEvents tmrNotifyPreview As System.Windows.Forms.Timer
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAskExit As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoStart As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents trkNotifyOpacity As System.Windows.Forms.TrackBar
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents picCurrent As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkUpdates As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdDefaults As System.Windows.Forms.Button
    Friend WithEvents cmdWizard As System.Windows.Forms.Button
    Friend WithEvents cmdUpdates As System.Windows.Forms.Button
    Friend WithEvents chkSpaceEnter As System.Windows.Forms.CheckBox
    Friend WithEvents chkCaseSensitive As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrivate As System.Windows.Forms.CheckBox
    Friend WithEvents chkShared As System.Windows.Forms.CheckBox
    Friend WithEvents grpShared As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSharedSharepointList As System.Windows.Forms.Button
    Friend WithEvents txtSharedSharepoint As System.Windows.Forms.TextBox
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents radAutoTextMe As System.Windows.Forms.RadioButton
    Friend WithEvents radSharepoint As System.Windows.Forms.RadioButton
    Friend WithEvents grpSharedSharepoint As System.Windows.Forms.GroupBox
    Friend WithEvents grpSharedAutoTextMe As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSharedCreate As System.Windows.Forms.Button
    Friend WithEvents cmdSharedBrowse As System.Windows.Forms.Button
    Friend WithEvents cmdSharedAutoTextMeList As System.Windows.Forms.Button
    Friend WithEvents txtSharedAutoTextMe As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkAutoTextTip As System.Windows.Forms.CheckBox
    Friend WithEvents chkWelcomeTip As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbDoubleClickAction As System.Windows.Forms.ComboBox
    Friend WithEvents cmdCreds As System.Windows.Forms.Button
    Friend WithEvents lnkSharepoint As System.Windows.Forms.LinkLabel
    Friend WithEvents cmbSlideFade As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
