Imports System.IO
Imports Xunit

Public Class GestioneErroreTest
    <Fact>
    Public Sub ErroreOrdinarioRiportato()
        Dim sCartella As String = Path.Combine(Path.GetTempPath(), "ZallaFenGestioneErrore")
        Directory.CreateDirectory(sCartella)
        ' Listing the folder first lets Single find the one report this call adds; none or several
        ' new files fail the test.
        Dim aPrima As String() = Directory.GetFiles(sCartella)
        Assert.Equal("Y", clsFileXmlIva2019.GestioneERRORE(5, "Chiamata di procedura non valida", "Prova"))
        Dim sTesto As String = File.ReadAllText(Directory.GetFiles(sCartella).Except(aPrima).Single())
        ' The report must name the program, the procedure, and the error number with its text.
        Assert.Contains("Programma: IVAPeriodica2019", sTesto)
        Assert.Contains("GestioneErrore: Prova", sTesto)
        Assert.Contains("Errore: 5, Chiamata di procedura non valida", sTesto)
    End Sub
End Class
