' Declares the Funcionario route prefix, but the controller defines no actions, so it handles no
' requests.
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUApi.Models

Namespace Funcionario
    <RoutePrefix("api/v{version:apiVersion}/Funcionario")>
    Public Class FuncionarioController
        Inherits ApiController
    End Class
End Namespace
