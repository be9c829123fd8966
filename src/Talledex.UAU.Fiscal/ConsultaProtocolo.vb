' Builds the MDF-e status query from a manifest, using the manifest's environment and access key,
' the base class's schema version and the fixed service name CONSULTAR.
Imports Talledex.UAU.Fiscal.MDFe.ClassesEventos.Modelo
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.ConsultaManifesto
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.ConsultaSituacao.Consulta
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores
Imports Talledex.UAU.Fiscal.MDFe.Eventos.Base
Imports Talledex.UAU.Repositorio

Public Class ConsultaProtocolo
    Inherits EventoMDFe

	Public Overrides ReadOnly Property TipoEvento() As InfoEventoMDFe
		Get
			Throw New NotImplementedException()
		End Get
	End Property

	Public Overrides Function RetornarEventoPreenchido(manifesto As ManifestoEletronicoInfo) As Object
		Dim cons As Object = New TConsSitMDFe(True) With {
			.tpAmb = ObterTipoAmbiente(manifesto),
			.versao = GetVersao,
			.xServ = "CONSULTAR"
			}
		' Assigned late-bound through the Object-typed variable, after the initializer has run.
		cons.chMDFe = manifesto.ChaveMDFe_me

		Return cons
	End Function

End Class
