' Stand-in for the maker's library ZallaFenGestioneErrore, which is not to be had: instead of sending
' the report to the maker's error service, it files it in the folder ZallaFenGestioneErrore under the temp folder.
Imports System.IO

Public Class clsZallaFenGestioneErrore
    ''' <summary>Writes sMessaggio into a new text file; "Y" when written, "N" when it can't write.</summary>
    Public Function GestioneErroreRest_Y_N(sMessaggio As String) As String
        Try
            Dim sCartella As String = Path.Combine(Path.GetTempPath(), "ZallaFenGestioneErrore")
            Directory.CreateDirectory(sCartella)
            File.WriteAllText(Path.Combine(sCartella, Guid.NewGuid().ToString() & ".txt"), sMessaggio)
            Return "Y"
        Catch ex As Exception
            Return "N"
        End Try
    End Function
End Class
