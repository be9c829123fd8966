' Adds nothing to _ItensCotComparativos_temp; the AutoDual attribute exposes its inherited members
' to COM clients.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensCotComparativos_temp
    Inherits _ItensCotComparativos_temp
End Class
