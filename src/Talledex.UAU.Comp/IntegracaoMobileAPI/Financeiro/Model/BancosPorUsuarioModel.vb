' Holds one row from ConsultarBancosPorEmpresaUsuario. Each property has the same name as a Bancos
' column selected there, so the query's columns and this class must change together.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Namespace IntegracaoMobileAPI.Financeiro.Model
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class BancosPorUsuarioModel

    ''' <summary>
    ''' Bank number, which is the key that query uses to join CCorrente and to match
    ''' BancoContaUsuarios.
    ''' </summary>
    Private _Numero_banco As Int32
    Public Property Numero_banco() As Int32
        Get
            Return _Numero_banco
        End Get
        Set(ByVal value As Int32)
            _Numero_banco = value
        End Set
    End Property

    Private _Nome_banco As String
    Public Property Nome_banco() As String
        Get
            Return _Nome_banco
        End Get
        Set(ByVal value As String)
            _Nome_banco = value
        End Set
    End Property

    Private _Obs_banco As String
    Public Property Obs_banco() As String
        Get
            Return _Obs_banco
        End Get
        Set(ByVal value As String)
            _Obs_banco = value
        End Set
    End Property

    ''' <summary>
    ''' The digit is stored as an Int32, not as text.
    ''' </summary>
    Private _Digito_banco As Int32
    Public Property Digito_banco() As Int32
        Get
            Return _Digito_banco
        End Get
        Set(ByVal value As Int32)
            _Digito_banco = value
        End Set
    End Property

    Private _Anexos_banco As Int32
    Public Property Anexos_banco() As Int32
        Get
            Return _Anexos_banco
        End Get
        Set(ByVal value As Int32)
            _Anexos_banco = value
        End Set
    End Property

    ''' <summary>
    ''' Copied as an Int32 from the Bancos column of the same name.
    ''' </summary>
    Private _PrazoCompRec_banco As Int32
    Public Property PrazoCompRec_banco() As Int32
        Get
            Return _PrazoCompRec_banco
        End Get
        Set(ByVal value As Int32)
            _PrazoCompRec_banco = value
        End Set
    End Property

End Class
End Namespace
