''' <summary>
''' Exposes _EventoREINFNotaFiscalSaida unchanged to COM clients through an AutoDual class
''' interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EventoREINFNotaFiscalSaida
    Inherits _EventoREINFNotaFiscalSaida

#Region "Constructors"

#End Region

End Class
