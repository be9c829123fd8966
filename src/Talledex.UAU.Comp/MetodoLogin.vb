''' <summary>
''' Implicit values: UsuarioUAU is 0 and so the default, and UsuarioAD is 1.
''' </summary>
Public Enum MetodoLogin As Integer
    ''' <summary>
    ''' Autenticação via usuário do sistema UAU 
    ''' </summary>
    ''' <remarks></remarks>
    UsuarioUAU
    ''' <summary>
    ''' Autenticação via usuário do Active Directory
    ''' </summary>
    ''' <remarks></remarks>
    UsuarioAD
End Enum
