' Example: Esempio.exe <file> <licence service address>
Imports System.ServiceModel
Imports System.Windows.Forms
Imports IVAPeriodica2021
Imports RegistrazioneIVAPeriodica2021.WebServiceServizioAttivazioni

Module Esempio
    ''' <summary>
    ''' args(0) is the path of the file to send and args(1) is the licence service address; with
    ''' fewer than two arguments, indexing args throws IndexOutOfRangeException.
    ''' </summary>
    Sub Main(args As String())
        ' Under Mono, a blocking HTTP call on a thread that holds the form's context can miss its reply.
        WindowsFormsSynchronizationContext.AutoInstall = False
        Dim form As New clsFileXmlIva2021.frmImportZIP()
        form.Show()

        ' The channel takes its address and binding from the client endpoint named "sdiIVALITest"
        ' in the application configuration.
        Dim sdi = New ChannelFactory(Of sdiIVALITest.SdITrasmissioneFile)("sdiIVALITest").CreateChannel()
        ' The whole file is read into memory and sent in one message; the returned
        ' IdentificativoSdI is the key for the Esito query that follows.
        Dim id = sdi.Trasmetti(New TrasmettiRequest With {.NomeFile = IO.Path.GetFileName(args(0)), .File = IO.File.ReadAllBytes(args(0))}).IdentificativoSdI
        Console.WriteLine("IdentificativoSdI: " & id)
        Console.WriteLine("Esito: " & sdi.Esito(New EsitoRequest With {.IdentificativoSdI = id}).Esito)

        Dim fatto = False
        Dim licenza As New ServizioAttivazioni With {.Url = args(1)}
        AddHandler licenza.VerificaLicenzaCompleted,
            Sub(sender, e)
                Console.WriteLine(If(e.Error Is Nothing, "Licenza valida: " & e.Result, "Licenza: " & e.Error.Message))
                fatto = True
            End Sub
        ' The call returns at once; the reply arrives only through the VerificaLicenzaCompleted
        ' handler.
        licenza.VerificaLicenzaAsync("CODICE")
        ' The loop waits until the handler sets fatto, calling DoEvents so the shown form keeps
        ' handling its messages; the 10 ms sleep keeps the wait from spinning at full speed.
        Do Until fatto
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        form.Close()
    End Sub
End Module
