' Callback contract the service uses to push one-way text or AcaoDetalhes notifications to
' clients.
Imports Microsoft.VisualBasic
Imports System.ServiceModel

Public Interface IWCFClientCallback
    <OperationContract(IsOneWay:=True)> _
    Sub NotifiCarEvento(Texto As String)

    <OperationContract(IsOneWay:=True)> _
    Sub NotificarEvento2(Acao As AcaoDetalhes)

End Interface
