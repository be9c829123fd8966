' Declares event-handler delegates for the asynchronous completions of ServicoBoletoOffline web
' service calls, each taking the sender and that call's own completed-event arguments.
Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ServicoBoletoOffline

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub AtualizaDadosBoletosReimpressosCompletedEventHandler(ByVal sender As Object, ByVal e As AtualizaDadosBoletosReimpressosCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ObtemCargaDeBoletosCompletedEventHandler(ByVal sender As Object, ByVal e As ObtemCargaDeBoletosCompletedEventArgs)

End Namespace
