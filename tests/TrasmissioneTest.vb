Imports System.IO
Imports System.Text.RegularExpressions
Imports Xunit

Public Class TrasmissioneTest
    ''' <summary>Runs the built program in sCartella as a user does and returns what it prints.</summary>
    Private Function Esegui(sCartella As String, ParamArray aArgomenti As String()) As String
        Dim sProgramma As String = GetType(IVAPeriodica2019.TrasmettiRequest).Assembly.Location
        ' Arguments are joined with spaces, so an empty sAmbiente adds only a trailing space and
        ' the program sees two arguments; the working folder is where IVA.xml is read and the
        ' notification is written.
        Dim oAvvio As New ProcessStartInfo("mono", """" & sProgramma & """ " & String.Join(" ", aArgomenti)) With {.WorkingDirectory = sCartella, .UseShellExecute = False, .RedirectStandardOutput = True}
        Using oProcesso As Process = Process.Start(oAvvio)
            Return oProcesso.StandardOutput.ReadToEnd()
        End Using
    End Function

    ''' <summary>
    ''' Each case sends in one environment and asks the other; each host has its own clsServizio
    ''' with its own list, so the other environment answers SF03.
    ''' </summary>
    <Theory>
    <InlineData("", "test")>
    <InlineData("test", "")>
    Public Sub TrasmettiEdEsito(sAmbiente As String, sAltroAmbiente As String)
        ' Port 8750 is freed in Finally, so the second case can open the same addresses again.
        Dim aServizi As ServiceModel.ServiceHost() = SdITrasmissioneFile.ApriServizi()
        Try
            Dim sCartella As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
            File.WriteAllText(Path.Combine(sCartella, "IVA.xml"), "<Fornitura/>")
            Dim sIDFile As String = Regex.Match(Esegui(sCartella, "trasmetti", "IVA.xml", sAmbiente), "IDFile: (\d+)").Groups(1).Value
            Assert.NotEqual("", sIDFile)
            Dim sEsito As String = Esegui(sCartella, "esito", sIDFile, sAmbiente)
            Assert.Contains("Esito: SF02", sEsito)
            ' The program writes the notification relative to its working folder, so it must
            ' appear in sCartella.
            Assert.True(File.Exists(Path.Combine(sCartella, Regex.Match(sEsito, "Notifica: (\S+)").Groups(1).Value)))
            Assert.Contains("Esito: SF03", Esegui(sCartella, "esito", sIDFile, sAltroAmbiente))
        Finally
            For Each oServizio As ServiceModel.ServiceHost In aServizi
                oServizio.Close()
            Next
        End Try
    End Sub
End Class
