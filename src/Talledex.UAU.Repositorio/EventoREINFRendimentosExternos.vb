''' <summary>
''' Exposes _EventoREINFRendimentosExternos unchanged to COM clients through an AutoDual class
''' interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EventoREINFRendimentosExternos
    Inherits _EventoREINFRendimentosExternos

#Region "Constructors"

#End Region

End Class
