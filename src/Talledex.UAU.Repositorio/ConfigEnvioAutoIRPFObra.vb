' Adds no members; exposes inherited _ConfigEnvioAutoIRPFObra members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigEnvioAutoIRPFObra
    Inherits _ConfigEnvioAutoIRPFObra

End Class
