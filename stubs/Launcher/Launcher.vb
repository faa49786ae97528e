' Stands in for Windows' keyboard and the window the user types into, around AutoTextMe: runs
' AutoTextMe.exe in this process on a UI thread of its own and, from a timer on that thread, types
' the keys appended to a keys file through the Windows stand-in (libuser32.so), which calls the
' keyboard hook that AutoTextMe set, as Windows does, on that thread. The foreground window's text
' goes to a text file after each change.
' Usage: mono Launcher.exe <AutoTextMe.exe> <keys file> <text file>
' Keys file: lines of characters, typed as they are (the line ends are no keys), and key names in
' braces: {ENTER} {SPACE} {BACKSPACE} {UP} {DOWN} {LEFT} {RIGHT} {TAB} {ESC} {CAPSLOCK}.
' It also stands in for Windows' shell where Mono's fails: a web address or document given to
' Process.Start opens through xdg-open (see OpenThroughXdgOpen).
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Windows.Forms

Public Class Launcher

    Private Delegate Sub PasteProc()
    Private Declare Sub StandIn_Press Lib "user32" (ByVal vk As Integer)
    Private Declare Sub StandIn_Type Lib "user32" (ByVal c As Integer)
    Private Declare Sub StandIn_SetPaste Lib "user32" (ByVal fn As PasteProc)
    Private Declare Sub StandIn_Paste Lib "user32" (<MarshalAs(UnmanagedType.LPWStr)> ByVal text As String)
    Private Declare Function StandIn_Text Lib "user32" () As IntPtr
    Private Declare Function mono_runtime_set_main_args Lib "__Internal" (ByVal argc As Integer, ByVal argv As String()) As Integer

    Private Shared ReadOnly Names As New Dictionary(Of String, Integer) From {{"ENTER", &HD}, {"SPACE", &H20}, {"BACKSPACE", &H8}, {"UP", &H26}, {"DOWN", &H28}, {"LEFT", &H25}, {"RIGHT", &H27}, {"TAB", &H9}, {"ESC", &H1B}, {"CAPSLOCK", &H14}}
    ''' <summary>Ctrl+V in the foreground window pastes the clipboard's text.</summary>
    Private Shared ReadOnly Paste As PasteProc = Sub() StandIn_Paste(Clipboard.GetText())
    Private Shared KeysFile, TextFile, Written As String
    Private Shared Done As Integer
    Private Shared Program As String

    ''' <summary>
    ''' AutoTextMe runs in an application domain of its own, with its folder, its config file and
    ''' itself as the entry assembly, as if it had been started alone.
    ''' </summary>
    Shared Sub Main(ByVal Args As String())
        Dim Domain As AppDomain = AppDomain.CreateDomain("AutoTextMe", Nothing, New AppDomainSetup With {.ApplicationBase = Path.GetDirectoryName(Path.GetFullPath(Args(0))), .ConfigurationFile = Path.GetFullPath(Args(0)) & ".config"})
        Domain.CreateInstanceFrom(GetType(Launcher).Assembly.Location, GetType(Launcher).FullName, False, BindingFlags.Public Or BindingFlags.Instance, Nothing, {Args}, Nothing, Nothing)
        Environment.Exit(0)
    End Sub

    ''' <summary>Runs in AutoTextMe's domain until AutoTextMe ends.</summary>
    Public Sub New(ByVal Args As String())
        Program = Path.GetFullPath(Args(0))
        KeysFile = Args(1)
        TextFile = Args(2)
        File.WriteAllText(TextFile, "")
        CommandLine(Program)
        OpenThroughXdgOpen()
        Dim UI As New Thread(AddressOf RunProgram)
        UI.SetApartmentState(ApartmentState.STA)
        UI.Start()
        UI.Join()
    End Sub

    ''' <summary>
    ''' Runs AutoTextMe on this UI thread, with the timer that types the keys.
    ''' </summary>
    Private Shared Sub RunProgram()
        Dim Ticker As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler Ticker.Tick, AddressOf Ticker_Tick
        Ticker.Start()
        AppDomain.CurrentDomain.ExecuteAssembly(Program)
    End Sub

    ''' <summary>
    ''' Types the whole lines appended since the last tick, then writes the text if it changed. The
    ''' timer stops meanwhile, since a message box shown by the hook would tick it again.
    ''' </summary>
    Private Shared Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs)
        sender.Stop()
        Dim Typed As String = If(File.Exists(KeysFile), File.ReadAllText(KeysFile), "")
        Dim LineEnd As Integer = Typed.LastIndexOf(vbLf)
        If LineEnd >= Done Then
            Dim Lines As String = Typed.Substring(Done, LineEnd - Done).Replace(vbCr, "").Replace(vbLf, "")
            Done = LineEnd + 1
            TypeKeys(Lines)
        End If
        Dim Text As String = ForegroundText()
        If Text <> Written Then
            File.WriteAllText(TextFile, Text)
            Written = Text
        End If
        sender.Start()
    End Sub

    ''' <summary>
    ''' Makes these the process's command line, as Windows starts a program with its own file
    ''' first; Mono takes Application.ExecutablePath and StartupPath from it.
    ''' </summary>
    Public Shared Sub CommandLine(ByVal ParamArray Args As String())
        mono_runtime_set_main_args(Args.Length, Args)
    End Sub

    ''' <summary>
    ''' Mono's shell execute (Process.Start of a web address or a document) runs the file as a
    ''' program, and when it is none, looks for xdg-open but gives up before running it (Mono 6.8).
    ''' This runs xdg-open there instead, as Windows' shell opens the file without waiting for it.
    ''' A file's backslash path, which Mono reads with MONO_IOMAP, goes to xdg-open with slashes.
    ''' </summary>
    Public Shared Sub OpenThroughXdgOpen()
        Dim ShellExecute As MethodInfo = GetType(Process).GetMethod("StartWithShellExecuteEx", BindingFlags.NonPublic Or BindingFlags.Instance)
        Call New HarmonyLib.Harmony("Launcher").Patch(ShellExecute, finalizer:=New HarmonyLib.HarmonyMethod(GetType(Launcher), "XdgOpen"))
    End Sub

    Private Shared Function XdgOpen(ByVal startInfo As ProcessStartInfo, ByVal __exception As Exception, ByRef __result As Boolean) As Exception
        If Not TypeOf __exception Is System.ComponentModel.Win32Exception Then Return __exception
        Dim Target As String = If(File.Exists(startInfo.FileName), startInfo.FileName.Replace("\", "/"), startInfo.FileName)
        Process.Start(New ProcessStartInfo("xdg-open", """" & Target & """") With {.UseShellExecute = False})
        __result = True
        Return Nothing
    End Function

    ''' <summary>Types keys written as in the keys file, down and up, through the hook if one is set.</summary>
    Public Shared Sub TypeKeys(ByVal Keys As String)
        StandIn_SetPaste(Paste)
        For Each Key As Match In Regex.Matches(Keys, "\{([A-Z]+)\}|.")
            If Names.ContainsKey(Key.Groups(1).Value) Then
                StandIn_Press(Names(Key.Groups(1).Value))
            Else
                For Each c As Char In Key.Value
                    StandIn_Type(AscW(c))
                Next
            End If
        Next
    End Sub

    Public Shared Function ForegroundText() As String
        Return Marshal.PtrToStringUni(StandIn_Text())
    End Function

End Class
