Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports UAU.Servidor

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CompInsGeralInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Variables"

    ''' <summary>
    ''' The fields are Private, so the only way to fill a Nullable field is through its setter or
    ''' the full constructor. Neither can leave it empty once called.
    ''' </summary>
    Private _Comp_cins As String
    Private _Ins_cins As String
    ''' <summary>
    ''' Nullable Double. It starts with no value and gets one on the first assignment to Coef_cins.
    ''' </summary>
    Private _Coef_cins As Nullable(Of Double)
    Private _Tins_cins As Nullable(Of Byte)
    Private _Tvenc_cins As String
    Private _Preco_cins As Nullable(Of Double)
    Private _Moeda_cins As String
    ''' <summary>
    ''' A Nullable Date, so an unset value throws on read instead of returning the default Date.
    ''' </summary>
    Private _DtCot_cins As Nullable(Of Date)
    Private _Compra_cins As Nullable(Of Byte)
    Private _Antec_cins As Nullable(Of Byte)
    Private _Util_cins As Nullable(Of Byte)
    ''' <summary>
    ''' Nullable Int16, limited to -32768 through 32767 once set.
    ''' </summary>
    Private _NCompra_cins As Nullable(Of Int16)
    Private _Est_cins As Nullable(Of Byte)
    Private _TPagto_cins As Nullable(Of Byte)
    Private _Categ_cins As String
    Private _IntExt_cins As String
    Private _G1G2_cins As Nullable(Of Byte)
    Private _Cap_cins As String
    Private _Mao_cins As Nullable(Of Byte)
    Private _Encargo_cins As Nullable(Of Byte)
    Private _TCompra_cins As String
    Private _NTVenc_cins As Nullable(Of Int16)
    ''' <summary>
    ''' Stored as a Nullable Byte, so it holds 0 through 255 once assigned.
    ''' </summary>
    Private _DtVenc_cins As Nullable(Of Byte)
    Private _Tipo_cins As Nullable(Of Byte)
    Private _CoefProd_cins As Nullable(Of Double)
    Private _CoefImProd_cins As Nullable(Of Double)
    Private _DMT_cins As Nullable(Of Double)
    Private _PrecoImProd_cins As Nullable(Of Double)
    Private _CivilPes_cins As Nullable(Of Byte)
    Private _Anexos_Cins As Nullable(Of Byte)
    Private _Unid_cins As String

#End Region

