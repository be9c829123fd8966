' Builds the MDF-e cancellation event: TipoEvento returns the cancellation entry of a new Evento,
' and RetornarEventoPreenchido returns an evCancMDFe holding the cancellation description, the
' manifest's authorization protocol and a fixed justification text.
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores
Imports Talledex.UAU.Fiscal.MDFe.Eventos.Base
Imports Talledex.UAU.Repositorio

Namespace MDFe.ClassesEventos.Modelo
Public Class Cancelamento
    Inherits EventoMDFe

    Public Overrides ReadOnly Property TipoEvento As Eventos.Base.InfoEventoMDFe
        Get
            Return New Eventos.Base.Evento().Cancelamento
        End Get
    End Property

    Public Overrides Function RetornarEventoPreenchido(manifesto As ManifestoEletronicoInfo) As Object
        Try
            Dim retorno As New Comunicacao.Classes.v3_0_0.Evento.Cancelamento.evCancMDFe(True)
            retorno.descEvento = evCancMDFeDescEvento.Cancelamento
            ' Cancellation refers to the earlier authorization, so the record must already carry
            ' its authorization protocol.
            retorno.nProt = manifesto.ProtocoloAutorizacao_me
            retorno.xJust = "Solicitação de Cancelamento de MDF-e"

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
End Namespace
