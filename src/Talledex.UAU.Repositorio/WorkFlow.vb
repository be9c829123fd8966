' Makes the inherited _WorkFlow members available to COM through an automatic dual class
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class WorkFlow
    Inherits _WorkFlow

End Class
