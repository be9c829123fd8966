' Holds one account row from ConsultarContasBanco. The first six properties mirror the Bancos
' columns, as in BancosPorUsuarioModel, and the last three come from CCorrente and Convenio.
' Property names must stay equal to the selected column names.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Namespace IntegracaoMobileAPI.Financeiro.Model
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class ContaCorrentePorEmpresaUsuario

    ''' <summary>
    ''' The same bank number for every row of one call, because the query filters
    ''' Bancos.Numero_banco to the codBanco given.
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

    Private _PrazoCompRec_banco As Int32
    Public Property PrazoCompRec_banco() As Int32
        Get
            Return _PrazoCompRec_banco
        End Get
        Set(ByVal value As Int32)
            _PrazoCompRec_banco = value
        End Set
    End Property

    ''' <summary>
    ''' Account number from CCorrente, stored as text. Together with company and bank, it identifies
    ''' the account that BancoContaUsuarios is checked against.
    ''' </summary>
    Private _Conta_banco As String
    Public Property Conta_banco() As String
        Get
            Return _Conta_banco
        End Get
        Set(ByVal value As String)
            _Conta_banco = value
        End Set
    End Property

    ''' <summary>
    ''' Account description from CCorrente.Descri_banco.
    ''' </summary>
    Private _Descri_banco As String
    Public Property Descri_banco() As String
        Get
            Return _Descri_banco
        End Get
        Set(ByVal value As String)
            _Descri_banco = value
        End Set
    End Property

    ''' <summary>
    ''' Filled from a LEFT JOIN on Convenio limited to Tipo_cnv 'P', so it has no value when the
    ''' account has no such convenio.
    ''' </summary>
    Private _Convenio_cnv As String
    Public Property Convenio_cnv() As String
        Get
            Return _Convenio_cnv
        End Get
        Set(ByVal value As String)
            _Convenio_cnv = value
        End Set
    End Property

End Class
End Namespace
