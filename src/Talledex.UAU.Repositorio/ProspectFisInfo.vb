' Carries the values of one record of the _ppf fields as overridable properties, filled one
' property at a time or all at once through the full constructor. NumPpt_ppf and the string fields
' use plain backing fields. The byte, Int32, Double and Boolean fields other than NumPpt_ppf are
' held in Nullable backing fields, so an unassigned field stays distinct from 0 or False inside
' the class. ColumnNames hands out a column-name mapping object from the DAL; it is built on first
' use and reused by the same instance. A caller using the empty constructor must set each
' Nullable-backed property before reading it.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members, so COM callers bind
''' to this member layout; adding, removing or reordering public members changes that interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProspectFisInfo
    Inherits Info

    ''' <summary>
    ''' Leaves every Nullable backing field without a value, so reading Sexo_ppf, EstCiv_ppf,
    ''' Renda_ppf or any other Nullable-backed property before setting it throws
    ''' InvalidOperationException; strings start as Nothing and NumPpt_ppf as 0.
    ''' </summary>
    Public Sub New()
    End Sub

#Region " Construtor "

#Region " Construtor " 
    ''' <summary>
    ''' Fills all nineteen fields in one call; because the parameters are plain value types, every
    ''' Nullable-backed field ends up with a value, even when 0 or False is passed.
    ''' </summary>
    Sub New( _
    ByVal NumPpt_ppf As System.Int32, _
    ByVal Sexo_ppf As System.Byte, _
    ByVal EstCiv_ppf As System.Byte, _
    ByVal RegCasamento_ppf As System.Byte, _
    ByVal Mae_ppf As System.String, _
    ByVal Pai_ppf As System.String, _
    ByVal NumPro_ppf As System.Int32, _
    ByVal Renda_ppf As System.Double, _
    ByVal Moeda_ppf As System.String, _
    ByVal Cargo_ppf As System.String, _
    ByVal CodigoNacao_ppf As System.String, _
    ByVal RefPessoal1_ppf As System.String, _
    ByVal RefPessoal1DDD_ppf As System.String, _
    ByVal RefPessoal1Fone_ppf As System.String, _
    ByVal RefPessoal2_ppf As System.String, _
    ByVal RefPessoal2DDD_ppf As System.String, _
    ByVal RefPessoal2Fone_ppf As System.String, _
    ByVal NumCidNatural_ppf As System.Int32, _
    ByVal UniaoEstavel_ppf As System.Boolean)
        ' Assigns through the properties rather than the backing fields, so an override of any of
        ' these Overridable setters in a derived class already runs here, before the derived
        ' constructor body.
        Me.NumPpt_ppf = NumPpt_ppf
        Me.Sexo_ppf = Sexo_ppf
        Me.EstCiv_ppf = EstCiv_ppf
        Me.RegCasamento_ppf = RegCasamento_ppf
        Me.Mae_ppf = Mae_ppf
        Me.Pai_ppf = Pai_ppf
        Me.NumPro_ppf = NumPro_ppf
        Me.Renda_ppf = Renda_ppf
        Me.Moeda_ppf = Moeda_ppf
        Me.Cargo_ppf = Cargo_ppf
        Me.CodigoNacao_ppf = CodigoNacao_ppf
        Me.RefPessoal1_ppf = RefPessoal1_ppf
        Me.RefPessoal1DDD_ppf = RefPessoal1DDD_ppf
        Me.RefPessoal1Fone_ppf = RefPessoal1Fone_ppf
        Me.RefPessoal2_ppf = RefPessoal2_ppf
        Me.RefPessoal2DDD_ppf = RefPessoal2DDD_ppf
        Me.RefPessoal2Fone_ppf = RefPessoal2Fone_ppf
        Me.NumCidNatural_ppf = NumCidNatural_ppf
        Me.UniaoEstavel_ppf = UniaoEstavel_ppf
    End Sub
#End Region

#End Region

#Region " Propriedades "

    ''' <summary>
    ''' Plain Int32, unlike most numeric fields here, so it reads as 0 when never set instead of
    ''' throwing.
    ''' </summary>
    Private _NumPpt_ppf As System.Int32
