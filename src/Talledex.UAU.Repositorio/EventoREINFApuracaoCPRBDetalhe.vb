''' <summary>
''' Exposes _EventoREINFApuracaoCPRBDetalhe unchanged to COM clients through an AutoDual class
''' interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EventoREINFApuracaoCPRBDetalhe
    Inherits _EventoREINFApuracaoCPRBDetalhe
#Region "Constructors"

#End Region

End Class
