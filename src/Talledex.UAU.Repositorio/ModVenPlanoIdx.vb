Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices
''' <summary>
''' Repositório de Modelos de Venda x Planos de Índices.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ModVenPlanoIdx
    Inherits _ModVenPlanoIdx


End Class