#Region "Constructors"
    ''' <summary>
    ''' Leaves all twenty-two Nullable fields empty. Each matching property must be set before it is
    ''' read, or its getter throws InvalidOperationException.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Every parameter is a plain, non-nullable type, so this overload cannot express a missing
    ''' value. After it runs, every Nullable field has one.
    ''' </summary>
    Public Sub New(ByVal Comp_cins As String, ByVal Ins_cins As String, ByVal Coef_cins As Double, ByVal Tins_cins As Byte, ByVal Tvenc_cins As String, ByVal Preco_cins As Double, ByVal Moeda_cins As String, ByVal DtCot_cins As Date, ByVal Compra_cins As Byte, ByVal Antec_cins As Byte, ByVal Util_cins As Byte, ByVal NCompra_cins As Int16, ByVal Est_cins As Byte, ByVal TPagto_cins As Byte, ByVal Categ_cins As String, ByVal IntExt_cins As String, ByVal G1G2_cins As Byte, ByVal Cap_cins As String, ByVal Mao_cins As Byte, ByVal Encargo_cins As Byte, ByVal TCompra_cins As String, ByVal NTVenc_cins As Int16, ByVal DtVenc_cins As Byte, ByVal Tipo_cins As Byte, ByVal CoefProd_cins As Double, ByVal CoefImProd_cins As Double, ByVal DMT_cins As Double, ByVal PrecoImProd_cins As Double, ByVal CivilPes_cins As Byte, ByVal Anexos_Cins As Byte, ByVal Unid_cins As String)
        Me.Comp_cins = Comp_cins
        Me.Ins_cins = Ins_cins
        Me.Coef_cins = Coef_cins
        Me.Tins_cins = Tins_cins
        Me.Tvenc_cins = Tvenc_cins
        Me.Preco_cins = Preco_cins
        Me.Moeda_cins = Moeda_cins
        Me.DtCot_cins = DtCot_cins
        Me.Compra_cins = Compra_cins
        Me.Antec_cins = Antec_cins
        Me.Util_cins = Util_cins
        Me.NCompra_cins = NCompra_cins
        Me.Est_cins = Est_cins
        Me.TPagto_cins = TPagto_cins
        Me.Categ_cins = Categ_cins
        Me.IntExt_cins = IntExt_cins
        Me.G1G2_cins = G1G2_cins
        Me.Cap_cins = Cap_cins
        Me.Mao_cins = Mao_cins
        Me.Encargo_cins = Encargo_cins
        Me.TCompra_cins = TCompra_cins
        Me.NTVenc_cins = NTVenc_cins
        Me.DtVenc_cins = DtVenc_cins
        Me.Tipo_cins = Tipo_cins
        Me.CoefProd_cins = CoefProd_cins
        Me.CoefImProd_cins = CoefImProd_cins
        Me.DMT_cins = DMT_cins
        Me.PrecoImProd_cins = PrecoImProd_cins
        Me.CivilPes_cins = CivilPes_cins
        Me.Anexos_Cins = Anexos_Cins
        Me.Unid_cins = Unid_cins
    End Sub

#End Region

#Region "Public Properties"

    Public Overridable Property Comp_cins() As String
        Get
            Return _Comp_cins
        End Get
        Set(ByVal Value As String)
            _Comp_cins = Value
        End Set
    End Property

    Public Overridable Property Ins_cins() As String
        Get
            Return _Ins_cins
        End Get
        Set(ByVal Value As String)
            _Ins_cins = Value
        End Set
    End Property

    Public Overridable Property Coef_cins() As Double
        Get
            ' Unwraps with .Value. After New() with no assignment this throws
            ' InvalidOperationException, and after Coef_cins = 1.5 it returns 1.5.
            Return _Coef_cins.Value
        End Get
        Set(ByVal Value As Double)
            ' Wraps the value in a Nullable that has a value, so after the first set the field is
            ' never empty again through this property.
            _Coef_cins = New Nullable(Of Double)(Value)
        End Set
    End Property

    Public Overridable Property Tins_cins() As Byte
        Get
            Return _Tins_cins.Value
        End Get
        Set(ByVal Value As Byte)
            _Tins_cins = New Nullable(Of Byte)(Value)
        End Set
    End Property

    Public Overridable Property Tvenc_cins() As String
        Get
            Return _Tvenc_cins
        End Get
        Set(ByVal Value As String)
            _Tvenc_cins = Value
        End Set
    End Property

    Public Overridable Property Preco_cins() As Double
        Get
            Return _Preco_cins.Value
        End Get
        Set(ByVal Value As Double)
            _Preco_cins = New Nullable(Of Double)(Value)
        End Set
    End Property

    Public Overridable Property Moeda_cins() As String
        Get
            Return _Moeda_cins
        End Get
        Set(ByVal Value As String)
            _Moeda_cins = Value
        End Set
    End Property

    Public Overridable Property DtCot_cins() As Date
        Get
            ' Same unwrapping rule as the numeric properties: reading before any assignment throws
            ' rather than returning a default Date.
            Return _DtCot_cins.Value
        End Get
        Set(ByVal Value As Date)
            _DtCot_cins = New Nullable(Of Date)(Value)
        End Set
    End Property

    Public Overridable Property Compra_cins() As Byte
        Get
            Return _Compra_cins.Value
        End Get
        Set(ByVal Value As Byte)
            _Compra_cins = New Nullable(Of Byte)(Value)
        End Set
    End Property

    Public Overridable Property Antec_cins() As Byte
        Get
            Return _Antec_cins.Value
        End Get
        Set(ByVal Value As Byte)
            _Antec_cins = New Nullable(Of Byte)(Value)
        End Set
    End Property

    Public Overridable Property Util_cins() As Byte
        Get
            Return _Util_cins.Value
        End Get
        Set(ByVal Value As Byte)
            _Util_cins = New Nullable(Of Byte)(Value)
        End Set
    End Property

    Public Overridable Property NCompra_cins() As Int16
        Get
            ' Returns the stored Int16. A value of 3 set earlier comes back as 3, and reading with
            ' nothing set throws.
            Return _NCompra_cins.Value
        End Get
        Set(ByVal Value As Int16)
            _NCompra_cins = New Nullable(Of Int16)(Value)
        End Set
    End Property

    Public Overridable Property Est_cins() As Byte
        Get
            Return _Est_cins.Value
        End Get
        Set(ByVal Value As Byte)
            _Est_cins = New Nullable(Of Byte)(Value)
        End Set
    End Property

    Public Overridable Property TPagto_cins() As Byte
        Get
            Return _TPagto_cins.Value
        End Get
        Set(ByVal Value As Byte)
            _TPagto_cins = New Nullable(Of Byte)(Value)
        End Set
    End Property

    Public Overridable Property Categ_cins() As String
        Get
            Return _Categ_cins
        End Get
        Set(ByVal Value As String)
            _Categ_cins = Value
        End Set
    End Property

    Public Overridable Property IntExt_cins() As String
        Get
            Return _IntExt_cins
        End Get
        Set(ByVal Value As String)
            _IntExt_cins = Value
        End Set
    End Property

    Public Overridable Property G1G2_cins() As Byte
        Get
            Return _G1G2_cins.Value
        End Get
        Set(ByVal Value As Byte)
            _G1G2_cins = New Nullable(Of Byte)(Value)
        End Set
    End Property

    Public Overridable Property Cap_cins() As String
        Get
            Return _Cap_cins
        End Get
        Set(ByVal Value As String)
            _Cap_cins = Value
        End Set
    End Property

    Public Overridable Property Mao_cins() As Byte
        Get
            Return _Mao_cins.Value
        End Get
        Set(ByVal Value As Byte)
            _Mao_cins = New Nullable(Of Byte)(Value)
        End Set
    End Property

    Public Overridable Property Encargo_cins() As Byte
        Get
            Return _Encargo_cins.Value
        End Get
        Set(ByVal Value As Byte)
            _Encargo_cins = New Nullable(Of Byte)(Value)
        End Set
    End Property

    Public Overridable Property TCompra_cins() As String
        Get
            Return _TCompra_cins
        End Get
        Set(ByVal Value As String)
            _TCompra_cins = Value
        End Set
    End Property

    Public Overridable Property NTVenc_cins() As Int16
        Get
            Return _NTVenc_cins.Value
        End Get
        Set(ByVal Value As Int16)
            _NTVenc_cins = New Nullable(Of Int16)(Value)
        End Set
    End Property

    Public Overridable Property DtVenc_cins() As Byte
        Get
            ' Returns the Byte held in the Nullable field, or throws if nothing has been assigned
            ' yet.
            Return _DtVenc_cins.Value
        End Get
        Set(ByVal Value As Byte)
            _DtVenc_cins = New Nullable(Of Byte)(Value)
        End Set
    End Property

    Public Overridable Property Tipo_cins() As Byte
        Get
            Return _Tipo_cins.Value
        End Get
        Set(ByVal Value As Byte)
            _Tipo_cins = New Nullable(Of Byte)(Value)
        End Set
    End Property

    Public Overridable Property CoefProd_cins() As Double
        Get
            Return _CoefProd_cins.Value
        End Get
        Set(ByVal Value As Double)
            _CoefProd_cins = New Nullable(Of Double)(Value)
        End Set
    End Property

    Public Overridable Property CoefImProd_cins() As Double
        Get
            Return _CoefImProd_cins.Value
        End Get
        Set(ByVal Value As Double)
            _CoefImProd_cins = New Nullable(Of Double)(Value)
        End Set
    End Property

    Public Overridable Property DMT_cins() As Double
        Get
            ' Unwraps like the other Nullable Double properties: it throws when unset and returns
            ' the last value assigned otherwise.
            Return _DMT_cins.Value
        End Get
        Set(ByVal Value As Double)
            _DMT_cins = New Nullable(Of Double)(Value)
        End Set
    End Property

    Public Overridable Property PrecoImProd_cins() As Double
        Get
            Return _PrecoImProd_cins.Value
        End Get
        Set(ByVal Value As Double)
            _PrecoImProd_cins = New Nullable(Of Double)(Value)
        End Set
    End Property

    Public Overridable Property CivilPes_cins() As Byte
        Get
            Return _CivilPes_cins.Value
        End Get
        Set(ByVal Value As Byte)
            _CivilPes_cins = New Nullable(Of Byte)(Value)
        End Set
    End Property

    Public Overridable Property Anexos_Cins() As Byte
        Get
            ' The last Nullable-backed property. It follows the same throw-until-set rule as the
            ' other twenty-one.
            Return _Anexos_Cins.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexos_Cins = New Nullable(Of Byte)(Value)
        End Set
    End Property

    Public Overridable Property Unid_cins() As String
        Get
            ' Plain string, so an unset value reads as Nothing instead of throwing like the
            ' Nullable-backed properties.
            Return _Unid_cins
        End Get
        Set(ByVal Value As String)
            _Unid_cins = Value
        End Set
    End Property

#End Region

#Region "Public ColumnNames"

    Private _ColumnNames As _CompInsGeral.CompInsGeralColumnNames

    Public Function ColumnNames() As _CompInsGeral.CompInsGeralColumnNames
        ' Built on the first call and cached in _ColumnNames, so every later call on this instance
        ' gets the same object.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _CompInsGeral.CompInsGeralColumnNames
        End If

        Return _ColumnNames
    End Function

#End Region

End Class
