' Adds nothing to _UsrGrpAtualizaBD; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class UsrGrpAtualizaBD
    Inherits _UsrGrpAtualizaBD

End Class
