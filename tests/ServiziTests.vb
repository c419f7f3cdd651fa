Imports System.ServiceModel
Imports IVAPeriodica2021
Imports RegistrazioneIVAPeriodica2021.WebServiceServizioAttivazioni
Imports Xunit

Public Class ServiziTests
    ' Under Mono, the first SOAP client call hands the configuration to System.Web, after which
    ' no client endpoint is found: both channels are built from the configuration first.
    Private Shared ReadOnly Test As sdiIVALITest.SdITrasmissioneFile = New ChannelFactory(Of sdiIVALITest.SdITrasmissioneFile)("sdiIVALITest").CreateChannel()
    Private Shared ReadOnly Live As sdiIVALI.SdITrasmissioneFile = New ChannelFactory(Of sdiIVALI.SdITrasmissioneFile)("sdiIVALI").CreateChannel()

    Shared Sub New()
        ' Shared field initializers run ahead of this body, so both channels are built before
        ' Avvia reads the client configuration and opens the hosts; Avvia runs once for all tests
        ' of the class.
        StandInServer.Avvia()
    End Sub

    Private Shared ReadOnly Xml As Byte() = Text.Encoding.UTF8.GetBytes("<IVA><Periodo>1</Periodo></IVA>")

    <Fact>
    Public Sub FileInviatoAllEndpointDiTestEsitoLetto()
        Dim id = Test.Trasmetti(New TrasmettiRequest With {.NomeFile = "t.xml", .File = Xml}).IdentificativoSdI
        Assert.Equal("Accettato", Test.Esito(New EsitoRequest With {.IdentificativoSdI = id}).Esito)
    End Sub

    <Fact>
    Public Sub FileInviatoAllEndpointLiveEsitoLetto()
        Dim id = Live.Trasmetti(New TrasmettiRequest With {.NomeFile = "l.xml", .File = Xml}).IdentificativoSdI
        Assert.Equal("Accettato", Live.Esito(New EsitoRequest With {.IdentificativoSdI = id}).Esito)
    End Sub

    ''' <summary>
    ''' This helper turns the event-based call into a blocking one: the handler stores its arguments
    ''' and signals the event, which works even when the handler runs on another thread.
    ''' </summary>
    Private Shared Function Verifica(url As String) As VerificaLicenzaCompletedEventArgs
        Dim args As VerificaLicenzaCompletedEventArgs = Nothing
        Dim fatto As New Threading.ManualResetEventSlim()
        Dim licenza As New ServizioAttivazioni With {.Url = url}
        AddHandler licenza.VerificaLicenzaCompleted, Sub(sender, e)
                                                         args = e
                                                         fatto.Set()
                                                     End Sub
        licenza.VerificaLicenzaAsync("CODICE")
        ' Wait returns False after 30000 ms without a reply, which fails the test instead of
        ' hanging it.
        Assert.True(fatto.Wait(30000))
        Return args
    End Function

    <Fact>
    Public Sub VerificaLicenzaAsyncSollevaCompletedRifiutata()
        Dim args = Verifica(StandInServer.IndirizzoLicenza)
        Assert.Null(args.Error)
        Assert.False(args.Result)
    End Sub

    <Fact>
    Public Sub VerificaLicenzaSenzaServizioResultRilanciaLErrore()
        ' Avvia opens no host at this address, so the call fails and the error arrives in the
        ' event arguments.
        Dim args = Verifica("http://localhost:8735/Nessuno")
        Assert.NotNull(args.Error)
        ' Result rethrows the stored error wrapped in TargetInvocationException.
        Assert.Throws(Of Reflection.TargetInvocationException)(Function() args.Result)
    End Sub
End Class
