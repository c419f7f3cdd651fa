Imports System.ServiceModel

' The messages of both contracts, sdiIVALI and sdiIVALITest.

<MessageContract>
Public Class TrasmettiRequest
    ''' <summary>
    ''' Order fixes the body elements as NomeFile first, then File, which travels as base64 text.
    ''' </summary>
    <MessageBodyMember(Order:=0)> Public NomeFile As String
    <MessageBodyMember(Order:=1)> Public File As Byte()
End Class

<MessageContract>
Public Class TrasmettiResponse
    ''' <summary>
    ''' Esito needs this identifier back in EsitoRequest to find the file sent.
    ''' </summary>
    <MessageBodyMember> Public IdentificativoSdI As String
End Class

<MessageContract>
Public Class EsitoRequest
    <MessageBodyMember> Public IdentificativoSdI As String
End Class

<MessageContract>
Public Class EsitoResponse
    <MessageBodyMember> Public Esito As String
End Class
