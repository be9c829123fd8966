' Registers an ApiController under the versioned Compromisso route prefix; it declares no actions.
Imports System.Web.Http

Namespace Compromisso
    <RoutePrefix("api/v{version:apiVersion}/Compromisso")>
    Public Class CompromissoController
        Inherits ApiController

    End Class

End Namespace
