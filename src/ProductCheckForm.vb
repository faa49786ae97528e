Imports Microsoft.Win32
Imports System.Security.Principal
Imports System.Threading

Public Class ProductCheckForm

#Region "Private Variables"

    Dim WS As New Activation.services
    Dim CheckTimer As New System.Windows.Forms.Timer
    Dim UpdateTimer As New System.Windows.Forms.Timer
    Private TheProductName As String = ""
    Private TheProductActivated As Boolean = False

#End Region

#Region "Properties"

    ''' <summary>
    ''' True only after a key check passed. False during a trial.
    ''' </summary>
    Public ReadOnly Property ProductActivated
        Get
            Return TheProductActivated
        End Get
    End Property

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Hides the base Show. Callers must use ShowDialog(name).
    ''' </summary>
    Public Sub Show()
        '
        'some programmer tried to code to this form and do a Show() cause to do a ShowDialog()
        '
        MsgBox("Call ShowDialog with parameter.")
    End Sub

    ''' <summary>
    ''' Hides the parameterless base ShowDialog. The form is shown internally through
    ''' MyBase.ShowDialog.
    ''' </summary>
    Public Sub ShowDialog()
        '
        'some programmer tried to code to this form and do a ShowDialog() cause to do a ShowDialog("productname")
        '
        MsgBox("Call ShowDialog with parameter.")
    End Sub

    ''' <summary>
    ''' The installer check comes first. TheProductName must be set before InitialActivationCheck,
    ''' because the form text and every service call use it. The timers start only after a
    ''' successful check.
    ''' </summary>
    Public Sub ShowDialog(ByVal MyProductName As String)

        'Check if installer present.
        'If it is then shutdown
        If InstallerPresent() Then
            'Check for any errors in registry check
            Application.Exit()
        Else

            'Set product name from calling
            TheProductName = MyProductName

            'Check/Preform one-time procedures for this product
            'If there are any changes or any errors then do
            'not continue on to start the program.
            If InitialActivationCheck() = False Then
                'Something went wrong.  shutdown
                Application.Exit()
            Else

                'Declare a timer to be called every 7 days   
                'and another to check for updates
                '60000 = 1 minute
                '3600000 = 1 hour
                '604800000 = 7 days

                'ADDED 2.2.3, today = 4/25/2012
                'Moved these to before if checking expiration date
                'so that the program won't run if compromised.
                AddHandler CheckTimer.Tick, AddressOf CheckTimer_Event
                ' 604800000 ms = 7 days. Timer.Interval is an Int32, so the largest possible
                ' interval is about 24.8 days.
                CheckTimer.Interval = 604800000

                AddHandler UpdateTimer.Tick, AddressOf UpdateTimer_Event
                ' The first update check runs after 60000 ms (1 minute). UpdateTimer_Event then
                ' raises the interval to 7 days.
                UpdateTimer.Interval = 60000

                'Enable timers
                CheckTimer.Enabled = True
                UpdateTimer.Enabled = True

            End If

        End If

    End Sub

#End Region

#Region "Registry Key Handling/Installer"

    ''' <summary>
    ''' Returns True when "1234 Installer.exe" exists in the stored InstallPath, and the caller then
    ''' exits. InstallPath is joined without a separator, so it must end with a backslash to match.
    ''' </summary>
    Private Function InstallerPresent()

        Dim curSoftware As RegistryKey
        Dim MyInstallLocation As String
        Dim file As String

        curSoftware = My.Computer.Registry.LocalMachine.OpenSubKey("Software", False)
        ' LINQ Contains compares case-sensitively, although registry names are not case-sensitive.
        If curSoftware.GetSubKeyNames.Contains("1234 LanraRix") Then
            curSoftware = My.Computer.Registry.LocalMachine.OpenSubKey("Software\1234 LanraRix", False)
            If curSoftware.GetValueNames.Contains("InstallPath") Then
                MyInstallLocation = CStr(curSoftware.GetValue("InstallPath"))

                'Check if directory exists
                If IO.Directory.Exists(MyInstallLocation) Then
                    file = MyInstallLocation & "1234 Installer.exe"

                    If IO.File.Exists(file) Then
                        'It the installer exe exists then clean up keys and disallow use
                        If IsAdministrator() Then
                            curSoftware = My.Computer.Registry.LocalMachine.OpenSubKey("Software\1234 LanraRix", True)
                            For Each key As String In curSoftware.GetSubKeyNames()
                                curSoftware.DeleteSubKeyTree(key)
                            Next
                        Else
                            'It the installer exe exists then clean up keys and disallow use
                            'If fails quit program
                            RestartAsAdmin()
                            curSoftware.Close()
                            Return True
                        End If

                        curSoftware.Close()

                        MsgBox("The 12:34 Installer is still present on your machine." & vbCrLf & vbCrLf & _
                               "Before continuing you must uninstall the 12:34 Installer.  " & vbCrLf & vbCrLf & _
                               "Start->All Programs->1234 Installer->Uninstall", MsgBoxStyle.Critical, "Error")

                        Return True
                    End If
                End If

            End If
        End If

        curSoftware.Close()

        Return False

    End Function

    ''' <summary>
    ''' Returns False when a stored key fails the web check or the dialog is cancelled. If
    ''' CheckProductKey passes, no dialog is shown.
    ''' </summary>
    Private Function InitialActivationCheck()

        'Check reg keys then web server
        'But now checking server first since SaveSetting is not working
        If ProductCheckCommonFunctions.CheckProductKey(TheProductName) Then

            TheProductActivated = True

        Else

            'product not activated do some other check
            'Check to see if reg key stored with valid key
            Dim ProductKey As String = ""
            If ProductCheckCommonFunctions.CheckAndGetRegistryProductKey(TheProductName, ProductKey) Then

                'Check if product key still checks out with webservice
                If ProductCheckCommonFunctions.CheckWebServiceProductKey(TheProductName, ProductKey) Then

                    'after all checks the key still checks out from Webservice check

                Else

                    MsgBox("The supplied product key for " & TheProductName & " is invalid." & vbCrLf & vbCrLf & _
                           "If this is believed to be a mistake please contact us.  ", MsgBoxStyle.Critical, "Error")
                    Return False

                End If
            Else

                'Not activated here.  ShowDialog Form
                'run some checks, then set registry keys
            End If

            'Disable the program while form is showing
            frmMain.DisableProgram()

            'Check for dialog return.  If accepted possibly installed..validate.
            Dim ProductDialog As Boolean = MyBase.ShowDialog() = Windows.Forms.DialogResult.OK
            ' OK is reached through activation or a newly started trial. In the trial case
            ' TheProductActivated stays False and the timers watch the days left.
            If ProductDialog = True Then

                If ProductCheckCommonFunctions.CheckProductKey(TheProductName) Then

                    TheProductActivated = True

                Else

                    TheProductActivated = False

                End If

                'if the program was well installed then the above checks will validate
                'but try to check anyway
                CheckTimer_Event()

            Else

                'Since no registry berfore cancelling dialong means product cant work
                'therefore NOT an 'else' condition.
                Return False

            End If

            'Enable program
            frmMain.EnableProgram()

        End If

        ' Also True in trial mode. True means "may run", not "activated".
        Return True

    End Function

    Private Function SetRegistryTrial()

        Dim curSoftware As RegistryKey

        'Check if trial key has been registered in registry already
        curSoftware = My.Computer.Registry.LocalMachine.OpenSubKey("Software", False)
        ' Looks for a value, not a subkey, directly under HKLM\Software. Its name is derived from
        ' the product name and the application version.
        If Not curSoftware.GetValueNames.Contains(ProductCheckCommonFunctions.GetRegistryKeyNameTrial(TheProductName, Application.ProductVersion)) Then

            'First time running so set the registry
            If IsAdministrator() Then

                'First time running so set the registry
                curSoftware = My.Computer.Registry.LocalMachine.OpenSubKey("Software", True)

                '*****write the reg key*****

                'Get all the current time info, day, month, year
                'Check for internet connection
                Dim current_month, current_day, current_year As String
                ' The trial start date comes from the web service, not from the local clock.
                Try
                    current_month = WS.GetMonth()
                    current_day = WS.GetDay()
                    current_year = WS.GetYear()
                    ' Sits inside the same Try as the date calls, so any failed service call
                    ' writes no registry value and returns False. The dialog stays open.
                    WS.TrialStarted("<SERVICE_PASSWORD>", Me.ProductName)

                Catch ex As Exception

                    'Something broke chech internet
                    Debug.WriteLine("No Internet Connection")
                    MsgBox("You must be connected to the internet when starting the " _
                           & TheProductName & " trial for the first time.  ", _
                           MsgBoxStyle.Critical, "Error")
                    Return False

                End Try

                'Add leading zeros if necessary
                If current_month.Length < 2 Then current_month = "0" & current_month
                If current_day.Length < 2 Then current_day = "0" & current_day

                Dim hashedcompdate As String = ""
                ' Each "*" becomes one random digit, and the date digits sit at fixed places. With
                ' year "2031", month "07" and day "09" the pattern is "**3*27**0***0*09*1**": 20
                ' characters, 8 of them date digits and 12 random. The year must have at least
                ' four characters, or the indexing throws.
                Dim hashedstring As String = _
                           "**" & _
                           current_year(2) & "*" & _
                           current_year(0) & current_month(1) & _
                           "**" & _
                           current_day(0) & _
                           "***" & _
                           current_year(1) & _
                           "*" & _
                           current_month(0) & current_day(1) & _
                           "*" & _
                           current_year(3) & _
                           "**"

                For Each character In hashedstring
                    If CStr(character) = "*" Then
                        'sleep to create different seeds, need different numbers so
                        '1234 cud be 1234 etc
                        Thread.Sleep(RandomNumber(500, 1))
                        ' The bounds are swapped to Next(0, 9), whose upper bound is exclusive, so
                        ' the digits written are 0 to 8.
                        hashedcompdate = hashedcompdate & CStr(RandomNumber(0, 9))
                    Else
                        hashedcompdate = hashedcompdate & character
                    End If
                Next

                curSoftware.SetValue(ProductCheckCommonFunctions.GetRegistryKeyNameTrial(TheProductName, Application.ProductVersion), hashedcompdate)

            Else

                'Couldnt write the reg key
                'Restart application with admin privlages.

                curSoftware.Close()
                RestartAsAdmin()
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Return False

            End If

        End If

        curSoftware.Close()

        Return True

    End Function

    ''' <summary>
    ''' Takes the maximum first and the minimum second, but a swap makes the order irrelevant. The
    ''' result lies in [min, max), and equal bounds return that bound. The seed has only 1000
    ''' possible values (0 to 999 ms).
    ''' </summary>
    Private Function RandomNumber(ByVal MaxNumber As Integer, ByVal MinNumber As Integer) As Integer
        'seed with the current millisecond
        Dim myRandom As New System.Random(DateTime.Now.Millisecond)

        'swap the bounds if they are reversed
        If MinNumber > MaxNumber Then
            Dim t = MinNumber
            MinNumber = MaxNumber
            MaxNumber = t
        End If

        'return the result
        Return myRandom.Next(MinNumber, MaxNumber)
    End Function

