' Declares the handler signature for the completion event of an asynchronous lot-reception call to
' the MDF-e web service.
Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports System.CodeDom.Compiler
Namespace MDFe.WebService
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.7.2558.0")> _
Public Delegate Sub mdfeRecepcaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As mdfeRecepcaoLoteCompletedEventArgs)
End Namespace
