' Builds the receipt query for a manifest. The schema version comes from the base class, and the
' manifest's environment and stored receipt number are copied onto a new TConsReciMDFe, which is
' returned as Object.
Imports Talledex.UAU.Fiscal.MDFe.ClassesEventos.Modelo
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.ConsultaManifesto
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores
Imports Talledex.UAU.Fiscal.MDFe.Eventos.Base
Imports Talledex.UAU.Repositorio

Public Class ConsultaRecibo
	Inherits EventoMDFe

	Public Overrides ReadOnly Property TipoEvento() As InfoEventoMDFe
		Get
			Throw New NotImplementedException()
		End Get
	End Property

	Public Overrides Function RetornarEventoPreenchido(manifesto As ManifestoEletronicoInfo) As Object
		Dim mef As New TConsReciMDFe(True) With {.versao = GetVersao}
		mef.tpAmb = ObterTipoAmbiente(manifesto)
		mef.nRec = manifesto.ReciboEntrega_me

		Return mef
	End Function
End Class
