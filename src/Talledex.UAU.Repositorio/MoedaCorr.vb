Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices
''' <summary>
''' Exposes the inherited members to COM through an automatically generated dual interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class MoedaCorr
    Inherits _MoedaCorr


End Class
