' Declares two enumerations nested in the partial GerNotaFiscal class, so code refers to them as
' GerNotaFiscal.TipoEnderecoSaida and GerNotaFiscal.AmbienteEmissaoNFSe.
Imports Talledex.UAU.Fiscal.notasfiscais

Imports System.Text
Imports System.Xml
Imports System.Web
Imports ADODB
Imports DAL = Talledex.UAU.Dal.SQLServer
Imports REP = Talledex.UAU.Interfaces.Infra.Repositorio
Imports System.Data.SqlClient
Imports Config = Talledex.UAU.Dal.SQLServer.Config
Imports LibSON = Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports Talledex.UAU.Fiscal.Impostos
Imports Talledex.UAU.NotasFiscais.API
Imports Talledex.UAU.Dal.SQLServer.Interfaces
Imports Talledex.UAU.Fiscal.ContratoSocial
Imports System.Web.UI
Imports Talledex.UAU.NotasFiscais.NotaFiscalTipos
Imports System.EnterpriseServices
Imports Talledex.UAU.Infra.Transaction
Imports Talledex.UAU.Dal.SQLServer.ExtensionMethods
Imports Talledex.UAU.Services.Client
Imports Talledex.UAU.Services.Client.Core
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.TeldeLin.RestService
Imports Talledex.UAU.Fiscal.ConsultaCartaCorrecaoNFeService
Imports System.Xml.Serialization
Imports System.Web.Hosting
Imports System.Security.Cryptography.X509Certificates
Imports Talledex.UAU.Fiscal.EmissaoEpec
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.Net.Security
Imports Talledex.UAU.Fiscal.Impostos.Modelos
Imports Talledex.UAU.Fiscal.SAT
Imports StringBuilder = System.Text.StringBuilder
Imports Talledex.UAU.Fiscal.Impostos.Cofins
Imports Talledex.UAU.Fiscal.Impostos.Recursos
Imports Talledex.UAU.Fiscal.Impostos.CalculoCOFINS
Imports Talledex.UAU.Fiscal.Impostos.PIS
Imports Talledex.UAU.Fiscal.Impostos.CalculoPIS
Imports Impostos = Talledex.UAU.Fiscal.Impostos
Imports Talledex.UAU.Fiscal.Impostos.Deferimento
Imports Talledex.UAU.Fiscal.Impostos.Modelos.NotaFiscal
Imports Talledex.UAU.Fiscal.SpedContabil.Helpers
Imports Talledex.UAU.TeldeLin.System.FeatureToggling
Imports Talledex.UAU.TeldeLin.RestService.Provisao
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.Infra.Interfaces
Imports Talledex.UAU.Fiscal.RRE
Imports Talledex.UAU.Fiscal.Impostos.CalculoICMS
Imports Talledex.UAU.Fiscal.FP
Imports Talledex.UAU.Interfaces.Infra.ServiceLocator

Partial Public Class GerNotaFiscal
	Implements IDisposable
	''' <summary>
	''' The members have no explicit values, so Visual Basic numbers them from zero in declaration
	''' order, Emitente = 0 through EnderecoIntermediario = 5. Inserting or reordering members
	''' changes those numbers for any code that stores or compares them as integers.
	''' </summary>
	Enum TipoEnderecoSaida
		Emitente
		Destinatario
		EmpresaEscrituracao
		EnderecoEntrega
		EnderecoRetirada
		EnderecoIntermediario
	End Enum
	''' <summary>
	''' The values are fixed explicitly, so they hold even if members are reordered. Proprio = 0 is
	''' also what an unassigned variable or field of this type holds by default.
	''' </summary>
	Enum AmbienteEmissaoNFSe As Integer
		Proprio = 0
		Nacional = 1
	End Enum

End Class
