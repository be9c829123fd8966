' Publishes _ItensNotaFiscalEntServicoXML to COM via AutoDual, adding no members.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensNotaFiscalEntServicoXML
    Inherits _ItensNotaFiscalEntServicoXML

End Class
