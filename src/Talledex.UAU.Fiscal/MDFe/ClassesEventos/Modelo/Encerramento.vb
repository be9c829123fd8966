' Builds the closing event for a manifesto: it looks up the manifesto's address record and, when
' one exists, fills an evEncMDFe with the authorization protocol, today's date, and the state and
' municipality codes.
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Evento.Encerramento
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores
Imports Talledex.UAU.Fiscal.MDFe.Utils

Namespace MDFe.ClassesEventos.Modelo

    Public Class Encerramento
        Inherits EventoMDFe
        Public Sub New()

        End Sub
        Public Overrides ReadOnly Property TipoEvento As Eventos.Base.InfoEventoMDFe
            Get
                Throw New NotImplementedException
            End Get
        End Property

        Public Overrides Function RetornarEventoPreenchido(manifesto As Repositorio.ManifestoEletronicoInfo) As Object
            Try
                Dim cidadeInicio = New ClassesDeNegocio.MDFe.MDFEletronico().BuscarDadosEndereco(manifesto.NumBrrLogBrr_me, manifesto.NumLogrLogBrr_me)
                ' Without an address row the method returns Nothing rather than an event, so
                ' callers must handle a null result.
                If cidadeInicio.RecordCount = 0 Then
                    Return Nothing
                End If
                ' dtEnc takes the current clock time, not a stored date; cMun is read from
                ' CodIBGE_cid on the first returned row.
                Dim evento As New evEncMDFe(True) With {
                .descEvento = evEncMDFeDescEvento.Encerramento,
                .nProt = manifesto.ProtocoloAutorizacao_me,
                .dtEnc = MDFeUtil.FormatarData(Now),
                .cUF = MDFeUtil.ConverteUFIBGEEX(manifesto.UFEmitente_me),
                .cMun = cidadeInicio.Fields("CodIBGE_cid").Value
                }
                Return evento
            Catch ex As Exception
                Throw
            End Try
        End Function
    End Class
End Namespace