#End Region

#Region "Check Timers and Updates"

    ''' <summary>
    ''' Stops the check timer while a message box is open so a Tick cannot re-enter. An activated
    ''' copy is re-verified; a trial ends only when the days left drop below zero, so 0 days still
    ''' runs.
    ''' </summary>
    Private Sub CheckTimer_Event()
        'because registry is static there are some ways to see around it was noticed in the last day or two. 
        '1. when you enter the product key. remvoe the product key and thers a good chance the registry entry 
        'is erased and the trial is removed. 
        '2. when your on a trail and your trial is set in registry Close program
        'set reg back from trail like no trial then  delete last three character entries from key set then run program.
        'it will load up like normal registry was never set so you have the 30 days all over again.  
        'because windows is so set on folowing trail if you set the reg back it does not rewrite trail registry. there fore having a timmer check for trial running out. i moved to startup. 
        'All you do by putting timers anywere is tell the user, hey your running on trial. but if your closed the program you may be on trail without knowing. 
        'the human factor. 

        'Disable timer so that Tick doesnt keep calling
        Dim WasCheckTimerEnabled As Boolean = CheckTimer.Enabled
        If WasCheckTimerEnabled Then CheckTimer.Enabled = False

        If TheProductActivated Then

            'Product has been activated
            'Recheck all previous conditions
            If ProductCheckCommonFunctions.CheckProductKey(TheProductName) = False Then

                'Disable Program
                'ADDED 2.2.3, today = 4/25/2012
                frmMain.DisableProgram()

                MsgBox("The supplied product key for " & TheProductName & " is invalid." & vbCrLf & vbCrLf & _
                       "If this is believed to be a mistake please contact us.  ", _
                       MsgBoxStyle.Critical, "Error")

                Application.Exit()

            End If

        Else

            'Check whether the trial has run out
            If ProductCheckCommonFunctions.GetDaysLeftTrial(TheProductName, Application.ProductVersion) < 0 Then

                'Disable Program
                'ADDED 2.2.3, today = 4/25/2012
                frmMain.DisableProgram()

                MsgBox("The 30 day trial period of " & TheProductName & " has run out." & vbCrLf & vbCrLf & _
                       TheProductName & " will now close.  To continue using " & TheProductName & _
                       " please purchase a copy.  ", MsgBoxStyle.Exclamation, "Warning")

                Application.Exit()

            End If

        End If

        'Reenable timer if it was enabled
        If WasCheckTimerEnabled Then CheckTimer.Enabled = True

    End Sub

    ''' <summary>
    ''' The interval is raised whether or not update checks are enabled in My.Settings.Update.
    ''' </summary>
    Private Sub UpdateTimer_Event()
        'Notifies user of update
        'ie updates available, new version has been release

        UpdateTimer.Interval = 604800000 '= 7 days

        If My.Settings.Update Then

            'Check for update
            If CheckForUpdate() Then

                'An update has been found so update GUI control
                frmMain.UpdateNotification()

            End If

        Else

            'If in the settings there isn't a key stating check for update
            'then don't check for updates.

        End If

    End Sub

    ''' <summary>
    ''' Only the exact reply "Yes" counts as an update. Any exception returns False without a
    ''' message.
    ''' </summary>
    Public Function CheckForUpdate()

        Try
            'If there are no updates then return false
            'If there are updates then based on conditions return true or false
            If WS.NeedsUpdate(TheProductName, Application.ProductVersion) = "Yes" Then

                Return True

            Else

                Return False

            End If

        Catch ee As Exception

            'This means no internet conection, should not check then
            Debug.WriteLine("No Internet Connection")
            Return False

        End Try

    End Function

    Public Sub GetUpdate()

        Dim result As String = MsgBox("You are about to close " & TheProductName & " and open up your web browser to download the latest version of " & TheProductName & ".  Are you sure you want to continue?  ", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, "Warning")
        Select Case result
            Case vbYes
                Process.Start("http://www.vendorsite.example/downloads/trials/" & TheProductName)
                Application.Exit()
            Case vbNo
        End Select

    End Sub

