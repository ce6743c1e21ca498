Imports System.Text.RegularExpressions

Namespace Environment
    Public Class CommandLine
        ''' <summary>
        ''' Splits a command line into its switches, each keyed as written (with its prefix) and paired with the value that follows it.
        ''' </summary>
        ''' <param name="commandLine">The whole command line; its first part, the program's path, is no switch.</param>
        ''' <param name="prefix">The character that starts a switch.</param>
        ''' <returns>The switches with their values; a switch with no value holds Nothing.</returns>
        Public Shared Function Split(ByVal commandLine As String, ByVal prefix As Char) As Dictionary(Of String, String)
            Dim parts = Regex.Matches(commandLine, "(?:""[^""]*""|\S)+").Cast(Of Match)().Select(Function(m) m.Value.Replace("""", "")).Skip(1).ToList()
            Dim switches As New Dictionary(Of String, String)

            For i = 0 To parts.Count - 1
                If parts(i).StartsWith(prefix) Then
                    switches(parts(i)) = If(i + 1 < parts.Count AndAlso Not parts(i + 1).StartsWith(prefix), parts(i + 1), Nothing)
                End If
            Next

            Return switches
        End Function
    End Class
End Namespace
