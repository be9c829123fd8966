' Adds nothing to _VelocidadeVenda; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VelocidadeVenda
    Inherits _VelocidadeVenda

End Class
