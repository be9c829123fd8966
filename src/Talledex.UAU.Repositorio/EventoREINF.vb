''' <summary>
''' Exposes _EventoREINF unchanged to COM clients through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class EventoREINF
    Inherits _EventoREINF

#Region "Constructors"

#End Region

End Class
