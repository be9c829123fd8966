' A data object for a record with _api fields, written with explicit Protected backing fields and
' Overridable properties instead of auto-properties. Values arrive either all at once through the
' 28-argument constructor or one by one through the setters after the parameterless constructor.
' Eleven of the fields are nullable while their properties are not, so those fields stay Nothing
' until first assigned. ColumnNames returns a column-names object from the DAL, created lazily and
' cached per instance.
Imports Talledex.UAU.DAL
Imports System.Transactions
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual generates a COM class interface from the public members, including every property
''' below, so changing their set or order changes what COM clients bind to.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AplicacaoProdInsumoInfo
    Inherits Info
    ''' <summary>
    ''' Protected, so subclasses can read and write these fields directly, bypassing the overridable
    ''' properties; a subclass can therefore also put the nullable ones back to Nothing.
    ''' </summary>
    Protected _Num_api As Int16
    Protected _Tipo_api As Byte
    Protected _Descr_api As [String]
    Protected _SufixoCFOP_api As [String]
    Protected _IpiIncideICMS_api As Byte
    ''' <summary>
    ''' Int32? fields are Nothing until set. The matching properties expose plain Int32, so the null
    ''' state is visible only to code that reads the fields directly.
    ''' </summary>
    Protected _NumSTIcms_api As Int32?
    Protected _NumSTIpi_api As Int32?
    Protected _CreditaIPI_api As Boolean
    Protected _DebitaIPI_api As Boolean
    Protected _CodNatOper_api As [String]
    Protected _NaturezaCredito_api As [String]
    Protected _TipoCredito_api As [String]
    ''' <summary>
    ''' These Byte? fields behave like the Int32? ones: they are Nothing until assigned and are seen
    ''' as a plain Byte through the property.
    ''' </summary>
    Protected _ModalidadeBaseICMS_api As Byte?
    Protected _ModalidadeBaseICMSST_api As Byte?
    Protected _MotivoDesoneracaoICMS_api As Byte?
    Protected _AtInat_api As Byte
    Protected _UsrCad_api As [String]
    Protected _DataCad_api As DateTime
    Protected _UsoPara_api As Byte
    Protected _OrigemProduto_api As Byte?
    Protected _NumCSOSN_api As Int32?
    Protected _CreditaICMS_api As Boolean
    Protected _NumSTCBSIBS_api As Int32?
    Protected _NumClassTrib_api As Int32?
    ''' <summary>
    ''' Doubles default to 0 and, unlike the coded fields around them, are not nullable, so an unset
    ''' reduction percentage reads as 0.
    ''' </summary>
    Protected _PorcentReducaoCBS_api As Double
    Protected _PorcentReducaoIBS_api As Double
    Protected _NumSTCBSIBSReg_api As Int32?
    Protected _NumClassTribReg_api As Int32?
    ''' <summary>
    ''' Leaves every field at its default: 0 for numbers, False for Booleans, Nothing for strings
    ''' and nullable fields, and DateTime.MinValue for DataCad_api.
    ''' </summary>
    Sub New()
    End Sub
    'Construtor para popular o objeto a partir do Banco de Dados
    Sub New(ByVal Num_api As Int16, ByVal Tipo_api As Byte, ByVal Descr_api As [String], ByVal SufixoCFOP_api As [String], ByVal IpiIncideICMS_api As Byte, ByVal NumSTIcms_api As Int32, ByVal NumSTIpi_api As Int32, ByVal CreditaIPI_api As Boolean, _
     ByVal DebitaIPI_api As Boolean, ByVal CodNatOper_api As [String], ByVal NaturezaCredito_api As [String], ByVal TipoCredito_api As [String], ByVal ModalidadeBaseICMS_api As Byte, ByVal ModalidadeBaseICMSST_api As Byte, ByVal MotivoDesoneracaoICMS_api As Byte, _
     ByVal AtInat_api As Byte, ByVal UsrCad_api As [String], ByVal DataCad_api As DateTime, ByVal UsoPara_api As Byte, ByVal OrigemProduto_api As Byte, ByVal NumCSOSN_api As Int32, ByVal CreditaICMS_api As Boolean, ByVal NumSTCBSIBS_api As Int32, ByVal NumClassTrib_api As Int32,
     ByVal PorcentReducaoCBS_api As Double, ByVal PorcentReducaoIBS_api As Double, ByVal NumSTCBSIBSReg_api As Int32, ByVal NumClassTribReg_api As Int32)
        ' Every assignment goes through the Overridable property, so a subclass that overrides a
        ' setter sees these values too; Me. is required because the parameters share the property
        ' names.
        Me.Num_api = Num_api
        Me.Tipo_api = Tipo_api
        Me.Descr_api = Descr_api
        Me.SufixoCFOP_api = SufixoCFOP_api
        Me.IpiIncideICMS_api = IpiIncideICMS_api
        ' Passing through the Int32 setter means each nullable field holds a value after this
        ' constructor, so its getter cannot meet Nothing; a caller without a value still has to
        ' pass a number such as 0.
        Me.NumSTIcms_api = NumSTIcms_api
        Me.NumSTIpi_api = NumSTIpi_api
        Me.CreditaIPI_api = CreditaIPI_api
        Me.DebitaIPI_api = DebitaIPI_api
        Me.CodNatOper_api = CodNatOper_api
        Me.NaturezaCredito_api = NaturezaCredito_api
        Me.TipoCredito_api = TipoCredito_api
        ' The Byte? fields likewise always end up holding a value here.
        Me.ModalidadeBaseICMS_api = ModalidadeBaseICMS_api
        Me.ModalidadeBaseICMSST_api = ModalidadeBaseICMSST_api
        Me.MotivoDesoneracaoICMS_api = MotivoDesoneracaoICMS_api
        Me.AtInat_api = AtInat_api
        Me.UsrCad_api = UsrCad_api
        Me.DataCad_api = DataCad_api
        Me.UsoPara_api = UsoPara_api
        Me.OrigemProduto_api = OrigemProduto_api
        Me.NumCSOSN_api = NumCSOSN_api
        Me.CreditaICMS_api = CreditaICMS_api
        Me.NumSTCBSIBS_api = NumSTCBSIBS_api
        Me.NumClassTrib_api = NumClassTrib_api
        Me.PorcentReducaoCBS_api = PorcentReducaoCBS_api
        Me.PorcentReducaoIBS_api = PorcentReducaoIBS_api
        Me.NumSTCBSIBSReg_api = NumSTCBSIBSReg_api
        Me.NumClassTribReg_api = NumClassTribReg_api


    End Sub

    Public Overridable Property Num_api() As Int16
        Get
            Return _Num_api
        End Get
        Set(ByVal Value As Int16)
            ' value and Value are the same identifier because VB is case-insensitive.
            _Num_api = value
        End Set
    End Property

    Public Overridable Property Tipo_api() As Byte
        Get
            Return _Tipo_api
        End Get
        Set(ByVal Value As Byte)
            _Tipo_api = value
        End Set
    End Property

    Public Overridable Property Descr_api() As [String]
        Get
            Return _Descr_api
        End Get
        Set(ByVal Value As [String])
            _Descr_api = value
        End Set
    End Property

    Public Overridable Property SufixoCFOP_api() As [String]
        Get
            Return _SufixoCFOP_api
        End Get
        Set(ByVal Value As [String])
            _SufixoCFOP_api = value
        End Set
    End Property
    Public Overridable Property IpiIncideICMS_api() As Byte
        Get
            Return _IpiIncideICMS_api
        End Get
        Set(ByVal Value As Byte)
            _IpiIncideICMS_api = value
        End Set
    End Property
    ''' <summary>
    ''' Reading converts Int32? to Int32. On an object from the parameterless constructor, this
    ''' getter therefore raises InvalidOperationException until the property has been set, and the
    ''' same holds for every property backed by a nullable field.
    ''' </summary>
    Public Overridable Property NumSTIcms_api() As Int32
        Get
            Return _NumSTIcms_api
        End Get
        Set(ByVal Value As Int32)
            _NumSTIcms_api = value
        End Set
    End Property
    Public Overridable Property NumSTIpi_api() As Int32
        Get
            Return _NumSTIpi_api
        End Get
        Set(ByVal Value As Int32)
            _NumSTIpi_api = value
        End Set
    End Property
    Public Overridable Property CreditaIPI_api() As Boolean
        Get
            Return _CreditaIPI_api
        End Get
        Set(ByVal Value As Boolean)
            _CreditaIPI_api = Value
        End Set
    End Property
    Public Overridable Property DebitaIPI_api() As Boolean
        Get
            Return _DebitaIPI_api
        End Get
        Set(ByVal Value As Boolean)
            _DebitaIPI_api = value
        End Set
    End Property
    Public Overridable Property CodNatOper_api() As [String]
        Get
            Return _CodNatOper_api
        End Get
        Set(ByVal Value As [String])
            _CodNatOper_api = value
        End Set
    End Property
    Public Overridable Property NaturezaCredito_api() As [String]
        Get
            Return _NaturezaCredito_api
        End Get
        Set(ByVal Value As [String])
            _NaturezaCredito_api = value
        End Set
    End Property
    Public Overridable Property TipoCredito_api() As [String]
        Get
            Return _TipoCredito_api
        End Get
        Set(ByVal Value As [String])
            _TipoCredito_api = value
        End Set
    End Property
    ''' <summary>
    ''' This is the same narrowing, from Byte? to Byte: if read before being set, it raises
    ''' InvalidOperationException.
    ''' </summary>
    Public Overridable Property ModalidadeBaseICMS_api() As Byte
        Get
            Return _ModalidadeBaseICMS_api
        End Get
        Set(ByVal Value As Byte)
            _ModalidadeBaseICMS_api = value
        End Set
    End Property
    Public Overridable Property ModalidadeBaseICMSST_api() As Byte
        Get
            Return _ModalidadeBaseICMSST_api
        End Get
        Set(ByVal Value As Byte)
            _ModalidadeBaseICMSST_api = value
        End Set
    End Property
    Public Overridable Property MotivoDesoneracaoICMS_api() As Byte
        Get
            Return _MotivoDesoneracaoICMS_api
        End Get
        Set(ByVal Value As Byte)
            _MotivoDesoneracaoICMS_api = value
        End Set
    End Property
    ''' <summary>
    ''' A plain Byte field, so unlike the Byte? ones around it, an unset value reads as 0 instead of
    ''' failing.
    ''' </summary>
    Public Overridable Property AtInat_api() As Byte
        Get
            Return _AtInat_api
        End Get
        Set(ByVal Value As Byte)
            _AtInat_api = value
        End Set
    End Property
    Public Overridable Property UsrCad_api() As [String]
        Get
            Return _UsrCad_api
        End Get
        Set(ByVal Value As [String])
            _UsrCad_api = value
        End Set
    End Property
    ''' <summary>
    ''' A non-nullable DateTime, so an unset date reads as DateTime.MinValue, not Nothing.
    ''' </summary>
    Public Overridable Property DataCad_api() As DateTime
        Get
            Return _DataCad_api
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_api = Value
        End Set
    End Property
    Public Overridable Property UsoPara_api() As Byte
        Get
            Return _UsoPara_api
        End Get
        Set(ByVal Value As Byte)
            _UsoPara_api = value
        End Set
    End Property
    ''' <summary>
    ''' OrigemProduto_api is another Byte? field exposed as Byte, with the same read-before-set
    ''' failure.
    ''' </summary>
    Public Overridable Property OrigemProduto_api() As Byte
        Get
            Return _OrigemProduto_api
        End Get
        Set(ByVal Value As Byte)
            _OrigemProduto_api = value
        End Set
    End Property
    Public Overridable Property NumCSOSN_api() As Int32
        Get
            Return _NumCSOSN_api
        End Get
        Set(ByVal Value As Int32)
            _NumCSOSN_api = Value
        End Set
    End Property

    ''' <summary>
    ''' Like CreditaIPI_api and DebitaIPI_api, this is a plain Boolean and reads False until set.
    ''' </summary>
    Public Overridable Property CreditaICMS_api() As Boolean
        Get
            Return _CreditaICMS_api
        End Get
        Set(ByVal Value As Boolean)
            _CreditaICMS_api = value
        End Set
    End Property
    ''' <summary>
    ''' NumSTCBSIBS_api and NumClassTrib_api pair with the ...Reg_api properties further down, and
    ''' all four are Int32 views of nullable fields.
    ''' </summary>
    Public Overridable Property NumSTCBSIBS_api() As Int32
        Get
            Return _NumSTCBSIBS_api
        End Get
        Set(ByVal Value As Int32)
            _NumSTCBSIBS_api = value
        End Set
    End Property

    Public Overridable Property NumClassTrib_api() As Int32
        Get
            Return _NumClassTrib_api
        End Get
        Set(ByVal Value As Int32)
            _NumClassTrib_api = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as entered: nothing here limits the range or scales the value, so whatever the caller
    ''' passes is what the getter returns.
    ''' </summary>
    Public Overridable Property PorcentReducaoCBS_api() As Double
        Get
            Return _PorcentReducaoCBS_api
        End Get
        Set(ByVal Value As Double)
            _PorcentReducaoCBS_api = value
        End Set
    End Property

    Public Overridable Property PorcentReducaoIBS_api() As Double
        Get
            Return _PorcentReducaoIBS_api
        End Get
        Set(ByVal Value As Double)
            _PorcentReducaoIBS_api = value
        End Set
    End Property

    Public Overridable Property NumSTCBSIBSReg_api() As Int32
        Get
            Return _NumSTCBSIBSReg_api
        End Get
        Set(ByVal Value As Int32)
            _NumSTCBSIBSReg_api = value
        End Set
    End Property
    ''' <summary>
    ''' The last nullable-backed property: set it, through the constructor or directly, before
    ''' reading it.
    ''' </summary>
    Public Overridable Property NumClassTribReg_api() As Int32
        Get
            Return _NumClassTribReg_api
        End Get
        Set(ByVal Value As Int32)
            _NumClassTribReg_api = value
        End Set
    End Property

    'columnNames
    Private columnNames_AplicacaoProdInsumo As _AplicacaoProdInsumo.AplicacaoProdInsumoColumnNames
    ''' <summary>
    ''' The first call builds the column-names object and caches it in
    ''' columnNames_AplicacaoProdInsumo. Later calls return that same object for this instance,
    ''' while every other instance builds its own.
    ''' </summary>
    Public Function ColumnNames() As _AplicacaoProdInsumo.AplicacaoProdInsumoColumnNames
        If columnNames_AplicacaoProdInsumo Is Nothing Then
            columnNames_AplicacaoProdInsumo = New _AplicacaoProdInsumo.AplicacaoProdInsumoColumnNames
        End If
        Return columnNames_AplicacaoProdInsumo
    End Function
End Class
