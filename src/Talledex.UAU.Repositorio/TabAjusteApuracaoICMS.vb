' Exposes the generated _TabAjusteApuracaoICMS data class to COM, adding nothing.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class TabAjusteApuracaoICMS
    Inherits _TabAjusteApuracaoICMS


End Class
