Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices
''' <summary>
''' Repositório de Modelos de Venda (Obrigações do Subempreiteiro).
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ModVenObr
    Inherits _ModVenObr


End Class
