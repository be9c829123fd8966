' Exposes the generated _RespostasQuest data class to COM, adding nothing.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RespostasQuest
    Inherits _RespostasQuest


End Class
