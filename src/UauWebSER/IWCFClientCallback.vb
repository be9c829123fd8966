' Callback contract the services invoke on clients; both operations are one-way, so senders don't
' wait.
Imports System.ServiceModel

Public Interface IWCFClientCallback


    <OperationContract(IsOneWay:=True)> Sub NotifiCarEvento(ByVal Texto As String)
    <OperationContract(IsOneWay:=True)> Sub NotificarEvento2(ByVal Acao As AcaoDetalhes)

End Interface
