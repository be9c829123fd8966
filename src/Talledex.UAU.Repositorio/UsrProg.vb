' Adds nothing to _UsrProg; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class UsrProg
    Inherits _UsrProg

End Class
