''' <summary>
''' Exposes _Evidencia unchanged to COM clients through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class Evidencia
    Inherits _Evidencia

#Region "Constructors"

#End Region
End Class
