' Mono's Windows Forms crashes when two threads make forms or message boxes at once, and the
' tests share My.Settings' file, so the test classes run one after another.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Closes each message box that the code under test shows and keeps its text. Create it on the
''' thread that will show the boxes: its timer ticks inside their modal loop.
''' </summary>
Friend Class MessageBoxCatcher
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    ''' <summary>The answer given to Yes/No boxes.</summary>
    Public Answer As DialogResult = DialogResult.Yes
    Private WithEvents Ticker As New Timer With {.Interval = 50}

    Public Sub New()
        Ticker.Start()
    End Sub

    Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If box.GetType().Name = "MessageBoxForm" AndAlso box.Visible Then
                Texts.Add(CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)))
                box.DialogResult = Answer
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub
End Class

''' <summary>
''' Writes .atml list files into a folder of the test's own, deleted on Dispose.
''' </summary>
Friend Class ListFolder
    Implements IDisposable

    Public ReadOnly Path As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(Path)
    End Sub

    ''' <summary>Writes rows of code, text and group to a list file and returns its path.</summary>
    Public Function WriteList(ByVal Name As String, ByVal ParamArray Rows As String()()) As String
        Dim File As String = IO.Path.Combine(Path, Name)
        Dim Xml As New Text.StringBuilder("<?xml version=""1.0""?>" & vbCrLf & "<AutoTextMe_List>" & vbCrLf)
        For Each Row In Rows
            Xml.Append(vbTab & "<AutoText>" & vbCrLf)
            Xml.Append(vbTab & vbTab & "<Code>" & Security.SecurityElement.Escape(Row(0)) & "</Code>" & vbCrLf)
            Xml.Append(vbTab & vbTab & "<Code_Text>" & Security.SecurityElement.Escape(Row(1)) & "</Code_Text>" & vbCrLf)
            Xml.Append(vbTab & vbTab & "<Code_Group>" & Security.SecurityElement.Escape(If(Row.Length > 2, Row(2), "")) & "</Code_Group>" & vbCrLf)
            Xml.Append(vbTab & "</AutoText>" & vbCrLf)
        Next
        Xml.Append("</AutoTextMe_List>" & vbCrLf)
        IO.File.WriteAllText(File, Xml.ToString())
        Return File
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Path, True)
    End Sub
End Class

''' <summary>
''' Starts a server stand-in of stubs/ (built there by stubs/build) with mono on a free 127.0.0.1
''' port, which goes first on its command line, and waits for the line it prints once listening.
''' </summary>
Friend Module StandIns
    Function StartServer(ByVal Name As String, ByRef Port As Integer, ByVal Args As String) As Process
        Dim Repo As String = AppDomain.CurrentDomain.BaseDirectory
        While Not Directory.Exists(Path.Combine(Repo, "stubs"))
            Repo = Path.GetDirectoryName(Repo.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Dim Free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Free.Start()
        Port = CType(Free.LocalEndpoint, Net.IPEndPoint).Port
        Free.Stop()
        Dim Server As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Repo, "stubs", Name, "bin", Name & ".exe") & """ " & Port & " " & Args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Server.StandardOutput.ReadLine()
        Return Server
    End Function
End Module

''' <summary>
''' Applies the launcher's patch that hands the shell's documents and web addresses to xdg-open,
''' and puts first on PATH an xdg-open that notes each one it is given; PATH is restored on Dispose.
''' </summary>
Friend Class XdgOpenRecorder
    Implements IDisposable

    Private ReadOnly Folder As New ListFolder
    Private ReadOnly Opened As String = Path.Combine(Folder.Path, "opened.txt")
    Private ReadOnly OldPath As String = Environment.GetEnvironmentVariable("PATH")

    Public Sub New()
        File.WriteAllText(Path.Combine(Folder.Path, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$@"" >> """ & Opened & """" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(Folder.Path, "xdg-open") & """").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", Folder.Path & ":" & OldPath)
        Launcher.Launcher.OpenThroughXdgOpen()
    End Sub

    ''' <summary>Waits up to ten seconds for that many opened documents or addresses and returns them sorted.</summary>
    Public Function WaitFor(ByVal Count As Integer) As String()
        Dim Deadline As Date = Now.AddSeconds(10)
        While (Not File.Exists(Opened) OrElse File.ReadAllLines(Opened).Length < Count) AndAlso Now < Deadline
            Threading.Thread.Sleep(50)
        End While
        Return File.ReadAllLines(Opened).OrderBy(Function(Line) Line).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("PATH", OldPath)
        Folder.Dispose()
    End Sub
End Class
