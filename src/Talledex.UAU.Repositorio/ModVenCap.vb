Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices

''' <summary>
''' Repositório de Modelos de Venda (Cabeçalho).
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ModVenCap
    Inherits _ModVenCap


End Class
