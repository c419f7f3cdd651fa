''' <summary>
''' Reports an error and returns "Y" or "N": one specific error number only gets a warning box,
''' while any other is sent to an external handler whose answer decides the result.
''' </summary>
Module basGestioneErrore
#Region "Gestione errore"
    Public Function GestioneERRORE(Numero As Integer, Descrizione As String, Dadove As String, Optional ByVal SenzaMessaggio As Boolean = False) As String
        ' Default result: it stays "N" unless the external handler answers something other than
        ' "N", and it is what a caught exception returns.
        Dim Esci As String = "N"
        Dim CartellaErrori As String
        CartellaErrori = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        CartellaErrori = CartellaErrori & "\MondoAbaco\DI2021\"

        Try
            ' For this one error number, a warning box is shown and "N" is returned without any
            ' external report.
            If Numero = -2147467259 Then
                MsgBox("Attenzione il server dati non è più in linea. Il programma verrà chiuso. (" & Dadove & " " & Descrizione & ").", MsgBoxStyle.Exclamation, "Errore di rete o disco")
                Esci = "N"
            Else
                Dim NuovoErrore As New MondoAbacoGestioneErrore.clsMondoAbacoGestioneErrore
                Dim Errore As String
                ' The report joins the program name, the registry "Rel" setting (or "1.0.0" if it
                ' is missing), the caller's location, and the error number and description,
                ' separated by carriage returns.
                Errore = NuovoErrore.GestioneErroreRest_Y_N("Programma: IVAPeriodica2021 creafilexml " & vbCr & "Rel.: " & GetSetting("IVAPeriodica2021", "Costanti", "Rel", "1.0.0") & vbCr & "GestioneErrore: " & Dadove & vbCr & "Errore: " & Numero & ", " & Descrizione)
                If Errore = "N" Then
                    Return "N"
                End If
                ' Any answer other than "N" becomes "Y".
                Esci = "Y"
            End If
        Catch ex As Exception
            MsgBox("Errore imprevisto.", MsgBoxStyle.Critical, "Controllo:")
        End Try

        Return Esci

    End Function
#End Region

End Module
