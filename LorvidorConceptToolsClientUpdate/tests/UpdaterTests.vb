Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' Runs the built updater under Mono on the display in DISPLAY, and answers its message boxes with xdotool as a user does.
''' </summary>
Public Class UpdaterTests
    Implements IDisposable

    Private Const Title = "Lorvidor Concept Client Update"
    Private Shared ReadOnly LastWriteTime As New Date(2020, 1, 2, 3, 4, 5, DateTimeKind.Utc)
    Private ReadOnly _folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private ReadOnly _root As String = Directory.CreateDirectory(Path.Combine(_folder, "update")).FullName
    Private ReadOnly _started As String = Path.Combine(_folder, "started")
    Private ReadOnly _app As String = Path.Combine(_folder, "app.sh")

    Public Sub New()
        File.WriteAllText(_app, $"#!/bin/sh{vbLf}touch '{_started}'{vbLf}")
        Process.Start("chmod", $"+x ""{_app}""").WaitForExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(_folder, True)
    End Sub

    ''' <summary>Writes a client file with the given text and returns its path.</summary>
    Private Function ClientFile(ByVal name As String, ByVal text As String) As String
        Dim fileName = Path.Combine(_folder, name)
        File.WriteAllText(fileName, text)
        Return fileName
    End Function

    Private Sub WriteInfo(ParamArray lines() As String)
        File.WriteAllLines(Path.Combine(_root, "clientupdate.info"), lines)
    End Sub

    Private Function Start(ByVal arguments As String) As Process
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LorvidorConceptToolsClientUpdate.exe")
        Return Process.Start(New ProcessStartInfo("mono", $"""{exe}"" --root ""{_root}"" --app ""{_app}"" {arguments}") With {.UseShellExecute = False})
    End Function

    Private Shared Sub Ended(ByVal updater As Process)
        Assert.True(updater.WaitForExit(60000), "the updater did not end")
    End Sub

    Private Shared Function Xdotool(ByVal arguments As String) As String
        Using xdotoolProcess = Process.Start(New ProcessStartInfo("xdotool", arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim output = xdotoolProcess.StandardOutput.ReadToEnd()
            xdotoolProcess.WaitForExit()
            Return output
        End Using
    End Function

    Private Shared Function Windows() As String()
        Return Xdotool($"search --name ""{Title}""").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>Waits until the updater shows the given number of windows and returns the newest.</summary>
    Private Shared Function Shown(Optional ByVal windowCount As Integer = 2) As String
        Dim timeout = Date.Now.AddSeconds(60)
        Do While Windows().Length < windowCount
            Assert.True(Date.Now < timeout, "no window to answer")
            Thread.Sleep(200)
        Loop
        Thread.Sleep(500)
        Return Windows().Last()
    End Function

    ''' <summary>Types the key into the newest window and, for a message box, waits until it is gone.</summary>
    Private Shared Sub Press(ByVal key As String, Optional ByVal windowCount As Integer = 2)
        Dim window = Shown(windowCount)
        Xdotool($"windowfocus --sync {window}")
        Xdotool($"key {key}")
        Do While windowCount > 1 AndAlso Windows().Contains(window)
            Thread.Sleep(200)
        Loop
    End Sub

    ''' <summary>Serves the files of a folder on 127.0.0.1; a request for a file named "slow" waits until released.</summary>
    Private Function Serve(ByVal slow As ManualResetEvent) As String
        Dim portFinder As New TcpListener(IPAddress.Loopback, 0)
        portFinder.Start()
        Dim prefix = $"http://127.0.0.1:{CType(portFinder.LocalEndpoint, IPEndPoint).Port}/"
        portFinder.Stop()
        Dim listener As New HttpListener()
        listener.Prefixes.Add(prefix)
        listener.Start()
        Dim server As New Thread(
            Sub()
                Do
                    Dim context = listener.GetContext()
                    Dim name = context.Request.Url.AbsolutePath.TrimStart("/"c)
                    If name = "slow" Then slow.WaitOne()
                    Dim content = File.ReadAllBytes(Path.Combine(_folder, name))
                    context.Response.OutputStream.Write(content, 0, content.Length)
                    context.Response.Close()
                Loop
            End Sub) With {.IsBackground = True}
        server.Start()
        Return prefix
    End Function

    Private Sub AssertRolledBack(ParamArray fileNames() As String)
        For Each fileName In fileNames
            Assert.Equal("old", File.ReadAllText(fileName))
        Next
        Assert.False(Directory.Exists(Path.Combine(_root, "_rollback")))
        Assert.False(File.Exists(_started))
    End Sub

    <Fact>
    Public Sub UpdateReplacesEachFileFromHttpOrPathAndStartsTheApp()
        Dim url = Serve(Nothing)
        ClientFile("a.new", "new a")
        ClientFile("b.new", "new b")
        Dim a = ClientFile("a.dll", "old")
        Dim b = Path.Combine(_folder, "lib", "b.dll")
        WriteInfo($"{url}a.new>{a}>{LastWriteTime.Ticks}", $"{Path.Combine(_folder, "b.new")}>{b}>{LastWriteTime.Ticks}")

        Ended(Start(""))

        Assert.Equal("new a", File.ReadAllText(a))
        Assert.Equal("new b", File.ReadAllText(b))
        Assert.Equal(LastWriteTime, File.GetLastWriteTimeUtc(b))
        Assert.False(Directory.Exists(Path.Combine(_root, "_rollback")))
        Assert.True(File.Exists(_started))
    End Sub

    <Fact>
    Public Sub UpdateWaitsForTheClientAndGoesOnOnceItEnds()
        Dim a = ClientFile("a.dll", "old")
        WriteInfo($"{ClientFile("a.new", "new")}>{a}>{LastWriteTime.Ticks}")
        Dim client = Process.Start("sleep", "120")

        Dim updater = Start($"--pid {client.Id}")
        Shown()
        client.Kill()
        client.WaitForExit()
        Press("Return")
        Ended(updater)

        Assert.Equal("new", File.ReadAllText(a))
    End Sub

    <Fact>
    Public Sub CancelWhileTheClientRunsQuitsWithoutUpdating()
        Dim a = ClientFile("a.dll", "old")
        WriteInfo($"{ClientFile("a.new", "new")}>{a}>{LastWriteTime.Ticks}")
        Using client = Process.Start("sleep", "120")
            Dim updater = Start($"--pid {client.Id}")
            Press("Escape")
            Ended(updater)
            client.Kill()
        End Using

        Assert.Equal("old", File.ReadAllText(a))
        Assert.False(File.Exists(_started))
    End Sub

    <Fact>
    Public Sub EscapeDuringTheDownloadsRestoresTheReplacedFiles()
        Dim release As New ManualResetEvent(False)
        Dim url = Serve(release)
        ClientFile("slow", "new")
        Dim a = ClientFile("a.dll", "old")
        Dim b = ClientFile("b.dll", "old")
        WriteInfo($"{url}slow>{a}>{LastWriteTime.Ticks}", $"{url}slow>{b}>{LastWriteTime.Ticks}")

        Dim updater = Start("")
        Press("Escape", 1)
        release.Set()
        Ended(updater)

        AssertRolledBack(a, b)
    End Sub

    <Fact>
    Public Sub CancelAfterAFailedDownloadRestoresTheReplacedFiles()
        Dim source = ClientFile("a.new", "new")
        Dim a = ClientFile("a.dll", "old")
        Dim b = ClientFile("b.dll", "old")
        WriteInfo($"{source}>{Path.Combine(_folder, "added.dll")}>{LastWriteTime.Ticks}", $"{source}>{a}>{LastWriteTime.Ticks}", $"{Path.Combine(_folder, "missing")}>{b}>{LastWriteTime.Ticks}")

        Dim updater = Start("")
        Press("Return")
        Press("Escape")
        Ended(updater)

        AssertRolledBack(a, b)
    End Sub

    <Fact>
    Public Sub MissingInfoFileIsToldAndEndsTheProgram()
        Dim updater = Start("--locale en")
        Press("Return")
        Ended(updater)

        Assert.False(Directory.Exists(Path.Combine(_root, "_rollback")))
    End Sub
End Class
