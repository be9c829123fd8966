Imports System.Runtime.InteropServices

''' <summary>
''' COM-visible through AutoDual. Every member comes from _OcorrenciaAutomaticaParcela.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class OcorrenciaAutomaticaParcela
  Inherits _OcorrenciaAutomaticaParcela

End Class
