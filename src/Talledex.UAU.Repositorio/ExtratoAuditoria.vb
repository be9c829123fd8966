''' <summary>
''' Exposes the inherited _ExtratoAuditoria members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ExtratoAuditoria
    Inherits _ExtratoAuditoria


    Public Sub New()
        MyBase.New

    End Sub


End Class
