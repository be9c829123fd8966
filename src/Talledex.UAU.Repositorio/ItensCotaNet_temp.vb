' Inherits _ItensCotaNet_temp unchanged and publishes it to COM through AutoDual.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensCotaNet_temp
    Inherits _ItensCotaNet_temp

End Class
