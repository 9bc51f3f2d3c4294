' Stand-in for the tax agency's file-transmission service (SdITrasmissioneFile), production and test:
' it keeps the transmitted files in memory and answers Esito with a small XML receipt.
Imports System.ServiceModel
Imports System.Text
Imports IVAPeriodica2019

<ServiceBehavior(InstanceContextMode:=InstanceContextMode.Single)>
Public Class clsServizio
    Implements sdiIVALI.SdITrasmissioneFile, sdiIVALITest.SdITrasmissioneFile

    ''' <summary>Files received; IDFile is the position plus one.</summary>
    Private ReadOnly lFile As New List(Of File_Type)

    Public Function Trasmetti(request As TrasmettiRequest) As TrasmettiResponse Implements sdiIVALI.SdITrasmissioneFile.Trasmetti, sdiIVALITest.SdITrasmissioneFile.Trasmetti
        Dim oRisposta As New RispostaFile_Type With {.DataOraRicezione = Now}
        If request.file?.File Is Nothing OrElse request.file.File.Length = 0 Then
            oRisposta.Errore = "EI01"
        Else
            lFile.Add(request.file)
            oRisposta.IDFile = lFile.Count.ToString()
        End If
        Return New TrasmettiResponse With {.rispostaFile = oRisposta}
    End Function

    Public Function Esito(request As EsitoRequest) As EsitoResponse Implements sdiIVALI.SdITrasmissioneFile.Esito, sdiIVALITest.SdITrasmissioneFile.Esito
        Dim sIDFile As String = request.esito?.IDFile
        Dim nIndice As Integer
        Dim oRisposta As New RispostaEsito_Type With {.Esito = "SF03"}
        If Integer.TryParse(sIDFile, nIndice) AndAlso nIndice >= 1 AndAlso nIndice <= lFile.Count Then
            Dim oRicevuta As XElement = <Ricevuta><IDFile><%= sIDFile %></IDFile><NomeFile><%= lFile(nIndice - 1).NomeFile %></NomeFile></Ricevuta>
            oRisposta.Esito = "SF02"
            oRisposta.Notifica = New Notifica_Type With {.NomeFile = "Ricevuta_" & sIDFile & ".xml", .File = Encoding.UTF8.GetBytes(oRicevuta.ToString())}
        End If
        Return New EsitoResponse With {.rispostaEsito = oRisposta}
    End Function

    Public Function TrasmettiAsync(request As TrasmettiRequest) As Task(Of TrasmettiResponse) Implements sdiIVALI.SdITrasmissioneFile.TrasmettiAsync, sdiIVALITest.SdITrasmissioneFile.TrasmettiAsync
        Return Task.FromResult(Trasmetti(request))
    End Function

    Public Function EsitoAsync(request As EsitoRequest) As Task(Of EsitoResponse) Implements sdiIVALI.SdITrasmissioneFile.EsitoAsync, sdiIVALITest.SdITrasmissioneFile.EsitoAsync
        Return Task.FromResult(Esito(request))
    End Function
End Class

Public Module modServizio
    ''' <summary>Opens one host and one instance for production and one for test; production is first.</summary>
    Public Function ApriServizi() As ServiceHost()
        Dim oProduzione As New ServiceHost(New clsServizio)
        oProduzione.AddServiceEndpoint(GetType(sdiIVALI.SdITrasmissioneFile), New BasicHttpBinding, "http://localhost:8750/SdITrasmissioneFile")
        Dim oTest As New ServiceHost(New clsServizio)
        oTest.AddServiceEndpoint(GetType(sdiIVALITest.SdITrasmissioneFile), New BasicHttpBinding, "http://localhost:8750/test/SdITrasmissioneFile")
        oProduzione.Open()
        oTest.Open()
        Return {oProduzione, oTest}
    End Function

    Sub Main()
        ApriServizi()
        Console.WriteLine("SdITrasmissioneFile in ascolto su http://localhost:8750/")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
