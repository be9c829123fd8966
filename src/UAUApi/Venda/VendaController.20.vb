Imports Microsoft.AspNet.WebApi.OutputCache.V2
Imports Newtonsoft.Json
Imports System.Web.Http
Imports UAU.Geral.AppService
Imports UAU.Integracao.ApiClient
Imports UAU.Panorama.AppService
Imports UAU.ContaCorrente.AppService
Imports UAU.Usuarios.AppService
Imports UAU.Base.AppService
Imports UAUApi.Models.CentroResultadoAPI
Imports UAU.Obras.AppService
Imports UAU.CalculoParcelas.AppDto
Imports UAU.DAL.Models
Imports UAU.CalculoParcelas.Services.Interfaces
Imports UAU.Helpers
Imports UAUApi.Models
Imports UAUApi.Base.Filters
Imports UAU.Repositorio.DTOs
Imports UAU.Cobranca.Services
Imports UAU.Integracao.AppDto
Imports System.Collections.Concurrent
Imports UAU.Vendas.DTOs
Imports UAU.ContratosVendas.AppServices
Imports UAU.Vendas.Enumeradores
Imports UAU.Vendas.ObjetosDeNegocio
Imports UAUApi.Venda
Imports System.Web.Http.Description
Imports UAUApi.Shopping
Imports System.Net.Http
Imports UAU.Reports.Services
Imports UAU.Wui.BO
Imports UAUApi.Models.Custas
Imports UAU.ExpressionHandler

Namespace Venda
Partial Public Class VendaController
    Inherits System.Web.Http.ApiController


End Class

End Namespace
