Imports Lorvidor.Concept.Tools.ClientUpdate.Environment
Imports Lorvidor.Concept.Tools.ClientUpdate.Globalization

Public Class RulesTests
    <Fact>
    Public Sub CommandLineSplitKeepsTheSpacesOfAQuotedValue()
        Dim args = CommandLine.Split("/opt/update/LorvidorConceptToolsClientUpdate.exe --root ""/tmp/client files/bin"" --pid 42 -l en", "-"c)

        Assert.Equal({"--root", "--pid", "-l"}, args.Keys)
        Assert.Equal({"/tmp/client files/bin", "42", "en"}, args.Values)
    End Sub

    <Fact>
    Public Sub MessagesAreItalianByDefaultAndEnglishForEn()
        Threading.Thread.CurrentThread.CurrentUICulture = System.Globalization.CultureInfo.InvariantCulture
        Dim italian = New StringResources("Lorvidor.Concept.Tools.ClientUpdate.Resources", Nothing)
        Dim english = New StringResources("Lorvidor.Concept.Tools.ClientUpdate.Resources", "en")

        Assert.Equal("Errore durante il download di a.dll: timeout", italian(3, "a.dll", "timeout"))
        Assert.Equal("Error downloading a.dll: timeout", english(3, "a.dll", "timeout"))
    End Sub
End Class
