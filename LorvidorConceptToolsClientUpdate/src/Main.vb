Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.Threading
Imports Lorvidor.Concept.Tools.ClientUpdate.Environment
Imports Lorvidor.Concept.Tools.ClientUpdate.Globalization

Public Class Main
    Private Property Resource As StringResources

    ''' <summary>
    ''' A value of 0 means no --pid was given, so the update starts without waiting for a process.
    ''' </summary>
    Private _pid As Integer = 0
    Private _rootPathCommandLine As String = Nothing
    Private _appPath As String = Nothing
    ''' <summary>
    ''' Set by Cancel in a dialog, by a key press or by closing the window. When it is True at
    ''' close, the rollback runs and the application is not relaunched.
    ''' </summary>
    Private _cancelUpdate As Boolean = False

    Private _rootPath As String = String.Empty
    Private _rollbackPath As String = String.Empty
    ''' <summary>
    ''' Holds the destination paths that FormClosed tries to restore from their backups when the
    ''' update is cancelled.
    ''' </summary>
    Private ReadOnly _rollbackFiles As New List(Of String)

    Private Sub Main_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        Dim locale As String = Nothing

        ' Only --pid, --locale/-l, --root and --app are used; other keys are ignored. A --pid
        ' value that is not a number makes Convert.ToInt32 throw.
        Dim args = CommandLine.Split(System.Environment.CommandLine, "-"C)
        For Each key In args.Keys
            Select Case key
                Case "--pid"
                    _pid = Convert.ToInt32(args(key))
                Case "--locale", "-l"
                    locale = args(key)
                Case "--root"
                    _rootPathCommandLine = args(key)
                Case "--app"
                    _appPath = args(key)
            End Select
        Next

        Resource = New StringResources("Lorvidor.Concept.Tools.ClientUpdate.Resources", locale)
    End Sub

    Private Sub Main_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' The whole update runs on the UI thread. The form stays responsive only through the
        ' Application.DoEvents calls inside UpdateClient.
        UpdateClient()

        Application.Exit()
        ' Application.Exit has already raised FormClosing, which runs FormClosed and any rollback,
        ' so _cancelUpdate is final here.
        If _appPath IsNot Nothing And Not _cancelUpdate Then
            Process.Start(_appPath)
        End If
    End Sub

    ''' <summary>
    ''' Gets the relative path of a given file or directory relative to another.
    ''' </summary>
    ''' <param name="fullPath">The path to convert to a relative path.</param>
    ''' <param name="basePath">The base path used to determine the relative path.</param>
    ''' <returns>The relative path based on the specified base path.</returns>
    Public Function GetRelativePath(ByVal fullPath As String, ByVal basePath As String) As String
        ' Without the trailing backslash, Uri treats the last segment as a file name rather than a
        ' folder. For example, base C:\App and full path C:\App\bin\x.dll give bin/x.dll, which
        ' becomes bin\x.dll.
        If Not basePath.EndsWith("\") Then basePath += "\"
        Dim pathUri As New Uri(basePath)
        Dim fullPathUri As New Uri(fullPath)
        Return pathUri.MakeRelativeUri(fullPathUri).ToString().Replace("/", "\")
    End Function

    Private Sub UpdateClient()
        ' Waits for the process given by --pid to end. Each round checks it up to six times,
        ' sleeping 1+2+3+4+5 = 15 seconds in total. If it is still running, the user chooses
        ' between OK, which waits another round, and Cancel, which aborts. GetProcessById throws
        ' when no such process exists, and the catch counts that as exited.
        If _pid > 0 Then
            ProgressLabel.Text = Resource(8)
            Application.DoEvents()

            Dim processNotFound As Boolean = False
            Dim runningProcess As Process = Nothing
            Do
                Dim attempts = 0
                Do
                    Try
                        runningProcess = Process.GetProcessById(_pid)
                        processNotFound = runningProcess.HasExited
                        If processNotFound Then Exit Do

                        attempts += 1
                        If attempts > 5 Then Exit Do

                        Thread.Sleep(attempts * 1000)
                    Catch ex As Exception
                        processNotFound = True
                        Exit Do
                    End Try
                Loop
                If processNotFound Then Exit Do

                ' runningProcess is set here, because processNotFound is False only after
                ' GetProcessById succeeded.
                If MessageBox.Show(Me, Resource(1, runningProcess.ProcessName), Text, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = DialogResult.Cancel Then
                    _cancelUpdate = True
                    Application.Exit()
                    Exit Sub
                End If
            Loop While Not processNotFound
        End If

        Dim updatePath As String = If(_rootPathCommandLine, Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location))

        Dim filesInfo As IEnumerable(Of String)
        Try
            ' Each line has the form source>destination>ticks. The source is the download address,
            ' the destination is a file path used as written, and the ticks are the UTC last-write
            ' time.
            filesInfo = File.ReadAllLines(Path.Combine(updatePath, "clientupdate.info"))
        Catch ex As Exception
            MessageBox.Show(Resource(4), Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Application.Exit()
            Exit Sub
        End Try

        ' Backups keep their paths relative to the parent of the update folder, so destinations
        ' outside that parent do not map cleanly under _rollbackPath.
        _rootPath = Path.Combine(updatePath, "..")

        ProgressBar.Minimum = 0
        ' The bar has one step for the backup phase plus one step for each manifest line.
        ProgressBar.Maximum = filesInfo.Count + 1
        ProgressBar.Value = 0

        Try
            ProgressLabel.Text = Resource(6)
            Application.DoEvents()

            _rollbackPath = Path.Combine(updatePath, "_rollback")

            Try
                ' Errors are ignored so that a missing folder from an earlier run does not stop
                ' the update.
                Directory.Delete(_rollbackPath, True)
            Catch ex As Exception
            End Try
            Directory.CreateDirectory(_rollbackPath)

            ' Only destinations that already exist are backed up. Any failure here aborts before a
            ' single file is downloaded.
            For Each fileInfo In filesInfo
                Dim destinationFileName = fileInfo.Split(">"c)(1)

                If File.Exists(destinationFileName) Then
                    Dim rollbackFileName = Path.Combine(_rollbackPath, GetRelativePath(destinationFileName, _rootPath))
                    Directory.CreateDirectory(Path.GetDirectoryName(rollbackFileName))

                    Copy(destinationFileName, rollbackFileName)
                End If
            Next

            ProgressBar.Value += 1
            Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show(Resource(5), Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Application.Exit()
            Exit Sub
        End Try

        For Each fileInfo In filesInfo
            Dim sourceFileName As String = fileInfo.Split(">"c)(0)
            Dim destinationFileName As String = fileInfo.Split(">"c)(1)
            Dim lastWriteTimeUtcTicks = Convert.ToInt64(fileInfo.Split(">"c)(2))

            ProgressLabel.Text = Resource(2, Path.GetFileName(destinationFileName))
            Application.DoEvents()

            Using webClient As New WebClient
                Dim downloaded As Boolean = False
                ' Retries the same file until it downloads or the user picks Cancel in the error
                ' dialog.
                Do
                    Try
                        Directory.CreateDirectory(Path.GetDirectoryName(destinationFileName))
                        If File.Exists(destinationFileName) Then
                            ' Clears the read-only and other attributes so that DownloadFile can
                            ' overwrite the file.
                            File.SetAttributes(destinationFileName, FileAttributes.Normal)
                        End If
                        webClient.DownloadFile(sourceFileName, destinationFileName)

                        ' Sets the timestamp to the manifest's ticks rather than the download
                        ' time.
                        File.SetLastWriteTimeUtc(destinationFileName, New Date(lastWriteTimeUtcTicks))

                        downloaded = True
                        ' Each file is recorded as soon as it is replaced, so a later cancel
                        ' restores it from its backup.
                        _rollbackFiles.Add(destinationFileName)
                    Catch ex As Exception
                        If MessageBox.Show(Me, Resource(3, Path.GetFileName(destinationFileName), ex.Message), Text, MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = DialogResult.Cancel Then
                            If Not File.Exists(destinationFileName) Then _rollbackFiles.Add(destinationFileName)
                            _cancelUpdate = True
                        End If
                    End Try
                Loop Until downloaded Or _cancelUpdate
            End Using

            ProgressBar.Value += 1
            Application.DoEvents()

            ' A cancel made by key press or window close is seen only here, after the current file
            ' has finished.
            If _cancelUpdate Then
                Application.Exit()
                Exit Sub
            End If
        Next
    End Sub

    Private Sub Main_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing the window by the user only sets the flag. For an Application.Exit call, the
        ' handler is removed first so that FormClosed runs exactly once, directly from here.
        If e.CloseReason <> CloseReason.ApplicationExitCall Then
            _cancelUpdate = True
        Else
            RemoveHandler FormClosed, AddressOf Main_FormClosed
            Main_FormClosed(sender, New FormClosedEventArgs(e.CloseReason))
        End If
    End Sub

    Private Sub Main_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' And binds tighter than Or, so the test is Escape, or C together with Control.
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.C And e.Modifiers = Keys.Control Then
            _cancelUpdate = True
        End If
    End Sub

    Private Sub Main_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If _cancelUpdate Then
            Try
                ' Rollback
                For Each fileName In _rollbackFiles
                    Dim rollbackFileName = Path.Combine(_rollbackPath, GetRelativePath(fileName, _rootPath))
                    If File.Exists(rollbackFileName) Then Copy(rollbackFileName, fileName)
                Next
            Catch ex As Exception
                ' The first failed restore stops the remaining restores.
                MessageBox.Show(Me, Resource(7), Text, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End Try
        End If

        Try
            ' The backup folder is removed whether the update finished or was rolled back.
            If Directory.Exists(_rollbackPath) Then
                Directory.Delete(_rollbackPath, True)
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
