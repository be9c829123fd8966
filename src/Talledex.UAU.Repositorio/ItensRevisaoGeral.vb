' Inherits _ItensRevisaoGeral unchanged, exposing it to COM through AutoDual.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensRevisaoGeral
    Inherits _ItensRevisaoGeral

End Class
