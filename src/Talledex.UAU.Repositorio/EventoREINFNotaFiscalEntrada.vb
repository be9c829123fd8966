''' <summary>
''' Exposes _EventoREINFNotaFiscalEntrada unchanged to COM clients through an AutoDual class
''' interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EventoREINFNotaFiscalEntrada
    Inherits _EventoREINFNotaFiscalEntrada

#Region "Constructors"

#End Region

End Class
