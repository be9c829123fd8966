''' <summary>
''' Exposes _EventoWebhook unchanged to COM clients through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EventoWebhook
    Inherits _EventoWebhook

#Region "Constructors"

#End Region

End Class
