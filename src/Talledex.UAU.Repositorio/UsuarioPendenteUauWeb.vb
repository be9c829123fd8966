' Adds nothing to _UsuarioPendenteUauWeb; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class UsuarioPendenteUauWeb
    Inherits _UsuarioPendenteUauWeb

End Class
