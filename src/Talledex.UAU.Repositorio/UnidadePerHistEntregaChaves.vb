' Adds nothing to _UnidadePerHistEntregaChaves; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class UnidadePerHistEntregaChaves
    Inherits _UnidadePerHistEntregaChaves

End Class
