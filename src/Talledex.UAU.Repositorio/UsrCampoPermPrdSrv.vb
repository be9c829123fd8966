' Adds nothing to _UsrCampoPermPrdSrv; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class UsrCampoPermPrdSrv
    Inherits _UsrCampoPermPrdSrv

End Class
