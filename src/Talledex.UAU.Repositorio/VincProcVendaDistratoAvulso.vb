' Exposes the inherited _VincProcVendaDistratoAvulso members to COM through an automatic dual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class VincProcVendaDistratoAvulso
    Inherits _VincProcVendaDistratoAvulso

End Class
