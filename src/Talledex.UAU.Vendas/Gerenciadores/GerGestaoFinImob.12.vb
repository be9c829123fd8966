Imports UAU.Comp
Imports Talledex.UAU.Repositorio
Imports UAU.Fiscal.Mobiliario.EntidadesInternas
Imports UAU.Vendas.EntidadesInternas
Imports UAU.Vendas.Gerenciadores.Enumeradores
Imports UAU.Vendas.Interfaces
Imports UAU.Vendas.Injector
Imports System.Net.Http
Imports UAU.Dal.Interfaces
Imports G_Utils = UAU.Helpers.Utils
Imports DocumentFormat.OpenXml.Drawing
Imports UAU.Cobranca.EntidadesInternas
Imports UAUADODB
Imports DocumentFormat.OpenXml.Office2013.Word

Namespace Gerenciadores
Partial Public Class GerGestaoFinImob
    Implements IDisposable

End Class
End Namespace
