Imports System.Globalization
Imports System.Resources

Namespace Globalization
    Public Class StringResources
        Private ReadOnly _resourceManager As ResourceManager
        Private ReadOnly _culture As CultureInfo

        ''' <param name="baseName">The name of the resources that hold the strings, in this program's assembly.</param>
        ''' <param name="locale">The culture to show the strings in; Nothing for the user's UI culture.</param>
        Public Sub New(ByVal baseName As String, ByVal locale As String)
            _resourceManager = New ResourceManager(baseName, GetType(StringResources).Assembly)
            _culture = If(locale Is Nothing, CultureInfo.CurrentUICulture, New CultureInfo(locale))
        End Sub

        ''' <summary>
        ''' Gets the string with the given number, with the arguments formatted in.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal number As Integer, ByVal ParamArray args() As Object) As String
            Get
                Return String.Format(_culture, _resourceManager.GetString(number.ToString(), _culture), args)
            End Get
        End Property
    End Class
End Namespace
