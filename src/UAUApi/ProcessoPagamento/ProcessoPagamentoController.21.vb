' Adds to the ProcessoPagamentoController Web API controller a private integer-backed enumeration
' with two members, badRequest and naoAutorizado.
Imports System.Diagnostics.CodeAnalysis
Imports System.Net.Http
Imports System.Web.Http
Imports FluentValidation
Imports FluentValidation.Results
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Geral.AppService
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.WUI
Imports Talledex.UAU.WUI.Comp
Imports Talledex.UAU.WUI.Comp.Constants
Imports Microsoft.ApplicationInsights
Imports System.Web.Http.Results
Imports UAU.VendasProxy
Imports UAUApi.Models
Imports UAUApi.Models.ProcessoPagamento
Imports UAUApi.Util
Imports Microsoft.AspNet.WebApi.Versioning
Imports System.Runtime.Caching
Imports UAU.NotasFiscais.AppServices
Imports UAU.NotasFiscais.Interfaces
Imports UAU.Infra
Imports UAU.DocumentosDigitais.Models.Processos
Imports UAU.DocumentosDigitais
Imports UAUApi.DocumentoDigital.Validators

Imports UAU.Reports.Services
Imports UAU.Interfaces.Infra
Imports UAU.Geral.AppService.Models
Imports UAU.DAL.DataContract.Contrato
Imports UAU.ContratosVendas.AppServices
Imports UAU.CalculoParcelas.Services.Interfaces
Imports UAU.ChavePix.AppServices
Imports UAU.Util
Imports GrapeCity.ActiveReports.Export.Pdf.Section

Namespace ProcessoPagamento
    Partial Public Class ProcessoPagamentoController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' Being Private and nested, this enum can be named only from code inside
        ''' ProcessoPagamentoController.
        ''' </summary>
        Private Enum enmTipoValidacao As Integer
            ''' <summary>
            ''' Zero is the default value of any unassigned variable of this enum type, so such a
            ''' variable reads as badRequest.
            ''' </summary>
            badRequest = 0
            ''' <summary>
            ''' The explicit values keep each member's integer fixed even if the members are
            ''' reordered.
            ''' </summary>
            naoAutorizado = 1
        End Enum

    End Class
End Namespace