#End Region

#Region "Admin Privlage Checks and Functions"

    Private RestartAsAdminThread As Thread

    ''' <summary>
    ''' BCM_SETSHIELD = &amp;H1600 + &amp;HC = &amp;H160C. The shield is drawn only with
    ''' FlatStyle.System, and a non-zero lParam turns it on. Reading Handle creates the window if
    ''' needed.
    ''' </summary>
    Private Sub AddAdminShieldToButton(ByRef MyButton As Button)

        Const BCM_FIRST As Int32 = &H1600
        Const BCM_SETSHIELD As Int32 = (BCM_FIRST + &HC)
        MyButton.FlatStyle = System.Windows.Forms.FlatStyle.System

        'Use constant Button.Handle
        SendMessage(MyButton.Handle, BCM_SETSHIELD, 0, New System.IntPtr(-1))

    End Sub

    ''' <summary>
    ''' Under UAC a non-elevated administrator token does not report the Administrator role, so this
    ''' means "running elevated".
    ''' </summary>
    Private Function IsAdministrator()

        Dim identity As WindowsIdentity = WindowsIdentity.GetCurrent()
        Dim identityPrincipal As New WindowsPrincipal(identity)
        If identityPrincipal.IsInRole(WindowsBuiltInRole.Administrator) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Starts the elevated copy but does not close this one. Each caller returns or closes the
    ''' dialog itself.
    ''' </summary>
    Private Sub RestartAsAdmin()
        'restart as administrator

        MsgBox("AutoTextMe needs to perform an action that requires administrative privileges.  Currently AutoTextMe is running without such privileges." & vbCrLf & vbCrLf & _
               "Click OK to restart AutoTextMe with administrative privileges.  ", MsgBoxStyle.Exclamation, "Warning")

        'Most of the time must start new thread first to have Delphi Apps gain focus for MsgBox like this
        'or it will be hidden behind.  This seems to work.
        RestartAsAdminThread = New Thread(AddressOf RestartAsAdminThreadRun)
        ' A background thread does not keep the process alive after Application.Exit.
        RestartAsAdminThread.IsBackground = True
        RestartAsAdminThread.Start()

    End Sub

    Private Sub RestartAsAdminThreadRun()

        Dim startInfo As New System.Diagnostics.ProcessStartInfo
        ' The "runas" verb works only through the shell, so UseShellExecute must be True.
        startInfo.UseShellExecute = True
        startInfo.WorkingDirectory = System.Environment.CurrentDirectory
        startInfo.FileName = Application.ExecutablePath
        startInfo.Verb = "runas"
        Dim p As System.Diagnostics.Process
        p = System.Diagnostics.Process.Start(startInfo)

    End Sub

    Private Const BCM_FIRST As Integer = &H1600
    Private Const BCM_SETSHIELD As Integer = BCM_FIRST + &HC

    Private Declare Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hwnd As IntPtr, ByVal wMsg As UInt32, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr

#End Region

#Region "Form Load"

    ''' <summary>
    ''' Runs when MyBase.ShowDialog shows the form, after TheProductName has been set.
    ''' </summary>
    Private Sub frmProductCheck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        AddAdminShieldToButton(cmdContinue)

        'Replace all product name indicators with the product name
        Me.Text = Me.Text.Replace("'ProductName'", TheProductName)
        lblLeft.Text = lblLeft.Text.Replace("'ProductName'", TheProductName)
        radTrial.Text = radTrial.Text.Replace("'ProductName'", TheProductName)
        lblTrialInfo.Text = lblTrialInfo.Text.Replace("'ProductName'", TheProductName)
        lnkBuy.Text = lnkBuy.Text.Replace("'ProductName'", TheProductName)
        radActivate.Text = radActivate.Text.Replace("'ProductName'", TheProductName)
        lblActivateInfo.Text = lblActivateInfo.Text.Replace("'ProductName'", TheProductName)

        'Set the days left in trial
        'Replace the days left in trial
        If ProductCheckCommonFunctions.GetDaysLeftTrial(TheProductName, Application.ProductVersion) < 0 Then
            lblTrialInfo.Text = lblTrialInfo.Text.Replace("'DaysLeft'", "0")
            radTrial.Enabled = False
            radActivate.Checked = True
        Else
            lblTrialInfo.Text = lblTrialInfo.Text.Replace("'DaysLeft'", ProductCheckCommonFunctions.GetDaysLeftTrial(TheProductName, Application.ProductVersion))
        End If

    End Sub

