' Holds one employee's hour-bank record as a COM-exposed data carrier with no logic of its own:
' every property simply reads or writes its backing field.
' ServicosBancoHoras.ListarFuncionariosBancoHoras fills one instance per recordset row.
' ImportacaoBancoDeHora gathers instances into a list that is passed to GerBancoHoras for saving.
' Because the setters do no validation, any range or consistency rule must be enforced by the code
' that fills or consumes these objects.
Namespace Folha.BancoHoras
<ComClass()>
Public Class EntidadeBancoDeHora

#Region "ATRIBUTOS PRIVADOS"
    ''' <summary>
    ''' Fields start at their type defaults (0 for numbers, Nothing for strings, Date.MinValue for
    ''' the date) and keep them until a setter runs. The listing in ServicosBancoHoras leaves
    ''' NumFuncCapRH, CodPesSindCapRh, Tipo, Status, Saldo, Admissao, HorasLanc, MinutosLanc,
    ''' Sequencia, Compensar and DataLancamento at those defaults.
    ''' </summary>
    Private _NumCapRH As Integer
    Private _NumFuncCapRH As Integer
    Private _CodPesSindCapRh As Integer
    Private _Empresa As Integer
    Private _DescEmpresa As String
    Private _Obra As String
    Private _DescObra As String
    Private _CodFuncionario As Integer
    Private _NomeFuncionario As String
    Private _MatriculaFuncionario As String
    Private _MesFolha As String
    Private _Tipo As Byte
    Private _Status As Byte
    Private _usuario As String
    Private _QuantidadeHoras As Double
    Private _Saldo As String
    Private _Admissao As String
    Private _HorasLanc As Integer
    Private _MinutosLanc As Integer
    Private _Sequencia As Integer
    Private _CodBancoHora As Integer
    Private _DescBancoHora As String
    Private _HorasMinutosLanc As String
    Private _Compensar As String
    Private _LimiteSaldoHoras As Integer
    Private _TipoLimiteSaldoHoras As Byte
    Private _DataLancamento As Date
    Private _NumBancoHoraSind As Integer
#End Region

#Region "Propriedades Publicas"

    ''' <summary>
    ''' Filled from the Num_CapRH column when employees are listed for the hour bank.
    ''' </summary>
    Public Property NumCapRH As Integer
        Get
            Return _NumCapRH
        End Get
        Set(ByVal value As Integer)
            _NumCapRH = value
        End Set
    End Property

    Public Property NumFuncCapRH As Integer
        Get
            Return _NumFuncCapRH
        End Get
        Set(ByVal value As Integer)
            _NumFuncCapRH = value
        End Set
    End Property

    Public Property CodPesSindCapRh As Integer
        Get
            Return _CodPesSindCapRh
        End Get
        Set(ByVal value As Integer)
            _CodPesSindCapRh = value
        End Set
    End Property

    ''' <summary>
    ''' Filled from Empresa_CapRH, while the description comes separately from Desc_emp, so the two
    ''' agree only as far as the source row does.
    ''' </summary>
    Public Property Empresa As Integer
        Get
            Return _Empresa
        End Get
        Set(ByVal value As Integer)
            _Empresa = value
        End Set
    End Property
    ' Como somente é preciso a empresa é incluido a propriedade DescEmpresa que traz o a descrição da empresa 
    Public Property DescEmpresa As String
        Get
            Return _DescEmpresa
        End Get
        Set(ByVal value As String)
            _DescEmpresa = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as a String, unlike the Integer Empresa, and filled from Obra_CapRH.
    ''' </summary>
    Public Property Obra As String
        Get
            Return _Obra
        End Get
        Set(ByVal value As String)
            _Obra = value
        End Set
    End Property

    Public Property DescObra As String
        Get
            Return _DescObra
        End Get
        Set(ByVal value As String)
            _DescObra = value
        End Set
    End Property

    Public Property CodFuncionario As Integer
        Get
            Return _CodFuncionario
        End Get
        Set(ByVal value As Integer)
            _CodFuncionario = value
        End Set
    End Property

    Public Property NomeFuncionario As String
        Get
            Return _NomeFuncionario
        End Get
        Set(ByVal value As String)
            _NomeFuncionario = value
        End Set
    End Property

    Public Property MatriculaFuncionario As String
        Get
            Return _MatriculaFuncionario
        End Get
        Set(ByVal value As String)
            _MatriculaFuncionario = value
        End Set
    End Property

    ''' <summary>
    ''' Declared as String, yet the listing assigns it a Date; VB's implicit conversion turns the
    ''' date into text using the current culture, so the stored format depends on the machine's
    ''' regional settings.
    ''' </summary>
    Public Property MesFolha As String
        Get
            Return _MesFolha
        End Get
        Set(ByVal value As String)
            _MesFolha = value
        End Set
    End Property

    ''' <summary>
    ''' Byte limits Tipo, Status and TipoLimiteSaldoHoras to 0 to 255, and an implicit conversion of
    ''' a larger or negative number into this type raises an OverflowException.
    ''' </summary>
    Public Property Tipo As Byte
        Get
            Return _Tipo
        End Get
        Set(ByVal value As Byte)
            _Tipo = value
        End Set
    End Property

    Public Property Status As Byte
        Get
            Return _Status
        End Get
        Set(ByVal value As Byte)
            _Status = value
        End Set
    End Property

    ''' <summary>
    ''' The listing sets this to the current UAU user from UAUInfra.ContextoSeguranca.UsuarioUAU,
    ''' not from the data row.
    ''' </summary>
    Public Property usuario As String
        Get
            Return _usuario
        End Get
        Set(ByVal value As String)
            _usuario = value
        End Set
    End Property

    ''' <summary>
    ''' Filled from Quantidade_CapRhBH, passed through Dbl before being stored as Double.
    ''' </summary>
    Public Property QuantidadeHoras As Double
        Get
            Return _QuantidadeHoras
        End Get
        Set(ByVal value As Double)
            _QuantidadeHoras = value
        End Set
    End Property

    Public Property Saldo As String
        Get
            Return _Saldo
        End Get
        Set(ByVal value As String)
            _Saldo = value
        End Set
    End Property

    Public Property Admissao As String
        Get
            Return _Admissao
        End Get
        Set(ByVal value As String)
            _Admissao = value
        End Set
    End Property

    Public Property HorasLanc As Integer
        Get
            Return _HorasLanc
        End Get
        Set(ByVal value As Integer)
            _HorasLanc = value
        End Set
    End Property

    Public Property MinutosLanc As Integer
        Get
            Return _MinutosLanc
        End Get
        Set(ByVal value As Integer)
            _MinutosLanc = value
        End Set
    End Property

    Public Property Sequencia As Integer
        Get
            Return _Sequencia
        End Get
        Set(ByVal value As Integer)
            _Sequencia = value
        End Set
    End Property

    ''' <summary>
    ''' CodBancoHora and DescBancoHora come from Codigo_bch and Descricao_bch, while
    ''' NumBancoHoraSind comes from Num_bhs; all three are separate columns of the same source row.
    ''' </summary>
    Public Property CodBancoHora As Integer
        Get
            Return _CodBancoHora
        End Get
        Set(ByVal value As Integer)
            _CodBancoHora = value
        End Set
    End Property

    Public Property DescBancoHora As String
        Get
            Return _DescBancoHora
        End Get
        Set(ByVal value As String)
            _DescBancoHora = value
        End Set
    End Property

    ''' <summary>
    ''' Although typed String, the listing assigns the number 0, which is stored as the text "0".
    ''' </summary>
    Public Property HorasMinutosLanc As String
        Get
            Return _HorasMinutosLanc
        End Get
        Set(ByVal value As String)
            _HorasMinutosLanc = value
        End Set
    End Property

    Public Property Compensar As String
        Get
            Return _Compensar
        End Get
        Set(ByVal value As String)
            _Compensar = value
        End Set
    End Property

    ''' <summary>
    ''' Typed Integer, so the value the listing obtains through Dbl from the LimiteSaldoHoras column
    ''' is narrowed to a whole number when stored, and any fractional part is lost.
    ''' </summary>
    Public Property LimiteSaldoHoras As Integer
        Get
            Return _LimiteSaldoHoras
        End Get
        Set(ByVal value As Integer)
            _LimiteSaldoHoras = value
        End Set
    End Property

    ''' <summary>
    ''' Filled from LimiteHora_bch, a different column from the one behind LimiteSaldoHoras; a row
    ''' value outside the Byte range makes the whole listing fail with an overflow.
    ''' </summary>
    Public Property TipoLimiteSaldoHoras As Byte
        Get
            Return _TipoLimiteSaldoHoras
        End Get
        Set(ByVal value As Byte)
            _TipoLimiteSaldoHoras = value
        End Set
    End Property

    ''' <summary>
    ''' ServicosBancoHoras never sets this, so entities from that listing carry Date.MinValue
    ''' (1/1/0001) here.
    ''' </summary>
    Public Property DataLancamento As Date
        Get
            Return _DataLancamento
        End Get
        Set(ByVal value As Date)
            _DataLancamento = value
        End Set
    End Property

    Public Property NumBancoHoraSind As Integer
        Get
            Return _NumBancoHoraSind
        End Get
        Set(ByVal value As Integer)
            _NumBancoHoraSind = value
        End Set
    End Property

#End Region

End Class
End Namespace
