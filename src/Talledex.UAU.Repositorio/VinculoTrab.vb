' Makes the inherited _VinculoTrab members available to COM through a generated dual interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class VinculoTrab
    Inherits _VinculoTrab

End Class
