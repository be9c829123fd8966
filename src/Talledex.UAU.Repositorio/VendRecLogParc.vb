' Makes _VendRecLogParc available to COM callers through an automatic dual class interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class VendRecLogParc
    Inherits _VendRecLogParc
End Class
