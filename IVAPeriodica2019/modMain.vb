Imports System.IO
Imports System.ServiceModel

''' <summary>Start: trasmetti FILE [test] sends a file, esito IDFILE [test] reads its outcome.</summary>
Module modMain
    ''' <summary>
    ''' Returns 0 after a reply is printed, and 1 on wrong usage or on any exception.
    ''' </summary>
    Function Main(args As String()) As Integer
        ' Test mode needs exactly three arguments with "test" last; "trasmetti a.xml prod" leaves
        ' bTest False with three arguments, so the check below rejects it.
        Dim bTest As Boolean = args.Length = 3 AndAlso args(2) = "test"
        ' OrElse short-circuits, so args(0) is read only when there are two arguments or a valid
        ' test call, never on an empty array.
        If (args.Length <> 2 AndAlso Not bTest) OrElse (args(0) <> "trasmetti" AndAlso args(0) <> "esito") Then
            Console.WriteLine("Uso: IVAPeriodica2019.exe trasmetti FILE [test] | esito IDFILE [test]")
            Return 1
        End If

        Try
            ' Only the channel for the chosen environment is created; the other stays Nothing, and
            ' each If(bTest, ...) below calls only the live one.
            Dim oServizio As sdiIVALI.SdITrasmissioneFile = Nothing
            Dim oServizioTest As sdiIVALITest.SdITrasmissioneFile = Nothing
            If bTest Then
                oServizioTest = New ChannelFactory(Of sdiIVALITest.SdITrasmissioneFile)("*").CreateChannel()
            Else
                oServizio = New ChannelFactory(Of sdiIVALI.SdITrasmissioneFile)("*").CreateChannel()
            End If

            If args(0) = "trasmetti" Then
                Dim oRichiesta As New TrasmettiRequest With {.file = New File_Type With {.NomeFile = Path.GetFileName(args(1)), .File = File.ReadAllBytes(args(1))}}
                Dim oRisposta As RispostaFile_Type = If(bTest, oServizioTest.Trasmetti(oRichiesta), oServizio.Trasmetti(oRichiesta)).rispostaFile
                Console.WriteLine("IDFile: " & oRisposta.IDFile)
                Console.WriteLine("DataOraRicezione: " & oRisposta.DataOraRicezione)
                Console.WriteLine("Errore: " & oRisposta.Errore)
            Else
                Dim oRichiesta As New EsitoRequest With {.esito = New Esito_Type With {.IDFile = args(1)}}
                Dim oRisposta As RispostaEsito_Type = If(bTest, oServizioTest.Esito(oRichiesta), oServizio.Esito(oRichiesta)).rispostaEsito
                Console.WriteLine("Esito: " & oRisposta.Esito)
                Console.WriteLine("Errore: " & oRisposta.Errore)
                If oRisposta.Notifica IsNot Nothing Then
                    ' The notification goes into the current folder under the name the service
                    ' chose, replacing any file of that name.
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
