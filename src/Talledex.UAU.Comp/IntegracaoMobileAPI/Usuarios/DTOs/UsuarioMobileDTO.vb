' String-only carriers for user data returned by the mobile integration: a login, company and site
' pairs, companies alone, and a user's department and role posting.
Namespace IntegracaoMobileAPI.Usuarios.DTOs
    ''' <summary>
    ''' ComVisible(False) keeps these DTO types out of the assembly's COM type library.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class LoginDTO
        ''' <summary>
        ''' Holds the login of one user who has the requested program access.
        ''' </summary>
        Public Property userid As String
    End Class
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class GetEmpresasObrasUsuarioDTO
        Public Property Codigo_emp As String
        Public Property Desc_emp As String
        Public Property Cod_obr As String
        Public Property Descr_obr As String
    End Class
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class GetEmpresasUsuarioDTO
        Public Property Codigo_emp As String
        Public Property Desc_emp As String
    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class UsuarioLotacaoDTO
        ''' <summary>
        ''' One instance per department and role pair the user is posted to.
        ''' </summary>
        Public Property codDepto As String
        Public Property codCargo As String
        Public Property descDepto As String
        Public Property descCargo As String
    End Class
End Namespace
