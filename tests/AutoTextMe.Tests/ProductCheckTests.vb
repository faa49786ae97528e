Imports Microsoft.Win32
Imports System.Reflection

''' <summary>
''' Jobs 2, 3 and 4: the product check reads the stored key and the trial value through
''' ProductCheckCommonFunctions, and the update check asks, against the licence stand-in.
''' </summary>
Public Class ProductCheckTests

    ''' <summary>
    ''' A product name of its own, so the registry entries these tests make don't touch the
    ''' program's.
    ''' </summary>
    Private Const TestProduct As String = "ProductCheckTests"
    ''' <summary>Application.ProductVersion as AutoTextMe reads it (in a test it gives the calling assembly's).</summary>
    Private Shared ReadOnly ProgramVersion As String = GetType(ProductCheckForm).Assembly.GetCustomAttribute(Of AssemblyInformationalVersionAttribute)().InformationalVersion

    ''' <summary>Lays out a start date as SetRegistryTrial does, with 5 for every random digit.</summary>
    Private Shared Function TrialValue(ByVal Start As Date) As String
        ' The result is 20 characters; counting from 0, the year's digits sit at 4, 12, 2 and 17
        ' from thousands to units, the month's at 14 and 5, and the day's at 8 and 15.
        Dim Y = Start.ToString("yyyy"), M = Start.ToString("MM"), D = Start.ToString("dd")
        Return "55" & Y(2) & "5" & Y(0) & M(1) & "55" & D(0) & "555" & Y(1) & "5" & M(0) & D(1) & "5" & Y(3) & "55"
    End Function

    <Fact>
    Public Sub DaysLeftCountFromTheStartDateInTheTrialValue()
        ' Name is a value under HKLM\Software; with no value there, the trial counts as a full 30
        ' days.
        Dim Name = ProductCheckCommonFunctions.GetRegistryKeyNameTrial(TestProduct, "1.0")
        Using Software = Registry.LocalMachine.OpenSubKey("Software", True)
            Assert.Equal(30, ProductCheckCommonFunctions.GetDaysLeftTrial(TestProduct, "1.0"))
            Try
                ' A start of today leaves 30 days, one 31 days back gives -1, and a value with no
                ' readable date also gives -1.
                For Each Case_ In {New With {.Value = TrialValue(Date.Today), .Left = 30},
                                   New With {.Value = TrialValue(Date.Today.AddDays(-31)), .Left = -1},
                                   New With {.Value = "no date here", .Left = -1}}
                    Software.SetValue(Name, Case_.Value)
                    Assert.Equal(Case_.Left, ProductCheckCommonFunctions.GetDaysLeftTrial(TestProduct, "1.0"))
                Next
            Finally
                ' Each loop pass has set the value, so it exists to be removed.
                Software.DeleteValue(Name)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub StoredKeyIsRefusedByTheLicenceServer()
        ' Remembers whether the company key existed, so cleanup deletes only the product key then,
        ' or the whole company key the test created.
        Dim HadCompany = Registry.LocalMachine.OpenSubKey("Software\1234 LanraRix") IsNot Nothing
        Using Server As New LicenceStandIn, Product = Registry.LocalMachine.CreateSubKey("Software\1234 LanraRix\" & TestProduct)
            Try
                Product.SetValue("ProductKey", "ABCDE-12345")
                Dim Key As String = ""
                ' The stored key is read back through the ByRef argument, while CheckProductKey,
                ' asking the server LicenceStandIn started, returns False for it.
                Assert.True(ProductCheckCommonFunctions.CheckAndGetRegistryProductKey(TestProduct, Key))
                Assert.Equal("ABCDE-12345", Key)
                Assert.False(ProductCheckCommonFunctions.CheckProductKey(TestProduct))
            Finally
                Registry.LocalMachine.DeleteSubKeyTree(If(HadCompany, "Software\1234 LanraRix\" & TestProduct, "Software\1234 LanraRix"))
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TrialContinueWritesAValueThatReadsAsThirtyDaysLeft()
        Using Server As New LicenceStandIn, Form As New ProductCheckForm, Boxes As New MessageBoxCatcher
            ' The private product name is set by reflection, so the trial value is written under
            ' the test product's name.
            GetType(ProductCheckForm).GetField("TheProductName", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Form, TestProduct)
            Form.radTrial.Checked = True
            Dim Name = ProductCheckCommonFunctions.GetRegistryKeyNameTrial(TestProduct, ProgramVersion)
            Try
                ' The click handler runs directly with radTrial checked; it must close with OK,
                ' show no message, and leave a value that reads as a fresh trial.
                GetType(ProductCheckForm).GetMethod("cmdContinue_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form, {Form.cmdContinue, EventArgs.Empty})
                Assert.Equal(DialogResult.OK, Form.DialogResult)
                Assert.Empty(Boxes.Texts)
                Assert.Contains(Name, Registry.LocalMachine.OpenSubKey("Software").GetValueNames())
                Assert.Equal(30, ProductCheckCommonFunctions.GetDaysLeftTrial(TestProduct, ProgramVersion))
            Finally
                Using Software = Registry.LocalMachine.OpenSubKey("Software", True)
                    ' False lets cleanup pass when no value was written.
                    Software.DeleteValue(Name, False)
                End Using
            End Try
        End Using
    End Sub

    ''' <summary>Job 4: the update check that UpdateTimer and Preferences' Check for Update make.</summary>
    <Fact>
    Public Sub UpdateIsFoundOnlyWhenTheServerHasANewerVersion()
        ' Each case starts its own server with its newest version: 9.0 is newer, while an equal
        ' version isn't.
        For Each Case_ In {New With {.Newest = "9.0", .Update = True}, New With {.Newest = ProgramVersion, .Update = False}}
            Using Server As New LicenceStandIn(Case_.Newest), Form As New ProductCheckForm
                Assert.Equal(Case_.Update, Form.CheckForUpdate())
            End Using
        Next
    End Sub
End Class

''' <summary>
''' Runs stubs/LicenceServer on a free 127.0.0.1 port, with the newest version given, and points the
''' Activation service setting at it until Dispose.
''' </summary>
Friend Class LicenceStandIn
    Implements IDisposable

    Private ReadOnly Server As Process
    ''' <summary>
    ''' Read when the object is built, before the constructor points the setting elsewhere, so
    ''' Dispose can put it back.
    ''' </summary>
    Private ReadOnly OldUrl As String = Global.AutoTextMe.My.MySettings.Default.AutoTextMe_Activation_services

    Public Sub New(Optional ByVal NewestVersion As String = "1.0")
        Dim Port As Integer
        ' Port is filled by StartServer and goes into the URL.
        Server = StandIns.StartServer("LicenceServer", Port, NewestVersion)
        Global.AutoTextMe.My.MySettings.Default("AutoTextMe_Activation_services") = "http://127.0.0.1:" & Port & "/services.asmx"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Global.AutoTextMe.My.MySettings.Default("AutoTextMe_Activation_services") = OldUrl
        Server.Kill()
        Server.Dispose()
    End Sub
End Class
