' Stand-in for the SdI file service and for the licence service, which can't be had here.
' The SdI stand-in serves IVAPeriodica2021's contract on both addresses of its configuration file;
' the licence stand-in always refuses.
Imports System.ServiceModel
Imports System.ServiceModel.Configuration
Imports IVAPeriodica2021

''' <summary>
''' Avvia hosts one SdIStandIn on each client endpoint address in the configuration and
''' LicenzaStandIn on a fixed local address; Main starts both, then blocks forever. Being
''' single-instance, SdIStandIn keeps every transmitted file across calls, and Esito accepts one
''' only if it parses as XML.
''' </summary>
Public Module StandInServer
    Public Const IndirizzoLicenza As String = "http://localhost:8734/ServizioAttivazioni"

    Public Sub Avvia()
        Dim sdi As New ServiceHost(GetType(SdIStandIn))
        Dim client = CType(System.Configuration.ConfigurationManager.GetSection("system.serviceModel/client"), ClientSection)
        For Each ep As ChannelEndpointElement In client.Endpoints
            sdi.AddServiceEndpoint(GetType(sdiIVALI.SdITrasmissioneFile), New BasicHttpBinding(), ep.Address)
        Next
        sdi.Open()
        Dim licenza As New ServiceHost(GetType(LicenzaStandIn))
        licenza.AddServiceEndpoint(GetType(LicenzaStandIn), New BasicHttpBinding(), IndirizzoLicenza)
        licenza.Open()
    End Sub

    Sub Main()
        Avvia()
        Console.WriteLine("Stand-in SdI e licenza in ascolto.")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module

<ServiceBehavior(InstanceContextMode:=InstanceContextMode.Single)>
Public Class SdIStandIn
    Implements sdiIVALI.SdITrasmissioneFile

    Private ReadOnly File As New Concurrent.ConcurrentDictionary(Of String, Byte())

    Public Function Trasmetti(request As TrasmettiRequest) As TrasmettiResponse Implements sdiIVALI.SdITrasmissioneFile.Trasmetti
        Dim id = Guid.NewGuid().ToString("N")
        File(id) = request.File
        Return New TrasmettiResponse With {.IdentificativoSdI = id}
    End Function

    Public Function Esito(request As EsitoRequest) As EsitoResponse Implements sdiIVALI.SdITrasmissioneFile.Esito
        Dim contenuto As Byte() = Nothing
        If Not File.TryGetValue(request.IdentificativoSdI, contenuto) Then
            Return New EsitoResponse With {.Esito = "Identificativo sconosciuto: " & request.IdentificativoSdI}
        End If
        Try
            Dim doc As New Xml.XmlDocument()
            doc.Load(New IO.MemoryStream(contenuto))
            Return New EsitoResponse With {.Esito = "Accettato"}
        Catch ex As Xml.XmlException
            Return New EsitoResponse With {.Esito = "Scartato: " & ex.Message}
        End Try
    End Function

    Public Function TrasmettiAsync(request As TrasmettiRequest) As Task(Of TrasmettiResponse) Implements sdiIVALI.SdITrasmissioneFile.TrasmettiAsync
        Return Task.FromResult(Trasmetti(request))
    End Function

    Public Function EsitoAsync(request As EsitoRequest) As Task(Of EsitoResponse) Implements sdiIVALI.SdITrasmissioneFile.EsitoAsync
        Return Task.FromResult(Esito(request))
    End Function
End Class

<ServiceContract([Namespace]:="http://tempuri.org/")>
Public Class LicenzaStandIn
    <OperationContract(Action:="http://tempuri.org/VerificaLicenza"), XmlSerializerFormat>
    Public Function VerificaLicenza(CodiceLicenza As String) As Boolean
        Return False
    End Function
End Class
