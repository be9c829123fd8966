' Builds the MDF-e event request for a manifest. RetornaObjetoEventoInf fills the info block from
' manifest fields and the current time. GetEvento supplies its detail as the XML root of a
' Cancelamento or Encerramento built for the same manifest.
Imports Talledex.UAU.Fiscal.MDFe
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.RecepcaoEvento.Envio
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores
Imports Talledex.UAU.Fiscal.MDFe.Eventos.Base
Imports Talledex.UAU.Fiscal.MDFe.Utils
Imports Talledex.UAU.Repositorio

Namespace MDFe.ClassesEventos.Modelo
Public Class Evento
	Inherits EventoMDFe

	Public Overrides ReadOnly Property TipoEvento() As InfoEventoMDFe
		Get
			Throw New NotImplementedException()
		End Get
	End Property

	Public Overrides Function RetornarEventoPreenchido(manifesto As ManifestoEletronicoInfo) As Object
		Try

			Dim evento As New TEvento(True) With {
				.infEvento = RetornaObjetoEventoInf(manifesto),
				.versao = GetVersao
			}

			Return evento

		Catch ex As Exception
			Throw
		End Try
	End Function

	Private Function RetornaObjetoEventoInf(manifesto As ManifestoEletronicoInfo) As TEventoInfEvento
		Try

			Dim infEvento As New TEventoInfEvento(True)

			infEvento.cOrgao = MDFeUtil.ConverteUFIBGE(manifesto.UFEmitente_me)
			infEvento.tpAmb = ObterTipoAmbiente(manifesto)
			infEvento.CNPJ = manifesto.CNPJ_me
			infEvento.chMDFe = manifesto.ChaveMDFe_me
			infEvento.dhEvento = MDFeUtil.FormatarDataHora(Now)
			infEvento.tpEvento = manifesto.TipoEvento_me
			' Fixed at 1, so each event built here is numbered as the first of its type for the
			' key.
			infEvento.nSeqEvento = 1
			infEvento.detEvento = GetEvento(manifesto, manifesto.TipoEvento_me)

			' Built after nSeqEvento is set. For event 110111 with sequence 1, the Id is ID110111,
			' then the key, then 01.
			infEvento.Id = "ID" + manifesto.TipoEvento_me + manifesto.ChaveMDFe_me + infEvento.nSeqEvento.ToString.PadLeft(2, "0"c)

			Return infEvento

		Catch ex As Exception
			Throw
		End Try
	End Function

	Private Function GetEvento(info As ManifestoEletronicoInfo, tipoEvento As String) As TEventoInfEventoDetEvento
		Dim infEvento = New Object

		' Any code other than 110111 or 110112 leaves infEvento a plain Object, so the late-bound
		' DocumentoXML read below throws at run time.
		Select Case tipoEvento
			Case 110111
				infEvento = New Cancelamento() With {.xx = .RetornarEventoPreenchido(info)}
			Case 110112
				infEvento = New Encerramento() With {.xx = .RetornarEventoPreenchido(info)}
		End Select

		Return New TEventoInfEventoDetEvento(True) With {
			.Any = infEvento.DocumentoXML.DocumentElement,
			.versaoEvento = GetVersao
		}
	End Function

End Class
End Namespace
