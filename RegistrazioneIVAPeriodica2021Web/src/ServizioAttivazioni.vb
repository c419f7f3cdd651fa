Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols

''' <summary>
''' Client of the licence web service (SOAP 1.1, document/literal). The caller sets the
''' service's address through Url.
''' </summary>
<System.Web.Services.WebServiceBindingAttribute(Name:="ServizioAttivazioniSoap", [Namespace]:="http://tempuri.org/")>  _
Partial Public Class ServizioAttivazioni
    Inherits SoapHttpClientProtocol

    ''' <summary>
    ''' The callback is created on the first asynchronous call and reused by every later one.
    ''' </summary>
    Private VerificaLicenzaOperationCompleted As System.Threading.SendOrPostCallback

    Public Event VerificaLicenzaCompleted As VerificaLicenzaCompletedEventHandler

    <SoapDocumentMethodAttribute("http://tempuri.org/VerificaLicenza", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>  _
    Public Function VerificaLicenza(ByVal CodiceLicenza As String) As Boolean
        ' Invoke blocks until the reply arrives and returns the response values in order, so
        ' results(0) is the Boolean return value; a SOAP fault surfaces as an exception here.
        Dim results() As Object = Me.Invoke("VerificaLicenza", New Object() {CodiceLicenza})
        Return CType(results(0), Boolean)
    End Function

    ''' <summary>
    ''' The outcome, including any error, is reported only through VerificaLicenzaCompleted, never
    ''' by a return value or an exception from this method.
    ''' </summary>
    Public Sub VerificaLicenzaAsync(ByVal CodiceLicenza As String)
        If (Me.VerificaLicenzaOperationCompleted Is Nothing) Then
            Me.VerificaLicenzaOperationCompleted = AddressOf Me.OnVerificaLicenzaOperationCompleted
        End If
        Me.InvokeAsync("VerificaLicenza", New Object() {CodiceLicenza}, Me.VerificaLicenzaOperationCompleted, Nothing)
    End Sub

    Private Sub OnVerificaLicenzaOperationCompleted(ByVal arg As Object)
        ' InvokeAsync posts its completion through the asynchronous operation it created, so this
        ' runs on the synchronization context current at the call, or on a pool thread when there
        ' is none.
        Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
        RaiseEvent VerificaLicenzaCompleted(Me, New VerificaLicenzaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
    End Sub
End Class

Public Class VerificaLicenzaCompletedEventArgs
    Inherits AsyncCompletedEventArgs

    ''' <summary>
    ''' This array is the raw reply; when the call failed, Error is set and the array holds no
    ''' result to read.
    ''' </summary>
    Private ReadOnly results() As Object

    Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result() As Boolean
        Get
            ' This throws TargetInvocationException wrapping Error when the call failed and
            ' InvalidOperationException when it was cancelled, so Result can be read only after
            ' success.
            Me.RaiseExceptionIfNecessary()
            Return CType(Me.results(0), Boolean)
        End Get
    End Property
End Class
