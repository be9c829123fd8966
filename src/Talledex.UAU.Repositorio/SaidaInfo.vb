' Carries one record's worth of typed values as overridable properties on a class that inherits
' Talledex.UAU.DAL.Info and is exposed to COM. Values are filled either all at once by the
' 21-argument constructor, or one at a time through the setters after the empty constructor. Every
' property stores its value in a private backing field and returns it unchanged. Five of those
' backing fields are Nullable, so reading those five properties only works after they have been
' assigned. ColumnNames hands out a _Saida.SaidaColumnNames object that each instance creates on
' first request and then keeps.
Imports Talledex.UAU.DAL

Imports System.Runtime.InteropServices


''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members, so COM clients see
''' every property and ColumnNames. Adding, removing or changing public members changes the
''' interface those clients see.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class SaidaInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Leaves every field at its type default: numbers are 0, strings are Nothing and DataCad_sai
    ''' is DateTime.MinValue. The five Nullable fields hold no value, so NumOC_sai, NumCot_sai,
    ''' ProdUnid_Sai, NumPerUnid_Sai and NumDev_sai cannot be read until they are set.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns each argument through its Overridable property rather than its field, so a derived
    ''' class that overrides a setter sees these assignments during construction. Every parameter is
    ''' a plain value or String, so each Nullable field ends up holding a value here. For example,
    ''' passing 0 for NumOC_sai stores 0, not an empty value.
    ''' </summary>
    Public Sub New(ByVal Empresa_sai As System.Int16, ByVal NumSai_sai As System.Int32, ByVal Obra_sai As System.String, ByVal Ins_sai As System.String, ByVal NumProc_sai As System.Int32, ByVal NumRequisicao_Sai As System.Int32, ByVal NumOC_sai As System.Int32, ByVal NumCot_sai As System.Int32, ByVal ControlaEst_sai As System.Byte, ByVal Qtde_sai As System.Double, ByVal ValPrecoUnit_sai As System.Double, ByVal DataCad_sai As System.DateTime, ByVal UsrCad_sai As System.String, ByVal DocFiscal_sai As System.String, ByVal Cap_Sai As System.String, ByVal HistLanc_Sai As System.String, ByVal CodLocArm_Sai As System.String, ByVal ProdUnid_Sai As System.Int32, ByVal NumPerUnid_Sai As System.Int32, ByVal CodUn_Sai As System.String, ByVal NumDev_sai As System.Int32)
        MyBase.New()
        Me.Empresa_sai = Empresa_sai
        Me.NumSai_sai = NumSai_sai
        Me.Obra_sai = Obra_sai
        Me.Ins_sai = Ins_sai
        Me.NumProc_sai = NumProc_sai
        Me.NumRequisicao_Sai = NumRequisicao_Sai
        Me.NumOC_sai = NumOC_sai
        Me.NumCot_sai = NumCot_sai
        Me.ControlaEst_sai = ControlaEst_sai
        Me.Qtde_sai = Qtde_sai
        Me.ValPrecoUnit_sai = ValPrecoUnit_sai
        Me.DataCad_sai = DataCad_sai
        Me.UsrCad_sai = UsrCad_sai
        Me.DocFiscal_sai = DocFiscal_sai
        Me.Cap_Sai = Cap_Sai
        Me.HistLanc_Sai = HistLanc_Sai
        Me.CodLocArm_Sai = CodLocArm_Sai
        Me.ProdUnid_Sai = ProdUnid_Sai
        Me.NumPerUnid_Sai = NumPerUnid_Sai
        Me.CodUn_Sai = CodUn_Sai
        Me.NumDev_sai = NumDev_sai
    End Sub

    ''' <summary>
    ''' Each backing field has the same type as its property, except that five are Nullable(Of
    ''' Int32) while their properties expose plain Int32.
    ''' </summary>
    Private _Empresa_sai As System.Int16
    Private _NumSai_sai As System.Int32
    Private _Obra_sai As System.String
    Private _Ins_sai As System.String
    Private _NumProc_sai As System.Int32
    Private _NumRequisicao_Sai As System.Int32
    ''' <summary>
    ''' Being Nullable lets the field start with no value. Once it has been set, no setter can empty
    ''' it again, because Set only accepts an Int32.
    ''' </summary>
    Private _NumOC_sai As System.Nullable(Of System.Int32)
    Private _NumCot_sai As System.Nullable(Of System.Int32)
    Private _ControlaEst_sai As System.Byte
    Private _Qtde_sai As System.Double
    Private _ValPrecoUnit_sai As System.Double
    ''' <summary>
    ''' This field is not Nullable, so after the empty constructor DataCad_sai reads as
    ''' DateTime.MinValue instead of throwing.
    ''' </summary>
    Private _DataCad_sai As System.DateTime
    Private _UsrCad_sai As System.String
    Private _DocFiscal_sai As System.String
    Private _Cap_Sai As System.String
    Private _HistLanc_Sai As System.String
    Private _CodLocArm_Sai As System.String
    Private _ProdUnid_Sai As System.Nullable(Of System.Int32)
    Private _NumPerUnid_Sai As System.Nullable(Of System.Int32)
    Private _CodUn_Sai As System.String
    Private _NumDev_sai As System.Nullable(Of System.Int32)

    Public Overridable Property Empresa_sai() As System.Int16
        Get
            Return _Empresa_sai
        End Get
        Set(ByVal Value As System.Int16)
            _Empresa_sai = Value
        End Set
    End Property
    Public Overridable Property NumSai_sai() As System.Int32
        Get
            Return _NumSai_sai
        End Get
        Set(ByVal Value As System.Int32)
            _NumSai_sai = Value
        End Set
    End Property
    Public Overridable Property Obra_sai() As System.String
        Get
            Return _Obra_sai
        End Get
        Set(ByVal Value As System.String)
            _Obra_sai = Value
        End Set
    End Property
    Public Overridable Property Ins_sai() As System.String
        Get
            Return _Ins_sai
        End Get
        Set(ByVal Value As System.String)
            _Ins_sai = Value
        End Set
    End Property
    Public Overridable Property NumProc_sai() As System.Int32
        Get
            Return _NumProc_sai
        End Get
        Set(ByVal Value As System.Int32)
            _NumProc_sai = Value
        End Set
    End Property
    Public Overridable Property NumRequisicao_Sai() As System.Int32
        Get
            Return _NumRequisicao_Sai
        End Get
        Set(ByVal Value As System.Int32)
            _NumRequisicao_Sai = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter unwraps the field with .Value, which throws InvalidOperationException while the
    ''' field is empty. After New SaidaInfo(), reading NumOC_sai throws; after NumOC_sai = 0, it
    ''' returns 0. NumCot_sai, ProdUnid_Sai, NumPerUnid_Sai and NumDev_sai behave the same way.
    ''' </summary>
    Public Overridable Property NumOC_sai() As System.Int32
        Get
            Return _NumOC_sai.Value
        End Get
        Set(ByVal Value As System.Int32)
            _NumOC_sai = Value
        End Set
    End Property
    Public Overridable Property NumCot_sai() As System.Int32
        Get
            Return _NumCot_sai.Value
        End Get
        Set(ByVal Value As System.Int32)
            _NumCot_sai = Value
        End Set
    End Property
    Public Overridable Property ControlaEst_sai() As System.Byte
        Get
            Return _ControlaEst_sai
        End Get
        Set(ByVal Value As System.Byte)
            _ControlaEst_sai = Value
        End Set
    End Property
    Public Overridable Property Qtde_sai() As System.Double
        Get
            Return _Qtde_sai
        End Get
        Set(ByVal Value As System.Double)
            _Qtde_sai = Value
        End Set
    End Property
    Public Overridable Property ValPrecoUnit_sai() As System.Double
        Get
            Return _ValPrecoUnit_sai
        End Get
        Set(ByVal Value As System.Double)
            _ValPrecoUnit_sai = Value
        End Set
    End Property
    Public Overridable Property DataCad_sai() As System.DateTime
        Get
            Return _DataCad_sai
        End Get
        Set(ByVal Value As System.DateTime)
            _DataCad_sai = Value
        End Set
    End Property
    Public Overridable Property UsrCad_sai() As System.String
        Get
            Return _UsrCad_sai
        End Get
        Set(ByVal Value As System.String)
            _UsrCad_sai = Value
        End Set
    End Property
    Public Overridable Property DocFiscal_sai() As System.String
        Get
            Return _DocFiscal_sai
        End Get
        Set(ByVal Value As System.String)
            _DocFiscal_sai = Value
        End Set
    End Property
    Public Overridable Property Cap_Sai() As System.String
        Get
            Return _Cap_Sai
        End Get
        Set(ByVal Value As System.String)
            _Cap_Sai = Value
        End Set
    End Property
    Public Overridable Property HistLanc_Sai() As System.String
        Get
            Return _HistLanc_Sai
        End Get
        Set(ByVal Value As System.String)
            _HistLanc_Sai = Value
        End Set
    End Property
    Public Overridable Property CodLocArm_Sai() As System.String
        Get
            Return _CodLocArm_Sai
        End Get
        Set(ByVal Value As System.String)
            _CodLocArm_Sai = Value
        End Set
    End Property
    Public Overridable Property ProdUnid_Sai() As System.Int32
        Get
            Return _ProdUnid_Sai.Value
        End Get
        Set(ByVal Value As System.Int32)
            _ProdUnid_Sai = Value
        End Set
    End Property
    Public Overridable Property NumPerUnid_Sai() As System.Int32
        Get
            Return _NumPerUnid_Sai.Value
        End Get
        Set(ByVal Value As System.Int32)
            _NumPerUnid_Sai = Value
        End Set
    End Property
    Public Overridable Property CodUn_Sai() As System.String
        Get
            Return _CodUn_Sai
        End Get
        Set(ByVal Value As System.String)
            _CodUn_Sai = Value
        End Set
    End Property
    Public Overridable Property NumDev_sai() As System.Int32
        Get
            Return _NumDev_sai.Value
        End Get
        Set(ByVal Value As System.Int32)
            _NumDev_sai = Value
        End Set
    End Property

    ''' <summary>
    ''' Cache used by ColumnNames. It stays Nothing until the first call, and neither constructor
    ''' fills it.
    ''' </summary>
    Dim cny As _Saida.SaidaColumnNames

    ''' <summary>
    ''' The first call creates the column-names object, and every later call on this SaidaInfo
    ''' returns that same instance. Separate SaidaInfo instances each build their own.
    ''' </summary>
    Public Function ColumnNames() As _Saida.SaidaColumnNames
        If cny Is Nothing Then cny = New _Saida.SaidaColumnNames()
        Return cny
    End Function

End Class