#Region " Codigo "
    Public Overridable Property NumPpt_ppf() As System.Int32
        Get
            Return _NumPpt_ppf
        End Get
        Set(ByVal Value As System.Int32)
            _NumPpt_ppf = Value
        End Set
    End Property
#End Region

    Private _Sexo_ppf As System.Nullable(Of System.Byte)
#Region " Sexo "
    Public Overridable Property Sexo_ppf() As System.Byte
        Get
            ' Nullable.Value throws InvalidOperationException while the field has no value; once
            ' any byte is assigned, 0 included, it reads back normally.
            Return _Sexo_ppf.Value
        End Get
        Set(ByVal Value As System.Byte)
            ' The Byte widens implicitly to Nullable(Of Byte), so setting always gives the field a
            ' value; no member of this class puts it back to Nothing.
            _Sexo_ppf = Value
        End Set
    End Property
#End Region

    Private _EstCiv_ppf As System.Nullable(Of System.Byte)
#Region " Estado Civil "
    Public Overridable Property EstCiv_ppf() As System.Byte
        Get
            Return _EstCiv_ppf.Value
        End Get
        Set(ByVal Value As System.Byte)
            _EstCiv_ppf = Value
        End Set
    End Property
#End Region

    Private _RegCasamento_ppf As System.Nullable(Of System.Byte)
#Region " Regime de Casamento "
    Public Overridable Property RegCasamento_ppf() As System.Byte
        Get
            Return _RegCasamento_ppf.Value
        End Get
        Set(ByVal Value As System.Byte)
            _RegCasamento_ppf = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Strings are stored without Nullable wrapping; an unset name reads as Nothing, and no
    ''' trimming or length check is applied.
    ''' </summary>
    Private _Mae_ppf As System.String
#Region " Nome da Mãe "
    Public Overridable Property Mae_ppf() As System.String
        Get
            Return _Mae_ppf
        End Get
        Set(ByVal Value As System.String)
            _Mae_ppf = Value
        End Set
    End Property
#End Region

    Private _Pai_ppf As System.String
#Region " Nome do Pai "
    Public Overridable Property Pai_ppf() As System.String
        Get
            Return _Pai_ppf
        End Get
        Set(ByVal Value As System.String)
            _Pai_ppf = Value
        End Set
    End Property
#End Region

    Private _NumPro_ppf As System.Nullable(Of System.Int32)
#Region " Profissão "
    Public Overridable Property NumPro_ppf() As System.Int32
        Get
            ' Same rule as Sexo_ppf: throws InvalidOperationException until a value is assigned.
            Return _NumPro_ppf.Value
        End Get
        Set(ByVal Value As System.Int32)
            _NumPro_ppf = Value
        End Set
    End Property
#End Region

    Private _Renda_ppf As System.Nullable(Of System.Double)
#Region " Valor da Renda "
    Public Overridable Property Renda_ppf() As System.Double
        Get
            ' Throws until assigned; the stored Double is returned exactly as set, so 1234.5 reads
            ' back as 1234.5 with no rounding or currency conversion tied to Moeda_ppf.
            Return _Renda_ppf.Value
        End Get
        Set(ByVal Value As System.Double)
            _Renda_ppf = Value
        End Set
    End Property
#End Region

    Private _Moeda_ppf As System.String
#Region " Moeda da Renda "
    Public Overridable Property Moeda_ppf() As System.String
        Get
            Return _Moeda_ppf
        End Get
        Set(ByVal Value As System.String)
            _Moeda_ppf = Value
        End Set
    End Property
#End Region

    Private _Cargo_ppf As System.String
#Region " Cargo "
    Public Overridable Property Cargo_ppf() As System.String
        Get
            Return _Cargo_ppf
        End Get
        Set(ByVal Value As System.String)
            _Cargo_ppf = Value
        End Set
    End Property
#End Region

    Private _CodigoNacao_ppf As System.String
#Region " CVM - Nação Estrangeira "
    Public Overridable Property CodigoNacao_ppf() As System.String
        Get
            Return _CodigoNacao_ppf
        End Get
        Set(ByVal Value As System.String)
            _CodigoNacao_ppf = Value
        End Set
    End Property
