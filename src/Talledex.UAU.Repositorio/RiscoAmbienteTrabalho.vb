Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

''' <summary>
''' Adds no members. COM sees the inherited _RiscoAmbienteTrabalho members through AutoDual.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RiscoAmbienteTrabalho
    Inherits _RiscoAmbienteTrabalho


End Class
