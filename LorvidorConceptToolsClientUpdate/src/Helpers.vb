Imports System.IO
Imports System.Threading

Public Module Helpers
    ''' <summary>
    ''' Copies with overwrite and creates the destination folder first. Only an IOException (such as
    ''' a locked file) is retried; any other exception, and the IOException on the final attempt,
    ''' propagates to the caller.
    ''' </summary>
    Public Function Copy(ByVal sourceFileName As String, ByVal destFileName As String, Optional ByVal attempts As Integer = 5) As Boolean
        Try
            Dim destinationDirectory = Path.GetDirectoryName(destFileName)
            If Not Directory.Exists(destinationDirectory) Then
                Directory.CreateDirectory(destinationDirectory)
            End If

            Dim attempt = 0
            Do
                Try
                    File.Copy(sourceFileName, destFileName, True)
                    Exit Do
                Catch ex As IOException
                    attempt += 1
                    If attempt >= attempts Then Throw
                    ' The wait grows with each failure: with the default of 5 attempts it sleeps
                    ' 1, 2, 3 and 4 seconds, and the fifth failure rethrows.
                    Thread.Sleep(attempt * 1000)
                End Try
            Loop

            ' The function never returns False, since every failure throws.
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
End Module
