' Gives an error either a warning about the data server going offline or a report text passed to
' clsZallaFenGestioneErrore, and always returns "Y" or "N" to the caller.
Imports ZallaFenGestioneErrore

Module basGestioneErrore
    ''' <summary>
    ''' Argomenti: numero di errore
    ''' </summary>
    Public Function GestioneERRORE(Numero As Integer, Descrizione As String, Dadove As String, Optional SenzaMessaggio As Boolean = False) As String
        ' Starts as "N", so an exception raised before the result is set still returns "N".
        Dim RispostaErrore As String = "N"
        Dim Percorso As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\ZallaFen\DI2019\"

        Try
            ' This error number is taken as the data server being offline, so the user is only
            ' warned (unless SenzaMessaggio), nothing is reported, and the result stays "N".
            If Numero = -2147467259 Then
                If Not SenzaMessaggio Then MsgBox("Attenzione il server dati non è più in linea. Il programma verrà chiuso. (" & Dadove & " " & Descrizione & ").", MsgBoxStyle.Exclamation, "Errore di rete o disco")
                RispostaErrore = "N"
            Else

                Dim oGestione As New clsZallaFenGestioneErrore
                ' The text joins program, release, origin and error number with description using
                ' vbCr; the release comes from the "Rel" registry setting, defaulting to "1.0.0".
                Dim sFileErrore As String = oGestione.GestioneErroreRest_Y_N("Programma: IVAPeriodica2019 creafilexml " & vbCr &
                                                                             "Rel.: " & GetSetting("IVAPeriodica2019", "Costanti", "Rel", "1.0.0") & vbCr &
                                                                             "GestioneErrore: " & Dadove & vbCr &
                                                                             "Errore: " & Numero & ", " & Descrizione & "")

                ' Any answer except exactly "N" is taken as "Y".
                If sFileErrore <> "N" Then
                    RispostaErrore = "Y"
                Else
                    RispostaErrore = "N"
                End If
            End If
        Catch ex As Exception
            ' Exceptions are swallowed here, and SenzaMessaggio also silences this message.
            If Not SenzaMessaggio Then MsgBox("Errore imprevisto.", MsgBoxStyle.Critical, "Controllo:")
        End Try

        Return RispostaErrore
    End Function
End Module
