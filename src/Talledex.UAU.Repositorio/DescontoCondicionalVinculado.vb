' Publishes the inherited _DescontoCondicionalVinculado members to COM through an AutoDual
' interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DescontoCondicionalVinculado
    Inherits _DescontoCondicionalVinculado

End Class
