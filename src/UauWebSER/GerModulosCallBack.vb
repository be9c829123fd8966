' Receives one-way notifications that the services push over a duplex channel, and raises each one
' again as a .NET event for subscribers.
Imports System.ServiceModel

Public Class GerModulosCallBack
    Implements IWCFClientCallback


    Public Event EventoOcorrido(ByVal Evento As String)
    Public Event EventoOcorrido2(ByVal Evento As AcaoDetalhes)

    Public Sub NotifiCarEvento(ByVal Texto As String) Implements IWCFClientCallback.NotifiCarEvento

        RaiseEvent EventoOcorrido(Texto)

    End Sub

    Public Sub NotificarEvento2(ByVal Acao As AcaoDetalhes) Implements IWCFClientCallback.NotificarEvento2
        RaiseEvent EventoOcorrido2(Acao)
    End Sub
End Class
