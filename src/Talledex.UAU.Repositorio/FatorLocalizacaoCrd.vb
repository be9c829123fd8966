''' <summary>
''' Exposes the inherited _FatorLocalizacaoCrd members to COM through an AutoDual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FatorLocalizacaoCrd
    Inherits _FatorLocalizacaoCrd

    Public Sub New()
        MyBase.New

    End Sub

End Class