#End Region

#Region "Form Actions"

    Private Sub pnlLink1234_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlLink1234.Click

        Process.Start("http://www.vendorsite.example")

    End Sub

    Private Sub lnk1234_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk1234.LinkClicked

        Process.Start("http://www.vendorsite.example")

    End Sub

    Private Sub lnkBuy_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkBuy.LinkClicked

        Process.Start("http://www.vendorsite.example/products/applications/" & TheProductName)

    End Sub

    Private Sub lnkMore_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMore.LinkClicked

        Process.Start("http://www.vendorsite.example/products")

    End Sub

    ''' <summary>
    ''' Polls every 10 ms to keep the groups and the Continue button in step with the selected radio
    ''' button. The timer is stopped during the tick and restarted at the end.
    ''' </summary>
    Private Sub tmrEnabled_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrEnabled.Tick

        tmrEnabled.Enabled = False

        If radActivate.Checked = True Then

            'User is trying to activation
            'Disable Continue button
            grpActivate.Enabled = True
            grpTrial.Enabled = False
            ' PaleGreen is the signal set by txtProductkey_TextChanged that the service accepted
            ' the key. Changing that colour there, or here alone, breaks enabling Continue.
            If txtProductkey.BackColor = Color.PaleGreen Then
                cmdContinue.Enabled = True
            Else
                cmdContinue.Enabled = False
            End If

        Else

            'Users is trying to continue on trail, ENABLE CONTINUE BUTTON
            grpActivate.Enabled = False
            grpTrial.Enabled = True
            cmdContinue.Enabled = True

        End If

        tmrEnabled.Enabled = True

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

    ''' <summary>
    ''' Every keystroke calls the web service twice. When the connection fails,
    ''' hasConnectionToWebService shows its error box on each change.
    ''' </summary>
    Private Sub txtProductkey_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProductkey.TextChanged

        If ValidateProductKey(TheProductName, "Install", txtProductkey.Text) Then
            txtProductkey.BackColor = Color.PaleGreen
        Else
            txtProductkey.BackColor = Color.FromKnownColor(KnownColor.Window)
        End If

    End Sub

    ''' <summary>
    ''' Returns True only for the reply "True". "Limit" also shows a message and refocuses the key
    ''' box; any other reply is a silent False.
    ''' </summary>
    Private Function ValidateProductKey(ByVal MyProductName As String, ByVal MyProductAction As String, ByVal MyProductKey As String)

        If hasConnectionToWebService() Then

            Dim retval As String = WS.CheckProductKey("<SERVICE_PASSWORD>", MyProductName, MyProductAction, MyProductKey)

            If retval = "True" Then
                'True
                Return True
            ElseIf retval = "Limit" Then
                'Limit
                MsgBox("The activation limit for this product key has been met." & vbCrLf & vbCrLf & _
                       "To activate another copy of this product please purchase another copy of " & _
                       TheProductName & ".  ", MsgBoxStyle.Exclamation, "Warning")
                txtProductkey.Focus()
                Return False
            Else
                'False, "Retry", Anything Else
                Return False
            End If

        Else

            Return False

        End If

    End Function

    ''' <summary>
    ''' The activation path needs elevation because CreateRegistryEntries writes under HKLM.
    ''' </summary>
    Private Sub cmdContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContinue.Click

        If radActivate.Checked = True Then

            If IsAdministrator() Then

                If hasConnectionToWebService() Then

                    'Increment the webservice side of things, but don't validate the key for reg keys and other checks
                    Dim retval As String = WS.Increment("<SERVICE_PASSWORD>", TheProductName, txtProductkey.Text)

                    'Need to activate or something
                    If retval = "True" Then

                        ' Runs only after the service accepted the increment, so the activation is
                        ' counted on the service side before the registry is written.
                        CreateRegistryEntries(TheProductName, txtProductkey.Text)

                        MsgBox("You have successfully activated your copy of " & _
                               TheProductName & ".  ", MsgBoxStyle.Information, "Information")

                        Me.DialogResult = Windows.Forms.DialogResult.OK 'itll auto quit upon return

                        Me.Close()

                    ElseIf retval = "Limit" Then

                        MsgBox("The activation limit for this product key has been met." & vbCrLf & vbCrLf & _
                               "To activate another copy of this product please purchase another copy of " & _
                               TheProductName & ".  ", MsgBoxStyle.Exclamation, "Warning")

                    ElseIf retval = "Retry" Then

                        MsgBox("A connection problem occurred." & vbCrLf & vbCrLf & _
                           "Please make sure you have an internet connection before trying to validate your product.  " & _
                           "If you do have an internet connection our server may be down.  " & _
                           "Rest asure we are addressing the issue to resolve the issue as soon as possible.  ", _
                           MsgBoxStyle.Critical, "Error")

                    Else

                        MsgBox("The product key supplied is invalid.  ", MsgBoxStyle.Critical, "Error")

                    End If

                End If

            Else

                'Need to restart as admin
                RestartAsAdmin()
                ' Cancel makes InitialActivationCheck return False and this instance exits,
                ' leaving the elevated instance started by RestartAsAdmin.
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()

            End If

        Else
            'More checks and then
            'Run in trial mode
            If SetRegistryTrial() Then

                'Trial has been set continue on
                Me.DialogResult = Windows.Forms.DialogResult.OK 'itll auto quit upon return

                Me.Close()

            Else

                'Trial could not be set, error shown by SetRegistryTial() function
                'Stay in form

            End If

        End If

    End Sub

#End Region

#Region "Create Reg Entries"

    Private Sub CreateRegistryEntries(ByVal MyProductName As String, ByVal MyProductKey As String)

        'Subkey names are case insensitive.
        'Use the CreateSubKey method to create a subkey with write access; 
        'the new key is stored in the registry the moment it is created. 
        'Use the SetValue method to store a value in the key.

        'Create main company key
        Dim curSoftware As RegistryKey

        curSoftware = My.Computer.Registry.LocalMachine.OpenSubKey("Software", True)
        If Not curSoftware.GetSubKeyNames.Contains("1234 LanraRix") Then
            curSoftware.CreateSubKey("1234 LanraRix")
        End If

        'Create product specific key
        curSoftware = My.Computer.Registry.LocalMachine.OpenSubKey("Software\1234 LanraRix", True)
        If Not curSoftware.GetSubKeyNames.Contains(MyProductName) Then
            curSoftware.CreateSubKey(MyProductName)
        End If

        'Add registry entries with info
        curSoftware = My.Computer.Registry.LocalMachine.OpenSubKey("Software\1234 LanraRix\" & _
                        MyProductName, True)

        ' These checks look at subkey names, while SetValue writes values, so all three values are
        ' written on every call.
        If Not curSoftware.GetSubKeyNames.Contains("InstallPath") Then
            ' Stores the parent of the startup folder, for example "C:\Apps\Tool\bin" becomes
            ' "C:\Apps\Tool".
            curSoftware.SetValue("InstallPath", Application.StartupPath.Substring(0, Application.StartupPath.LastIndexOf("\")))
        End If

        If Not curSoftware.GetSubKeyNames.Contains("ProductID") Then
            curSoftware.SetValue("ProductID", MyProductName)
        End If

        If Not curSoftware.GetSubKeyNames.Contains("ProductKey") Then
            curSoftware.SetValue("ProductKey", MyProductKey)
        End If

        curSoftware.Close()

    End Sub

#End Region

    ''' <summary>
    ''' Shows its own error box, so callers add none. Any reply other than exact "True" counts as no
    ''' connection.
    ''' </summary>
    Private Function hasConnectionToWebService()

        Try

            If WS.ConnectionCheck = "True" Then
                Return True
            Else
                MsgBox("A connection problem occurred." & vbCrLf & vbCrLf & _
                       "Please make sure you have an internet connection before trying to validate your product.  " & _
                       "If you do have an internet connection our server may be down.  " & _
                       "Rest asure we are addressing the issue to resolve the issue as soon as possible.  ", _
                       MsgBoxStyle.Critical, "Error")
                Return False
            End If

        Catch ee As Exception

            'This means no internet conection, should not check then
            Debug.WriteLine("No Internet Connection")
            MsgBox("A connection problem occurred." & vbCrLf & vbCrLf & _
                   "Please make sure you have an internet connection before trying to validate your product.  " & _
                   "If you do have an internet connection our server may be down.  " & _
                   "Rest asure we are addressing the issue to resolve the issue as soon as possible.  ", _
                   MsgBoxStyle.Critical, "Error")
            Return False

        End Try

    End Function

End Class