#End Region

    Private _RefPessoal1_ppf As System.String
#Region " Referência Pessoal 1 - Nome "
    Public Overridable Property RefPessoal1_ppf() As System.String
        Get
            Return _RefPessoal1_ppf
        End Get
        Set(ByVal Value As System.String)
            _RefPessoal1_ppf = Value
        End Set
    End Property
#End Region

    Private _RefPessoal1DDD_ppf As System.String
#Region " Ref. Pessoal 1 - DDD "
    Public Overridable Property RefPessoal1DDD_ppf() As System.String
        Get
            Return _RefPessoal1DDD_ppf
        End Get
        Set(ByVal Value As System.String)
            _RefPessoal1DDD_ppf = Value
        End Set
    End Property
#End Region

    Private _RefPessoal1Fone_ppf As System.String
#Region " Ref. Pessoal 1 - Telefone "
    Public Overridable Property RefPessoal1Fone_ppf() As System.String
        Get
            Return _RefPessoal1Fone_ppf
        End Get
        Set(ByVal Value As System.String)
            _RefPessoal1Fone_ppf = Value
        End Set
    End Property
#End Region

    Private _RefPessoal2_ppf As System.String
#Region " Ref. Pessoal 2 - Nome "
    Public Overridable Property RefPessoal2_ppf() As System.String
        Get
            Return _RefPessoal2_ppf
        End Get
        Set(ByVal Value As System.String)
            _RefPessoal2_ppf = Value
        End Set
    End Property
#End Region

    Private _RefPessoal2DDD_ppf As System.String
#Region " Ref. Pessoal 2 - DDD "
    Public Overridable Property RefPessoal2DDD_ppf() As System.String
        Get
            Return _RefPessoal2DDD_ppf
        End Get
        Set(ByVal Value As System.String)
            _RefPessoal2DDD_ppf = Value
        End Set
    End Property
#End Region

    Private _RefPessoal2Fone_ppf As System.String
#Region " Ref. Pessoal 2 - Telefone "
    Public Overridable Property RefPessoal2Fone_ppf() As System.String
        Get
            Return _RefPessoal2Fone_ppf
        End Get
        Set(ByVal Value As System.String)
            _RefPessoal2Fone_ppf = Value
        End Set
    End Property
#End Region

    Private _NumCidNatural_ppf As System.Nullable(Of System.Int32)
#Region " Cidade Natural "
    Public Overridable Property NumCidNatural_ppf() As System.Int32
        Get
            ' Throws until assigned, which is the state after the empty constructor.
            Return _NumCidNatural_ppf.Value
        End Get
        Set(ByVal Value As System.Int32)
            _NumCidNatural_ppf = Value
        End Set
    End Property
#End Region

    Private _UniaoEstavel_ppf As System.Nullable(Of System.Boolean)
#Region " União Estável "
    Public Overridable Property UniaoEstavel_ppf() As System.Boolean
        Get
            ' The Nullable Boolean separates "not set" from False only internally; through this
            ' getter a caller gets True, False or an InvalidOperationException.
            Return _UniaoEstavel_ppf.Value
        End Get
        Set(ByVal Value As System.Boolean)
            _UniaoEstavel_ppf = Value
        End Set
    End Property
#End Region

#End Region

#Region " Mapeamento dos ColumnNames "

    ''' <summary>
    ''' Returns the same _ProspectFis.ProspectFisColumnNames object on every call made on this
    ''' instance; another ProspectFisInfo instance gets its own object, since a Static local in a
    ''' non-Shared method is kept per instance.
    ''' </summary>
    Public Function ColumnNames() As _ProspectFis.ProspectFisColumnNames
        ' Starts as Nothing and keeps its value between calls, which is what lets the check below
        ' create the object only once.
        Static CN As _ProspectFis.ProspectFisColumnNames
        ' The first call builds the object; later calls skip this branch and return the stored
        ' reference.
        If CN Is Nothing Then CN = New _ProspectFis.ProspectFisColumnNames
        Return CN
    End Function

#End Region

End Class
