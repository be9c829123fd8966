''' <summary>
''' Exposes _EventoREINFProcessoPagamento unchanged to COM clients through an AutoDual class
''' interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EventoREINFProcessoPagamento
    Inherits _EventoREINFProcessoPagamento

#Region "Constructors"

#End Region

End Class
