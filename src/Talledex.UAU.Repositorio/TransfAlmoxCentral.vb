' Adds nothing to _TransfAlmoxCentral; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TransfAlmoxCentral
    Inherits _TransfAlmoxCentral

End Class
