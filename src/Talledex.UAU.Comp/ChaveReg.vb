' -----------------------------------------------------------------------------
' Class: ChaveReg
' -----------------------------------------------------------------------------
' Classe que representa o comp de letra X. Contem as propriedades:
' Num_emp_chv_reg - Numero da empresa que esta registrando
' Nome_Servidor - Nome do servidor onde esta o banco de dados
' Nome_BD - Nome do banco de dados
' Data_Cri_chv_reg - Data k foi criada a chave
' Tip_bnc_chv_reg - Tipo do banco a ser liberado
' Data_exp_chv_reg - Data de Expiração da chave
' Status_chv_reg - Indicador de Status do chave
' -----------------------------------------------------------------------------

<ComClass()> _
Public Class ChaveReg

#Region " Class Members Declarations "
    ''' <summary>
    ''' Kept as String although the constructor takes an Integer; the value is converted implicitly
    ''' on assignment and compared as a number in EncriptarChaveRegistro.
    ''' </summary>
    Private _NumEmpresa As String
    Private _NomeServidor As String
    Private _NomeBancoDados As String ' Nome do BD
    ''' <summary>
    ''' Receives a Date converted implicitly to text, so its format follows the current culture's
    ''' date settings.
    ''' </summary>
    Private _DataCriacao As String ' Data de Criacao
    Private _TipoBanco As String ' Tipo Banco
    Private _DataExpiracao As String ' Data de Expiração
    Private _Status As String ' Status
    ''' <summary>
    ''' Placed between the seven fields by MontarChaveRegistro; both constructors set it to "--" and
    ''' it is read-only afterwards.
    ''' </summary>
    Private _Delimitador As String

#End Region

#Region " Class Property Declarations "

    Public Property NumEmpresa() As String
        Get
            Return _NumEmpresa
        End Get
        Set(ByVal Value As String)
            _NumEmpresa = Value
        End Set
    End Property

    Public Property NomeServidor() As String
        Get
            Return _NomeServidor
        End Get
        Set(ByVal Value As String)
            _NomeServidor = Value
        End Set
    End Property

    Public Property NomeBancoDados() As String
        Get
            Return _NomeBancoDados
        End Get
        Set(ByVal Value As String)
            _NomeBancoDados = Value
        End Set
    End Property

    Public Property DataCriacao() As String
        Get
            Return _DataCriacao
        End Get
        Set(ByVal Value As String)
            _DataCriacao = Value
        End Set
    End Property

    Public Property TipoBanco() As String
        Get
            Return _TipoBanco
        End Get
        Set(ByVal Value As String)
            _TipoBanco = Value
        End Set
    End Property

    Public Property DataExpiracao() As String
        Get
            Return _DataExpiracao
        End Get
        Set(ByVal Value As String)
            _DataExpiracao = Value
        End Set
    End Property

    Public Property Status() As String
        Get
            Return _Status
        End Get
        Set(ByVal Value As String)
            _Status = Value
        End Set
    End Property

    Public ReadOnly Property Delimitador() As String
        Get
            Return _Delimitador
        End Get
    End Property

#End Region

#Region " Construtor "
    ''' <summary>
    ''' Leaves every data field Nothing; only the delimiter is initialized.
    ''' </summary>
    Public Sub New()
        _Delimitador = "--"
    End Sub

    ''' <summary>
    ''' Fills four of the seven fields; TipoBanco, DataExpiracao and Status stay Nothing until they
    ''' are set through their properties.
    ''' </summary>
    Public Sub New(ByVal intNumEmpresa As Integer, _
                    ByVal strNomeServidor As String, _
                    ByVal strNomeBancoDados As String, _
                    ByVal datDataCriacaoBD As Date _
                    )
        _Delimitador = "--"

        Try
            _NumEmpresa = intNumEmpresa
            _NomeServidor = strNomeServidor
            _NomeBancoDados = strNomeBancoDados
            _DataCriacao = datDataCriacaoBD
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region "Métodos"
    ''' <summary>
    ''' Replaces each field in place with its encrypted text, so a second call encrypts the already
    ''' encrypted values again; MontarChaveRegistro joins whatever values are current, so it must
    ''' come after this call when an encrypted key is wanted.
    ''' </summary>
    Public Sub EncriptarChaveRegistro()
        Try
            ' Empty or Nothing values become an empty string instead of being passed to the
            ' cipher.
            Dim fEncripta As Func(Of String, String) = Function(texto As String) As String
                                                           If String.IsNullOrEmpty(texto) Then
                                                               Return ""
                                                           Else
                                                               Return Talledex.UAU.Utils.Criptografia.CriptografaPortalUAU(texto)
                                                           End If
                                                       End Function

            ' The comparison reads the text as a number, so "0" or Nothing becomes "0"
            ' unencrypted; IIf evaluates both arguments, so the encryption call still runs in that
            ' case.
            _NumEmpresa = IIf(_NumEmpresa = 0, 0, fEncripta(_NumEmpresa))
            _NomeServidor = fEncripta(_NomeServidor)
            _NomeBancoDados = fEncripta(_NomeBancoDados)
            _DataCriacao = fEncripta(_DataCriacao)
            _TipoBanco = fEncripta(_TipoBanco)
            _DataExpiracao = fEncripta(_DataExpiracao)
            _Status = fEncripta(_Status)
        Catch ex As Exception
            ' Any failure, including a company number that cannot be read as a number, is rethrown
            ' with this message and the original exception as the inner exception.
            Throw New Exception("Chave Inválida! Ocorreu erro no processo de criptografia da chave.", ex)
        End Try

    End Sub

    Public Function MontarChaveRegistro() As String
        Try
            ' Example: after New(5, "SRV", "BD", d) with no encryption, the result is
            ' "5--SRV--BD--" followed by d's text and then "------", because the three unset
            ' fields add only their delimiters.
            MontarChaveRegistro = _NumEmpresa & _
                                  _Delimitador & _
                                  _NomeServidor & _
                                  _Delimitador & _
                                  _NomeBancoDados & _
                                  _Delimitador & _
                                  _DataCriacao & _
                                  _Delimitador & _
                                  _TipoBanco & _
                                  _Delimitador & _
                                  _DataExpiracao & _
                                  _Delimitador & _
                                  _Status
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

End Class
