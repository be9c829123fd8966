' Adds no members; exposes inherited _ConfigEnvioAutoIRPF members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigEnvioAutoIRPF
    Inherits _ConfigEnvioAutoIRPF

End Class
