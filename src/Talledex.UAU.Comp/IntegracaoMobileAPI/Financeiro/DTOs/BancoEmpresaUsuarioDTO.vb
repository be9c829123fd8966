' Carries a single Int32 company code in the property codEmpresa.
Namespace IntegracaoMobileAPI.Financeiro.DTOs
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class BancoEmpresaUsuarioDTO
    Public Property codEmpresa As Int32

End Class
End Namespace
