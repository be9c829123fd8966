''' <summary>
''' Publishes the public members inherited from _ItemProcSIEstornoCusto to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItemProcSIEstornoCusto
    Inherits _ItemProcSIEstornoCusto

End Class
