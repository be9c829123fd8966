' Contract for an NFS-e SOAP web-service client, letting callers depend on an interface rather
' than a concrete proxy. Every operation exchanges XML as plain strings, with the reply read from
' a response element named return. Each operation has a synchronous function and two Async
' overloads, one of which takes a userState object that identifies the call for CancelAsync. The
' V3 variants take a second string alongside the first.
Imports System.CodeDom.Compiler
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Namespace NFSe.Interfaces
Public Interface IGinfes

    ''' <summary>
    ''' Matches the endpoint and credential settings of a SOAP client protocol, so the target can be
    ''' changed at run time before a call.
    ''' </summary>
    Property Url As String
    Property UseDefaultCredentials As Boolean

    ''' <summary>
    ''' XmlElement on the return type names the response element, return, from which the result
    ''' string is taken.
    ''' </summary>
    Function CancelarNfse(arg0 As String) As <XmlElement("return")> String
    Sub CancelarNfseAsync(arg0 As String)
    Sub CancelarNfseAsync(arg0 As String, userState As Object)
    Function CancelarNfseV3(arg0 As String, arg1 As String) As <XmlElement("return")> String
    Sub CancelarNfseV3Async(arg0 As String, arg1 As String)
    Sub CancelarNfseV3Async(arg0 As String, arg1 As String, userState As Object)
    Function ConsultarLoteRps(arg0 As String) As <XmlElement("return")> String
    Sub ConsultarLoteRpsAsync(arg0 As String)
    Sub ConsultarLoteRpsAsync(arg0 As String, userState As Object)
    Function ConsultarLoteRpsV3(arg0 As String, arg1 As String) As <XmlElement("return")> String
    Sub ConsultarLoteRpsV3Async(arg0 As String, arg1 As String)
    Sub ConsultarLoteRpsV3Async(arg0 As String, arg1 As String, userState As Object)
    Function ConsultarNfse(arg0 As String) As <XmlElement("return")> String
    Sub ConsultarNfseAsync(arg0 As String)
    Sub ConsultarNfseAsync(arg0 As String, userState As Object)
    Function ConsultarNfsePorRps(arg0 As String) As <XmlElement("return")> String
    Sub ConsultarNfsePorRpsAsync(arg0 As String)
    Sub ConsultarNfsePorRpsAsync(arg0 As String, userState As Object)
    Function ConsultarNfsePorRpsV3(arg0 As String, arg1 As String) As <XmlElement("return")> String
    Sub ConsultarNfsePorRpsV3Async(arg0 As String, arg1 As String)
    Sub ConsultarNfsePorRpsV3Async(arg0 As String, arg1 As String, userState As Object)
    Function ConsultarNfseV3(arg0 As String, arg1 As String) As <XmlElement("return")> String
    Sub ConsultarNfseV3Async(arg0 As String, arg1 As String)
    Sub ConsultarNfseV3Async(arg0 As String, arg1 As String, userState As Object)
    Function ConsultarSituacaoLoteRps(arg0 As String) As <XmlElement("return")> String
    Sub ConsultarSituacaoLoteRpsAsync(arg0 As String)
    Sub ConsultarSituacaoLoteRpsAsync(arg0 As String, userState As Object)
    Function ConsultarSituacaoLoteRpsV3(arg0 As String, arg1 As String) As <XmlElement("return")> String
    Sub ConsultarSituacaoLoteRpsV3Async(arg0 As String, arg1 As String)
    Sub ConsultarSituacaoLoteRpsV3Async(arg0 As String, arg1 As String, userState As Object)
    Function RecepcionarLoteRps(arg0 As String) As <XmlElement("return")> String
    Sub RecepcionarLoteRpsAsync(arg0 As String)
    Sub RecepcionarLoteRpsAsync(arg0 As String, userState As Object)
    Function RecepcionarLoteRpsV3(arg0 As String, arg1 As String) As <XmlElement("return")> String
    Sub RecepcionarLoteRpsV3Async(arg0 As String, arg1 As String)
    Sub RecepcionarLoteRpsV3Async(arg0 As String, arg1 As String, userState As Object)
    ''' <summary>
    ''' Takes the userState given to an Async overload, so a caller that may cancel should pass a
    ''' distinct state object for each pending call.
    ''' </summary>
    Sub CancelAsync(userState As Object)

End Interface
End Namespace
