Imports System.IO
Imports System.ServiceModel

''' <summary>Start: trasmetti FILE [test] sends a file, esito IDFILE [test] reads its outcome.</summary>
Module modMain
    Function Main(args As String()) As Integer
        Dim bTest As Boolean = args.Length = 3 AndAlso args(2) = "test"
        If (args.Length <> 2 AndAlso Not bTest) OrElse (args(0) <> "trasmetti" AndAlso args(0) <> "esito") Then
            Console.WriteLine("Uso: IVAPeriodica2019.exe trasmetti FILE [test] | esito IDFILE [test]")
            Return 1
        End If

        Try
            If args(0) = "trasmetti" Then
                Dim oRichiesta As New TrasmettiRequest With {.file = New File_Type With {.NomeFile = Path.GetFileName(args(1)), .File = File.ReadAllBytes(args(1))}}
                Dim oRisposta As RispostaFile_Type
                If bTest Then
                    Dim oServizio As sdiIVALITest.SdITrasmissioneFile = New ChannelFactory(Of sdiIVALITest.SdITrasmissioneFile)("*").CreateChannel()
                    oRisposta = oServizio.Trasmetti(oRichiesta).rispostaFile
                Else
                    Dim oServizio As sdiIVALI.SdITrasmissioneFile = New ChannelFactory(Of sdiIVALI.SdITrasmissioneFile)("*").CreateChannel()
                    oRisposta = oServizio.Trasmetti(oRichiesta).rispostaFile
                End If
                Console.WriteLine("IDFile: " & oRisposta.IDFile)
                Console.WriteLine("DataOraRicezione: " & oRisposta.DataOraRicezione)
                Console.WriteLine("Errore: " & oRisposta.Errore)
            Else
                Dim oRichiesta As New EsitoRequest With {.esito = New Esito_Type With {.IDFile = args(1)}}
                Dim oRisposta As RispostaEsito_Type
                If bTest Then
                    Dim oServizio As sdiIVALITest.SdITrasmissioneFile = New ChannelFactory(Of sdiIVALITest.SdITrasmissioneFile)("*").CreateChannel()
                    oRisposta = oServizio.Esito(oRichiesta).rispostaEsito
                Else
                    Dim oServizio As sdiIVALI.SdITrasmissioneFile = New ChannelFactory(Of sdiIVALI.SdITrasmissioneFile)("*").CreateChannel()
                    oRisposta = oServizio.Esito(oRichiesta).rispostaEsito
                End If
                Console.WriteLine("Esito: " & oRisposta.Esito)
                Console.WriteLine("Errore: " & oRisposta.Errore)
                If oRisposta.Notifica IsNot Nothing Then
                    File.WriteAllBytes(oRisposta.Notifica.NomeFile, oRisposta.Notifica.File)
                    Console.WriteLine("Notifica: " & oRisposta.Notifica.NomeFile)
                End If
            End If
            Return 0
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Return 1
        End Try
    End Function
End Module
