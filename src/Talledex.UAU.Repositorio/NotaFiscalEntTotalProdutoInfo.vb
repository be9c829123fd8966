' Holds one row of the NotaFiscalEntTotalProduto table: Double amounts, Boolean flags set beside
' them, three Nullable Integer columns and three String codes, all exposed as Overridable
' properties that store and return values unchanged. The class neither computes a total nor checks
' that one amount agrees with another, so a base and its tax value can hold any pair of numbers.
' An object is filled through the properties after the empty constructor, or through the
' 38-argument constructor, whose arguments follow field order and pass through the same setters.
' ColumnNames gives one column-name object per instance, made on first call.
Imports System


''' <summary>
''' Generates a dual COM class interface from the public members, so COM clients bind to these
''' properties and ColumnNames; adding or reordering public members changes that interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class NotaFiscalEntTotalProdutoInfo
    Inherits Talledex.UAU.DAL.Info

    '-- Campos da tabela NotaFiscalEntTotalProduto

    Protected _Empresa_nfetp As Short
    ''' <summary>
    ''' The fields are Protected, so a derived class can write them directly and bypass the
    ''' Overridable properties; Empresa_nfetp as Short holds -32768 to 32767.
    ''' </summary>
    Protected _NumNfe_nfetp As Integer
    ''' <summary>
    ''' Amounts are Double, so arithmetic on them carries binary rounding: 0.1 + 0.2 gives
    ''' 0.30000000000000004, not exactly 0.3, and any comparison of totals meets that.
    ''' </summary>
    Protected _ValTotProd_nfetp As Double
    Protected _ValBaseIcms_nfetp As Double
    Protected _ValIcms_nfetp As Double
    Protected _ValBaseIcmsSub_nfetp As Double
    Protected _ValIcmsSub_nfetp As Double
    Protected _ValFrete_nfetp As Double
    Protected _ValSeguro_nfetp As Double
    Protected _ValIpi_nfetp As Double
    ''' <summary>
    ''' The Boolean flags read False after the empty constructor, so an unset flag cannot be told
    ''' apart from one deliberately set to False.
    ''' </summary>
    Protected _SomaTotNFIcmsSub_nfetp As Boolean
    Protected _IncideIcmsFrete_nfetp As Boolean
    Protected _SomaTotNfFrete_nfetp As Boolean
    Protected _IncideIcmsSeguro_nfetp As Boolean
    Protected _SomaTotNfSeguro_nfetp As Boolean
    Protected _IncideIcmsDespAcess_nfetp As Boolean
    Protected _SomaTotNfDespAcess_nfetp As Boolean
    ''' <summary>
    ''' ValDesconto_nfetp is kept as entered; nothing here subtracts it from ValTotProd_nfetp or any
    ''' other amount.
    ''' </summary>
    Protected _ValDesconto_nfetp As Double
    Protected _ValDespAcess_nfetp As Double
    Protected _ValBaseIPI_nfetp As Double
    Protected _ValBasePisCredito_nfetp As Double
    Protected _ValPisCredito_nfetp As Double
    Protected _ValBaseCofinsCredito_nfetp As Double
    Protected _ValCofinsCredito_nfetp As Double
    ''' <summary>
    ''' The four IncideIPI flags are independent Booleans; setting one does not touch
    ''' ValBaseIPI_nfetp or any other field.
    ''' </summary>
    Protected _IncideIPIFrete_nfetp As Boolean
    Protected _IncideIPISeguro_nfetp As Boolean
    Protected _IncideIPIDespAcess_nfetp As Boolean
    Protected _IncideIPIDesconto_nfetp As Boolean
    ''' <summary>
    ''' These four amounts default to 0 like the other Doubles, so an unset amount reads the same as
    ''' a real 0.
    ''' </summary>
    Protected _ValBaseCBSIBS_nfetp As Double
    Protected _ValCBS_nfetp As Double
    Protected _ValIBSUF_nfetp As Double
    Protected _ValIBSMunicipio_nfetp As Double
    ''' <summary>
    ''' The three Nullable Integer fields have no value after the empty constructor and gain one
    ''' only when assigned; their getters throw until then.
    ''' </summary>
    Protected _NumCimpCBS_nfetp As Nullable(Of Integer)
    Protected _NumCimpIBSUF_nfetp As Nullable(Of Integer)
    Protected _NumCimpIBSMun_nfetp As Nullable(Of Integer)
    ''' <summary>
    ''' The String codes are Nothing after the empty constructor and are stored exactly as given.
    ''' </summary>
    Protected _CodImpostoCBS_nfetp As String
    Protected _CodImpostoIBSUF_nfetp As String
    Protected _CodImpostoIBSMun_nfetp As String

    ''' <summary>
    ''' Cache for ColumnNames; Nothing until that function first runs.
    ''' </summary>
    Private mColumnNames As Talledex.UAU.Repositorio._NotaFiscalEntTotalProduto.NotaFiscalEntTotalProdutoColumnNames

    '-- Construtores

    Public Sub New()
        ' After this constructor every Double is 0, every Boolean False, Empresa_nfetp and
        ' NumNfe_nfetp are 0, the Strings are Nothing and the three Nullable fields have no value.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Takes 38 positional arguments in field order; the three Nullable columns take plain Integer,
    ''' so a call here can never leave them empty, and nothing checks that amounts are consistent
    ''' with one another.
    ''' </summary>
    Public Sub New(ByVal Empresa_nfetp As Short, ByVal NumNfe_nfetp As Integer, ByVal ValTotProd_nfetp As Double, ByVal ValBaseIcms_nfetp As Double, ByVal ValIcms_nfetp As Double, ByVal ValBaseIcmsSub_nfetp As Double, ByVal ValIcmsSub_nfetp As Double, ByVal ValFrete_nfetp As Double, ByVal ValSeguro_nfetp As Double, ByVal ValIpi_nfetp As Double, ByVal SomaTotNFIcmsSub_nfetp As Boolean, ByVal IncideIcmsFrete_nfetp As Boolean, ByVal SomaTotNfFrete_nfetp As Boolean, ByVal IncideIcmsSeguro_nfetp As Boolean, ByVal SomaTotNfSeguro_nfetp As Boolean, ByVal IncideIcmsDespAcess_nfetp As Boolean, ByVal SomaTotNfDespAcess_nfetp As Boolean, ByVal ValDesconto_nfetp As Double, ByVal ValDespAcess_nfetp As Double, ByVal ValBaseIPI_nfetp As Double, ByVal ValBasePisCredito_nfetp As Double, ByVal ValPisCredito_nfetp As Double, ByVal ValBaseCofinsCredito_nfetp As Double, ByVal ValCofinsCredito_nfetp As Double, ByVal IncideIPIFrete_nfetp As Boolean, ByVal IncideIPISeguro_nfetp As Boolean, ByVal IncideIPIDespAcess_nfetp As Boolean, ByVal IncideIPIDesconto_nfetp As Boolean, ByVal ValBaseCBSIBS_nfetp As Double, ByVal ValCBS_nfetp As Double, ByVal ValIBSUF_nfetp As Double, ByVal ValIBSMunicipio_nfetp As Double, ByVal NumCimpCBS_nfetp As Integer, ByVal NumCimpIBSUF_nfetp As Integer, ByVal NumCimpIBSMun_nfetp As Integer, ByVal CodImpostoCBS_nfetp As String, ByVal CodImpostoIBSUF_nfetp As String, ByVal CodImpostoIBSMun_nfetp As String)
        MyBase.New()
        ' Assignments follow the parameter order one for one, and each goes through the
        ' Overridable property, so a derived class's setter override runs here during
        ' construction.
        Me.Empresa_nfetp = Empresa_nfetp
        Me.NumNfe_nfetp = NumNfe_nfetp
        Me.ValTotProd_nfetp = ValTotProd_nfetp
        Me.ValBaseIcms_nfetp = ValBaseIcms_nfetp
        Me.ValIcms_nfetp = ValIcms_nfetp
        Me.ValBaseIcmsSub_nfetp = ValBaseIcmsSub_nfetp
        Me.ValIcmsSub_nfetp = ValIcmsSub_nfetp
        Me.ValFrete_nfetp = ValFrete_nfetp
        Me.ValSeguro_nfetp = ValSeguro_nfetp
        Me.ValIpi_nfetp = ValIpi_nfetp
        ' Parameters 11 to 17 are seven Booleans in a row, so a call that swaps two of them still
        ' compiles and stores the flags under the wrong names.
        Me.SomaTotNFIcmsSub_nfetp = SomaTotNFIcmsSub_nfetp
        Me.IncideIcmsFrete_nfetp = IncideIcmsFrete_nfetp
        Me.SomaTotNfFrete_nfetp = SomaTotNfFrete_nfetp
        Me.IncideIcmsSeguro_nfetp = IncideIcmsSeguro_nfetp
        Me.SomaTotNfSeguro_nfetp = SomaTotNfSeguro_nfetp
        Me.IncideIcmsDespAcess_nfetp = IncideIcmsDespAcess_nfetp
        Me.SomaTotNfDespAcess_nfetp = SomaTotNfDespAcess_nfetp
        ' Parameters 18 to 24 are seven Doubles in a row; a swapped pair compiles just as silently
        ' as with the flags above.
        Me.ValDesconto_nfetp = ValDesconto_nfetp
        Me.ValDespAcess_nfetp = ValDespAcess_nfetp
        Me.ValBaseIPI_nfetp = ValBaseIPI_nfetp
        Me.ValBasePisCredito_nfetp = ValBasePisCredito_nfetp
        Me.ValPisCredito_nfetp = ValPisCredito_nfetp
        Me.ValBaseCofinsCredito_nfetp = ValBaseCofinsCredito_nfetp
        Me.ValCofinsCredito_nfetp = ValCofinsCredito_nfetp
        ' Parameters 25 to 28 are the four IncideIPI flags, again all Boolean.
        Me.IncideIPIFrete_nfetp = IncideIPIFrete_nfetp
        Me.IncideIPISeguro_nfetp = IncideIPISeguro_nfetp
        Me.IncideIPIDespAcess_nfetp = IncideIPIDespAcess_nfetp
        Me.IncideIPIDesconto_nfetp = IncideIPIDesconto_nfetp
        ' Parameters 29 to 32 are four more adjacent Doubles.
        Me.ValBaseCBSIBS_nfetp = ValBaseCBSIBS_nfetp
        Me.ValCBS_nfetp = ValCBS_nfetp
        Me.ValIBSUF_nfetp = ValIBSUF_nfetp
        Me.ValIBSMunicipio_nfetp = ValIBSMunicipio_nfetp
        ' These Integer arguments land in Nullable fields, so a constructed object always has a
        ' value in all three; an argument of 0 is stored as 0, not as an absent value.
        Me.NumCimpCBS_nfetp = NumCimpCBS_nfetp
        Me.NumCimpIBSUF_nfetp = NumCimpIBSUF_nfetp
        Me.NumCimpIBSMun_nfetp = NumCimpIBSMun_nfetp
        ' The three String codes, parameters 36 to 38, are stored as given, Nothing included.
        Me.CodImpostoCBS_nfetp = CodImpostoCBS_nfetp
        Me.CodImpostoIBSUF_nfetp = CodImpostoIBSUF_nfetp
        Me.CodImpostoIBSMun_nfetp = CodImpostoIBSMun_nfetp
    End Sub

    '-- Propriedades

    '
    ' Empresa_nfetp (Short)
    ' 
    Public Overridable Property Empresa_nfetp() As Short
        Get
            Return _Empresa_nfetp
        End Get
        Set(ByVal value As Short)
            _Empresa_nfetp = value
        End Set
    End Property

    '
    ' NumNfe_nfetp (Integer)
    ' 
    Public Overridable Property NumNfe_nfetp() As Integer
        Get
            Return _NumNfe_nfetp
        End Get
        Set(ByVal value As Integer)
            _NumNfe_nfetp = value
        End Set
    End Property

    '
    ' ValTotProd_nfetp (Double)
    ' 
    Public Overridable Property ValTotProd_nfetp() As Double
        Get
            Return _ValTotProd_nfetp
        End Get
        Set(ByVal value As Double)
            ' Amount setters store any Double as given, negative values and NaN included; no
            ' rounding to cents happens here.
            _ValTotProd_nfetp = value
        End Set
    End Property

    '
    ' ValBaseIcms_nfetp (Double)
    ' 
    Public Overridable Property ValBaseIcms_nfetp() As Double
        Get
            Return _ValBaseIcms_nfetp
        End Get
        Set(ByVal value As Double)
            _ValBaseIcms_nfetp = value
        End Set
    End Property

    '
    ' ValIcms_nfetp (Double)
    ' 
    Public Overridable Property ValIcms_nfetp() As Double
        Get
            Return _ValIcms_nfetp
        End Get
        Set(ByVal value As Double)
            _ValIcms_nfetp = value
        End Set
    End Property

    '
    ' ValBaseIcmsSub_nfetp (Double)
    ' 
    Public Overridable Property ValBaseIcmsSub_nfetp() As Double
        Get
            Return _ValBaseIcmsSub_nfetp
        End Get
        Set(ByVal value As Double)
            _ValBaseIcmsSub_nfetp = value
        End Set
    End Property

    '
    ' ValIcmsSub_nfetp (Double)
    ' 
    Public Overridable Property ValIcmsSub_nfetp() As Double
        Get
            Return _ValIcmsSub_nfetp
        End Get
        Set(ByVal value As Double)
            _ValIcmsSub_nfetp = value
        End Set
    End Property

    '
    ' ValFrete_nfetp (Double)
    ' 
    Public Overridable Property ValFrete_nfetp() As Double
        Get
            Return _ValFrete_nfetp
        End Get
        Set(ByVal value As Double)
            _ValFrete_nfetp = value
        End Set
    End Property

    '
    ' ValSeguro_nfetp (Double)
    ' 
    Public Overridable Property ValSeguro_nfetp() As Double
        Get
            Return _ValSeguro_nfetp
        End Get
        Set(ByVal value As Double)
            _ValSeguro_nfetp = value
        End Set
    End Property

    '
    ' ValIpi_nfetp (Double)
    ' 
    Public Overridable Property ValIpi_nfetp() As Double
        Get
            Return _ValIpi_nfetp
        End Get
        Set(ByVal value As Double)
            _ValIpi_nfetp = value
        End Set
    End Property

    '
    ' SomaTotNFIcmsSub_nfetp (Boolean)
    ' 
    Public Overridable Property SomaTotNFIcmsSub_nfetp() As Boolean
        Get
            Return _SomaTotNFIcmsSub_nfetp
        End Get
        Set(ByVal value As Boolean)
            ' Flag setters store the Boolean as given; no other field changes with it.
            _SomaTotNFIcmsSub_nfetp = value
        End Set
    End Property

    '
    ' IncideIcmsFrete_nfetp (Boolean)
    ' 
    Public Overridable Property IncideIcmsFrete_nfetp() As Boolean
        Get
            Return _IncideIcmsFrete_nfetp
        End Get
        Set(ByVal value As Boolean)
            _IncideIcmsFrete_nfetp = value
        End Set
    End Property

    '
    ' SomaTotNfFrete_nfetp (Boolean)
    ' 
    Public Overridable Property SomaTotNfFrete_nfetp() As Boolean
        Get
            Return _SomaTotNfFrete_nfetp
        End Get
        Set(ByVal value As Boolean)
            _SomaTotNfFrete_nfetp = value
        End Set
    End Property

    '
    ' IncideIcmsSeguro_nfetp (Boolean)
    ' 
    Public Overridable Property IncideIcmsSeguro_nfetp() As Boolean
        Get
            Return _IncideIcmsSeguro_nfetp
        End Get
        Set(ByVal value As Boolean)
            _IncideIcmsSeguro_nfetp = value
        End Set
    End Property

    '
    ' SomaTotNfSeguro_nfetp (Boolean)
    ' 
    Public Overridable Property SomaTotNfSeguro_nfetp() As Boolean
        Get
            Return _SomaTotNfSeguro_nfetp
        End Get
        Set(ByVal value As Boolean)
            _SomaTotNfSeguro_nfetp = value
        End Set
    End Property

    '
    ' IncideIcmsDespAcess_nfetp (Boolean)
    ' 
    Public Overridable Property IncideIcmsDespAcess_nfetp() As Boolean
        Get
            Return _IncideIcmsDespAcess_nfetp
        End Get
        Set(ByVal value As Boolean)
            _IncideIcmsDespAcess_nfetp = value
        End Set
    End Property

    '
    ' SomaTotNfDespAcess_nfetp (Boolean)
    ' 
    Public Overridable Property SomaTotNfDespAcess_nfetp() As Boolean
        Get
            Return _SomaTotNfDespAcess_nfetp
        End Get
        Set(ByVal value As Boolean)
            _SomaTotNfDespAcess_nfetp = value
        End Set
    End Property

    '
    ' ValDesconto_nfetp (Double)
    ' 
    Public Overridable Property ValDesconto_nfetp() As Double
        Get
            Return _ValDesconto_nfetp
        End Get
        Set(ByVal value As Double)
            _ValDesconto_nfetp = value
        End Set
    End Property

    '
    ' ValDespAcess_nfetp (Double)
    ' 
    Public Overridable Property ValDespAcess_nfetp() As Double
        Get
            Return _ValDespAcess_nfetp
        End Get
        Set(ByVal value As Double)
            _ValDespAcess_nfetp = value
        End Set
    End Property

    '
    ' ValBaseIPI_nfetp (Double)
    ' 
    Public Overridable Property ValBaseIPI_nfetp() As Double
        Get
            Return _ValBaseIPI_nfetp
        End Get
        Set(ByVal value As Double)
            _ValBaseIPI_nfetp = value
        End Set
    End Property

    '
    ' ValBasePisCredito_nfetp (Double)
    ' 
    Public Overridable Property ValBasePisCredito_nfetp() As Double
        Get
            Return _ValBasePisCredito_nfetp
        End Get
        Set(ByVal value As Double)
            _ValBasePisCredito_nfetp = value
        End Set
    End Property

    '
    ' ValPisCredito_nfetp (Double)
    ' 
    Public Overridable Property ValPisCredito_nfetp() As Double
        Get
            Return _ValPisCredito_nfetp
        End Get
        Set(ByVal value As Double)
            _ValPisCredito_nfetp = value
        End Set
    End Property

    '
    ' ValBaseCofinsCredito_nfetp (Double)
    ' 
    Public Overridable Property ValBaseCofinsCredito_nfetp() As Double
        Get
            Return _ValBaseCofinsCredito_nfetp
        End Get
        Set(ByVal value As Double)
            _ValBaseCofinsCredito_nfetp = value
        End Set
    End Property

    '
    ' ValCofinsCredito_nfetp (Double)
    ' 
    Public Overridable Property ValCofinsCredito_nfetp() As Double
        Get
            Return _ValCofinsCredito_nfetp
        End Get
        Set(ByVal value As Double)
            _ValCofinsCredito_nfetp = value
        End Set
    End Property

    '
    ' IncideIPIFrete_nfetp (Boolean)
    ' 
    Public Overridable Property IncideIPIFrete_nfetp() As Boolean
        Get
            Return _IncideIPIFrete_nfetp
        End Get
        Set(ByVal value As Boolean)
            _IncideIPIFrete_nfetp = value
        End Set
    End Property

    '
    ' IncideIPISeguro_nfetp (Boolean)
    ' 
    Public Overridable Property IncideIPISeguro_nfetp() As Boolean
        Get
            Return _IncideIPISeguro_nfetp
        End Get
        Set(ByVal value As Boolean)
            _IncideIPISeguro_nfetp = value
        End Set
    End Property

    '
    ' IncideIPIDespAcess_nfetp (Boolean)
    ' 
    Public Overridable Property IncideIPIDespAcess_nfetp() As Boolean
        Get
            Return _IncideIPIDespAcess_nfetp
        End Get
        Set(ByVal value As Boolean)
            _IncideIPIDespAcess_nfetp = value
        End Set
    End Property

    '
    ' IncideIPIDesconto_nfetp (Boolean)
    ' 
    Public Overridable Property IncideIPIDesconto_nfetp() As Boolean
        Get
            Return _IncideIPIDesconto_nfetp
        End Get
        Set(ByVal value As Boolean)
            _IncideIPIDesconto_nfetp = value
        End Set
    End Property

    '
    ' ValBaseCBSIBS_nfetp (Double)
    ' 
    Public Overridable Property ValBaseCBSIBS_nfetp() As Double
        Get
            Return _ValBaseCBSIBS_nfetp
        End Get
        Set(ByVal value As Double)
            _ValBaseCBSIBS_nfetp = value
        End Set
    End Property

    '
    ' ValCBS_nfetp (Double)
    ' 
    Public Overridable Property ValCBS_nfetp() As Double
        Get
            Return _ValCBS_nfetp
        End Get
        Set(ByVal value As Double)
            _ValCBS_nfetp = value
        End Set
    End Property

    '
    ' ValIBSUF_nfetp (Double)
    ' 
    Public Overridable Property ValIBSUF_nfetp() As Double
        Get
            Return _ValIBSUF_nfetp
        End Get
        Set(ByVal value As Double)
            _ValIBSUF_nfetp = value
        End Set
    End Property

    '
    ' ValIBSMunicipio_nfetp (Double)
    ' 
    Public Overridable Property ValIBSMunicipio_nfetp() As Double
        Get
            Return _ValIBSMunicipio_nfetp
        End Get
        Set(ByVal value As Double)
            _ValIBSMunicipio_nfetp = value
        End Set
    End Property

    '
    ' NumCimpCBS_nfetp (Integer)   Nullable
    ' 
    Public Overridable Property NumCimpCBS_nfetp() As Integer
        Get
            ' Reading .Value while the field has no value throws InvalidOperationException, so
            ' after the empty constructor this getter fails until the column is set.
            Return _NumCimpCBS_nfetp.Value
        End Get
        Set(ByVal value As Integer)
            ' Each write wraps the value, making HasValue True; this property cannot clear it
            ' again.
            _NumCimpCBS_nfetp = New Nullable(Of Integer)(value)
        End Set
    End Property

    '
    ' NumCimpIBSUF_nfetp (Integer)   Nullable
    ' 
    Public Overridable Property NumCimpIBSUF_nfetp() As Integer
        Get
            ' Same as NumCimpCBS_nfetp: throws InvalidOperationException while the field has no
            ' value.
            Return _NumCimpIBSUF_nfetp.Value
        End Get
        Set(ByVal value As Integer)
            _NumCimpIBSUF_nfetp = New Nullable(Of Integer)(value)
        End Set
    End Property

    '
    ' NumCimpIBSMun_nfetp (Integer)   Nullable
    ' 
    Public Overridable Property NumCimpIBSMun_nfetp() As Integer
        Get
            ' Throws in the same way while _NumCimpIBSMun_nfetp has no value.
            Return _NumCimpIBSMun_nfetp.Value
        End Get
        Set(ByVal value As Integer)
            _NumCimpIBSMun_nfetp = New Nullable(Of Integer)(value)
        End Set
    End Property

    '
    ' CodImpostoCBS_nfetp (String)
    ' 
    Public Overridable Property CodImpostoCBS_nfetp() As String
        Get
            ' Returns the stored string as is, which is Nothing after the empty constructor.
            Return _CodImpostoCBS_nfetp
        End Get
        Set(ByVal value As String)
            _CodImpostoCBS_nfetp = value
        End Set
    End Property

    '
    ' CodImpostoIBSUF_nfetp (String)
    ' 
    Public Overridable Property CodImpostoIBSUF_nfetp() As String
        Get
            Return _CodImpostoIBSUF_nfetp
        End Get
        Set(ByVal value As String)
            _CodImpostoIBSUF_nfetp = value
        End Set
    End Property

    '
    ' CodImpostoIBSMun_nfetp (String)
    ' 
    Public Overridable Property CodImpostoIBSMun_nfetp() As String
        Get
            Return _CodImpostoIBSMun_nfetp
        End Get
        Set(ByVal value As String)
            _CodImpostoIBSMun_nfetp = value
        End Set
    End Property

    '-- ColumnNames

    Public Function ColumnNames() As Talledex.UAU.Repositorio._NotaFiscalEntTotalProduto.NotaFiscalEntTotalProdutoColumnNames
        ' The first call builds the column-name object and caches it in mColumnNames; later calls
        ' on this instance return that same object.
        If mColumnNames Is Nothing Then
            mColumnNames = New Talledex.UAU.Repositorio._NotaFiscalEntTotalProduto.NotaFiscalEntTotalProdutoColumnNames()
        End If
        Return mColumnNames
    End Function

End Class
