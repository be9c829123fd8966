' Carries one record of 45 column values in memory and does no work beyond storing and returning
' them. A caller fills it either with the constructor that takes arguments, which pushes each
' argument through the matching Overridable property, or with the empty constructor followed by
' property sets. Nine backing fields are Nullable while their properties expose plain types. Their
' getters unwrap the stored value, and their setters always leave a value behind. ColumnNames
' builds its column-names object on the first call and then hands back that same cached instance.
#Region "Imports Diversos"
Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
#End Region

''' <summary>
''' Serializable lets runtime serialization copy every instance field except the one marked
''' NonSerialized below. AutoDual generates a COM class interface from the public members in
''' declaration order, so adding, removing or reordering public members changes that interface for
''' any COM client built against it.
''' </summary>
<Serializable(), ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendaCarteiraReceberRecebidaInfo
    Inherits Info

#Region "Membros"
    'Columns
    Protected _Id_vcr As Integer
    ''' <summary>
    ''' All backing fields are Protected, so a subclass can read or write them directly and skip the
    ''' Overridable properties, including the Nullable unwrapping those properties perform.
    ''' </summary>
    Protected _Idvc_vcr As Integer
    Protected _Excluida_vcr As Boolean
    Protected _Empresa_vcr As Short
    Protected _Obra_vcr As String
    Protected _NumVend_vcr As Integer
    Protected _Tipo_vcr As String
    Protected _NumParc_vcr As Integer
    Protected _NumParcGer_vcr As Integer
    Protected _DataContabil_vcr As Date
    ''' <summary>
    ''' This Nullable field sits behind a plain DateTime property. It stays empty after the empty
    ''' constructor until something is assigned, and once it is assigned the property offers no way
    ''' to make it empty again.
    ''' </summary>
    Protected _DataEstorno_vcr As Nullable(Of DateTime)
    Protected _Cap_vcr As String
    ''' <summary>
    ''' This follows the same pattern as _DataEstorno_vcr: it is empty until set and never empty
    ''' afterwards, because the Integer setter always stores a value.
    ''' </summary>
    Protected _PadraoCobrancaOriginal_vcr As Nullable(Of Integer)
    Protected _UsrCad_vcr As String
    Protected _DataCad_vcr As Date
    Protected _UsrExclusao_vcr As String
    ''' <summary>
    ''' This is a Nullable Byte behind a Byte property, so assigning Nothing through the property
    ''' stores 0 as a real value rather than leaving the field empty.
    ''' </summary>
    Protected _TipoExclusao_vcr As Nullable(Of Byte)
    ''' <summary>
    ''' Valor_vcr is Nullable here but ValorPrincipalPrice_vcr just below is a plain Double, so
    ''' after the empty constructor the first is empty and the second reads 0.
    ''' </summary>
    Protected _Valor_vcr As Nullable(Of Double)
    Protected _ValorPrincipalPrice_vcr As Double
    Protected _CapJuros_vcr As String
    ''' <summary>
    ''' The amount fields alternate between Nullable and plain Double, and this class enforces no
    ''' pattern between them, so check each declaration before relying on an empty state.
    ''' </summary>
    Protected _VlJurosParc_vcr As Nullable(Of Double)
    Protected _ValorJurosPrice_vcr As Double
    Protected _VlJurosParcEmb_vcr As Double
    Protected _CapCorrecao_vcr As String
    Protected _VlCorrecao_vcr As Nullable(Of Double)
    Protected _VlCorrecaoEmb_vcr As Nullable(Of Double)
    Protected _CapMulta_vcr As String
    Protected _VlMulta_vcr As Nullable(Of Double)
    Protected _CapJurosAtr_vcr As String
    Protected _VlJuros_vcr As Nullable(Of Double)
    Protected _CapCorrecaoAtr_vcr As String
    Protected _VlCorrecaoAtr_vcr As Double
    Protected _CapDescontoAntec_vcr As String
    Protected _VlrDescAdiant_vcr As Double
    Protected _CapTaxaBol_vcr As String
    Protected _VlTaxaBol_vcr As Double
    Protected _CapDescontoCusta_vcr As String
    Protected _ValDescontoCusta_vcr As Double
    Protected _ValDescontoImposto_vcr As Double
    Protected _CapRepasse_vcr As String
    Protected _CapAcrescimo_vcr As String
    Protected _CapDesconto_vcr As String
    Protected _CapDescontoCondicional_vcr As String
    ''' <summary>
    ''' Data_vcr, DataCad_vcr and DataContabil_vcr are plain Date fields, so on a fresh object they
    ''' read as the default date instead of being empty.
    ''' </summary>
    Protected _Data_vcr As Date
    Protected _StatusEnvioParcelaFidc_vcr As String

#End Region

#Region "Construtores"
    ''' <summary>
    ''' Constructor - Initializes a new instance of the VendaCarteiraReceberRecebidaInfo class.
    ''' </summary>
    Public Sub New()
    End Sub


    ''' <summary>
    ''' Constructor - Initializes a new instance of the VendaCarteiraReceberRecebidaInfo class.
    ''' </summary>
    Public Sub New(Id_vcr As Integer, Idvc_vcr As Integer, Excluida_vcr As Boolean, Empresa_vcr As Short, Obra_vcr As String, NumVend_vcr As Integer, Tipo_vcr As String, NumParc_vcr As Integer, NumParcGer_vcr As Integer, DataContabil_vcr As Date, DataEstorno_vcr As Date, Cap_vcr As String, PadraoCobrancaOriginal_vcr As Integer, UsrCad_vcr As String, DataCad_vcr As Date, UsrExclusao_vcr As String, TipoExclusao_vcr As Byte, Valor_vcr As Double, ValorPrincipalPrice_vcr As Double, CapJuros_vcr As String, VlJurosParc_vcr As Double, ValorJurosPrice_vcr As Double, VlJurosParcEmb_vcr As Double, CapCorrecao_vcr As String, VlCorrecao_vcr As Double, VlCorrecaoEmb_vcr As Double, CapMulta_vcr As String, VlMulta_vcr As Double, CapJurosAtr_vcr As String, VlJuros_vcr As Double, CapCorrecaoAtr_vcr As String, VlCorrecaoAtr_vcr As Double, CapDescontoAntec_vcr As String, VlrDescAdiant_vcr As Double, CapTaxaBol_vcr As String, VlTaxaBol_vcr As Double, CapDescontoCusta_vcr As String, ValDescontoCusta_vcr As Double, ValDescontoImposto_vcr As Double, CapRepasse_vcr As String, CapAcrescimo_vcr As String, CapDesconto_vcr As String, CapDescontoCondicional_vcr As String, Data_vcr As Date, StatusEnvioParcelaFidc_vcr As String)
        ' Assignments go through the properties rather than the fields, so any subclass override
        ' of a setter runs here, possibly before later arguments have been stored. Every Nullable
        ' field ends up holding a value, because each matching parameter is a plain type.
        Me.Id_vcr = Id_vcr
        Me.Idvc_vcr = Idvc_vcr
        Me.Excluida_vcr = Excluida_vcr
        Me.Empresa_vcr = Empresa_vcr
        Me.Obra_vcr = Obra_vcr
        Me.NumVend_vcr = NumVend_vcr
        Me.Tipo_vcr = Tipo_vcr
        Me.NumParc_vcr = NumParc_vcr
        Me.NumParcGer_vcr = NumParcGer_vcr
        Me.DataContabil_vcr = DataContabil_vcr
        ' DataEstorno_vcr arrives as a plain Date, so a caller that passes Nothing stores the
        ' default date (midnight, 1 January of year 1) as a value rather than leaving the field
        ' empty.
        Me.DataEstorno_vcr = DataEstorno_vcr
        Me.Cap_vcr = Cap_vcr
        Me.PadraoCobrancaOriginal_vcr = PadraoCobrancaOriginal_vcr
        Me.UsrCad_vcr = UsrCad_vcr
        Me.DataCad_vcr = DataCad_vcr
        Me.UsrExclusao_vcr = UsrExclusao_vcr
        Me.TipoExclusao_vcr = TipoExclusao_vcr
        ' The same holds for Valor_vcr: passing Nothing stores 0.0, which later reads cannot tell
        ' apart from a real zero.
        Me.Valor_vcr = Valor_vcr
        Me.ValorPrincipalPrice_vcr = ValorPrincipalPrice_vcr
        Me.CapJuros_vcr = CapJuros_vcr
        Me.VlJurosParc_vcr = VlJurosParc_vcr
        Me.ValorJurosPrice_vcr = ValorJurosPrice_vcr
        Me.VlJurosParcEmb_vcr = VlJurosParcEmb_vcr
        Me.CapCorrecao_vcr = CapCorrecao_vcr
        Me.VlCorrecao_vcr = VlCorrecao_vcr
        Me.VlCorrecaoEmb_vcr = VlCorrecaoEmb_vcr
        Me.CapMulta_vcr = CapMulta_vcr
        Me.VlMulta_vcr = VlMulta_vcr
        Me.CapJurosAtr_vcr = CapJurosAtr_vcr
        Me.VlJuros_vcr = VlJuros_vcr
        Me.CapCorrecaoAtr_vcr = CapCorrecaoAtr_vcr
        Me.VlCorrecaoAtr_vcr = VlCorrecaoAtr_vcr
        Me.CapDescontoAntec_vcr = CapDescontoAntec_vcr
        Me.VlrDescAdiant_vcr = VlrDescAdiant_vcr
        Me.CapTaxaBol_vcr = CapTaxaBol_vcr
        Me.VlTaxaBol_vcr = VlTaxaBol_vcr
        Me.CapDescontoCusta_vcr = CapDescontoCusta_vcr
        Me.ValDescontoCusta_vcr = ValDescontoCusta_vcr
        Me.ValDescontoImposto_vcr = ValDescontoImposto_vcr
        Me.CapRepasse_vcr = CapRepasse_vcr
        Me.CapAcrescimo_vcr = CapAcrescimo_vcr
        Me.CapDesconto_vcr = CapDesconto_vcr
        Me.CapDescontoCondicional_vcr = CapDescontoCondicional_vcr
        Me.Data_vcr = Data_vcr
        Me.StatusEnvioParcelaFidc_vcr = StatusEnvioParcelaFidc_vcr

    End Sub
#End Region

#Region "Propriedades"
    ''' <summary>
    ''' Each property below is Overridable and passes straight through to its backing field, with no
    ''' validation, trimming or range check on the stored value.
    ''' </summary>
    Public Overridable Property Id_vcr As Integer
        Get
            Return _Id_vcr
        End Get
        Set(ByVal Value As Integer)
            _Id_vcr = Value
        End Set
    End Property
    Public Overridable Property Idvc_vcr As Integer
        Get
            Return _Idvc_vcr
        End Get
        Set(ByVal Value As Integer)
            _Idvc_vcr = Value
        End Set
    End Property
    Public Overridable Property Excluida_vcr As Boolean
        Get
            Return _Excluida_vcr
        End Get
        Set(ByVal Value As Boolean)
            _Excluida_vcr = Value
        End Set
    End Property
    Public Overridable Property Empresa_vcr As Short
        Get
            Return _Empresa_vcr
        End Get
        Set(ByVal Value As Short)
            _Empresa_vcr = Value
        End Set
    End Property
    Public Overridable Property Obra_vcr As String
        Get
            Return _Obra_vcr
        End Get
        Set(ByVal Value As String)
            _Obra_vcr = Value
        End Set
    End Property
    Public Overridable Property NumVend_vcr As Integer
        Get
            Return _NumVend_vcr
        End Get
        Set(ByVal Value As Integer)
            _NumVend_vcr = Value
        End Set
    End Property
    Public Overridable Property Tipo_vcr As String
        Get
            Return _Tipo_vcr
        End Get
        Set(ByVal Value As String)
            _Tipo_vcr = Value
        End Set
    End Property
    Public Overridable Property NumParc_vcr As Integer
        Get
            Return _NumParc_vcr
        End Get
        Set(ByVal Value As Integer)
            _NumParc_vcr = Value
        End Set
    End Property
    Public Overridable Property NumParcGer_vcr As Integer
        Get
            Return _NumParcGer_vcr
        End Get
        Set(ByVal Value As Integer)
            _NumParcGer_vcr = Value
        End Set
    End Property
    Public Overridable Property DataContabil_vcr As Date
        Get
            Return _DataContabil_vcr
        End Get
        Set(ByVal Value As Date)
            _DataContabil_vcr = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter converts the Nullable field to DateTime. If the field is still empty, as it is
    ''' after the empty constructor until a value is set, that conversion throws
    ''' InvalidOperationException instead of returning a default.
    ''' </summary>
    Public Overridable Property DataEstorno_vcr As DateTime
        Get
            Return _DataEstorno_vcr
        End Get
        Set(ByVal Value As DateTime)
            _DataEstorno_vcr = Value
        End Set
    End Property
    Public Overridable Property Cap_vcr As String
        Get
            Return _Cap_vcr
        End Get
        Set(ByVal Value As String)
            _Cap_vcr = Value
        End Set
    End Property
    Public Overridable Property PadraoCobrancaOriginal_vcr As Integer
        Get
            ' This unwraps the field the same way as DataEstorno_vcr, so reading it before any set
            ' on a default-constructed object throws.
            Return _PadraoCobrancaOriginal_vcr
        End Get
        Set(ByVal Value As Integer)
            _PadraoCobrancaOriginal_vcr = Value
        End Set
    End Property
    Public Overridable Property UsrCad_vcr As String
        Get
            Return _UsrCad_vcr
        End Get
        Set(ByVal Value As String)
            _UsrCad_vcr = Value
        End Set
    End Property
    Public Overridable Property DataCad_vcr As Date
        Get
            Return _DataCad_vcr
        End Get
        Set(ByVal Value As Date)
            _DataCad_vcr = Value
        End Set
    End Property
    Public Overridable Property UsrExclusao_vcr As String
        Get
            Return _UsrExclusao_vcr
        End Get
        Set(ByVal Value As String)
            _UsrExclusao_vcr = Value
        End Set
    End Property
    Public Overridable Property TipoExclusao_vcr As Byte
        Get
            ' This unwraps the Nullable Byte, so reading while the field is empty throws, whereas
            ' reading after a set of Nothing returns 0.
            Return _TipoExclusao_vcr
        End Get
        Set(ByVal Value As Byte)
            _TipoExclusao_vcr = Value
        End Set
    End Property
    Public Overridable Property Valor_vcr As Double
        Get
            ' This unwraps a Nullable Double, so read it only after the constructor with arguments
            ' or after a set.
            Return _Valor_vcr
        End Get
        Set(ByVal Value As Double)
            _Valor_vcr = Value
        End Set
    End Property
    Public Overridable Property ValorPrincipalPrice_vcr As Double
        Get
            ' The backing field is a plain Double, so this returns 0 on a fresh object where the
            ' Nullable neighbours such as Valor_vcr would throw.
            Return _ValorPrincipalPrice_vcr
        End Get
        Set(ByVal Value As Double)
            _ValorPrincipalPrice_vcr = Value
        End Set
    End Property
    Public Overridable Property CapJuros_vcr As String
        Get
            Return _CapJuros_vcr
        End Get
        Set(ByVal Value As String)
            _CapJuros_vcr = Value
        End Set
    End Property
    Public Overridable Property VlJurosParc_vcr As Double
        Get
            ' This is a Nullable unwrap like Valor_vcr, unlike ValorJurosPrice_vcr and
            ' VlJurosParcEmb_vcr just below it, which never throw.
            Return _VlJurosParc_vcr
        End Get
        Set(ByVal Value As Double)
            _VlJurosParc_vcr = Value
        End Set
    End Property
    Public Overridable Property ValorJurosPrice_vcr As Double
        Get
            Return _ValorJurosPrice_vcr
        End Get
        Set(ByVal Value As Double)
            _ValorJurosPrice_vcr = Value
        End Set
    End Property
    Public Overridable Property VlJurosParcEmb_vcr As Double
        Get
            Return _VlJurosParcEmb_vcr
        End Get
        Set(ByVal Value As Double)
            _VlJurosParcEmb_vcr = Value
        End Set
    End Property
    Public Overridable Property CapCorrecao_vcr As String
        Get
            Return _CapCorrecao_vcr
        End Get
        Set(ByVal Value As String)
            _CapCorrecao_vcr = Value
        End Set
    End Property
    Public Overridable Property VlCorrecao_vcr As Double
        Get
            ' Both VlCorrecao_vcr and VlCorrecaoEmb_vcr unwrap Nullable fields, so either one
            ' throws if read while still empty.
            Return _VlCorrecao_vcr
        End Get
        Set(ByVal Value As Double)
            _VlCorrecao_vcr = Value
        End Set
    End Property
    Public Overridable Property VlCorrecaoEmb_vcr As Double
        Get
            Return _VlCorrecaoEmb_vcr
        End Get
        Set(ByVal Value As Double)
            _VlCorrecaoEmb_vcr = Value
        End Set
    End Property
    Public Overridable Property CapMulta_vcr As String
        Get
            Return _CapMulta_vcr
        End Get
        Set(ByVal Value As String)
            _CapMulta_vcr = Value
        End Set
    End Property
    Public Overridable Property VlMulta_vcr As Double
        Get
            ' This unwraps a Nullable Double, so an empty VlMulta_vcr field throws on read.
            Return _VlMulta_vcr
        End Get
        Set(ByVal Value As Double)
            _VlMulta_vcr = Value
        End Set
    End Property
    Public Overridable Property CapJurosAtr_vcr As String
        Get
            Return _CapJurosAtr_vcr
        End Get
        Set(ByVal Value As String)
            _CapJurosAtr_vcr = Value
        End Set
    End Property
    Public Overridable Property VlJuros_vcr As Double
        Get
            ' This is the last Nullable unwrap in this class. VlCorrecaoAtr_vcr and the remaining
            ' amount properties are backed by plain Doubles.
            Return _VlJuros_vcr
        End Get
        Set(ByVal Value As Double)
            _VlJuros_vcr = Value
        End Set
    End Property
    Public Overridable Property CapCorrecaoAtr_vcr As String
        Get
            Return _CapCorrecaoAtr_vcr
        End Get
        Set(ByVal Value As String)
            _CapCorrecaoAtr_vcr = Value
        End Set
    End Property
    Public Overridable Property VlCorrecaoAtr_vcr As Double
        Get
            Return _VlCorrecaoAtr_vcr
        End Get
        Set(ByVal Value As Double)
            _VlCorrecaoAtr_vcr = Value
        End Set
    End Property
    Public Overridable Property CapDescontoAntec_vcr As String
        Get
            Return _CapDescontoAntec_vcr
        End Get
        Set(ByVal Value As String)
            _CapDescontoAntec_vcr = Value
        End Set
    End Property
    Public Overridable Property VlrDescAdiant_vcr As Double
        Get
            Return _VlrDescAdiant_vcr
        End Get
        Set(ByVal Value As Double)
            _VlrDescAdiant_vcr = Value
        End Set
    End Property
    Public Overridable Property CapTaxaBol_vcr As String
        Get
            Return _CapTaxaBol_vcr
        End Get
        Set(ByVal Value As String)
            _CapTaxaBol_vcr = Value
        End Set
    End Property
    Public Overridable Property VlTaxaBol_vcr As Double
        Get
            Return _VlTaxaBol_vcr
        End Get
        Set(ByVal Value As Double)
            _VlTaxaBol_vcr = Value
        End Set
    End Property
    Public Overridable Property CapDescontoCusta_vcr As String
        Get
            Return _CapDescontoCusta_vcr
        End Get
        Set(ByVal Value As String)
            _CapDescontoCusta_vcr = Value
        End Set
    End Property
    Public Overridable Property ValDescontoCusta_vcr As Double
        Get
            Return _ValDescontoCusta_vcr
        End Get
        Set(ByVal Value As Double)
            _ValDescontoCusta_vcr = Value
        End Set
    End Property
    Public Overridable Property ValDescontoImposto_vcr As Double
        Get
            Return _ValDescontoImposto_vcr
        End Get
        Set(ByVal Value As Double)
            _ValDescontoImposto_vcr = Value
        End Set
    End Property
    Public Overridable Property CapRepasse_vcr As String
        Get
            Return _CapRepasse_vcr
        End Get
        Set(ByVal Value As String)
            _CapRepasse_vcr = Value
        End Set
    End Property
    Public Overridable Property CapAcrescimo_vcr As String
        Get
            Return _CapAcrescimo_vcr
        End Get
        Set(ByVal Value As String)
            _CapAcrescimo_vcr = Value
        End Set
    End Property
    Public Overridable Property CapDesconto_vcr As String
        Get
            Return _CapDesconto_vcr
        End Get
        Set(ByVal Value As String)
            _CapDesconto_vcr = Value
        End Set
    End Property
    Public Overridable Property CapDescontoCondicional_vcr As String
        Get
            Return _CapDescontoCondicional_vcr
        End Get
        Set(ByVal Value As String)
            _CapDescontoCondicional_vcr = Value
        End Set
    End Property
    Public Overridable Property Data_vcr As Date
        Get
            Return _Data_vcr
        End Get
        Set(ByVal Value As Date)
            _Data_vcr = Value
        End Set
    End Property
    Public Overridable Property StatusEnvioParcelaFidc_vcr As String
        Get
            Return _StatusEnvioParcelaFidc_vcr
        End Get
        Set(ByVal Value As String)
            _StatusEnvioParcelaFidc_vcr = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' This is the cache for ColumnNames. NonSerialized keeps it out of the serialized data, so a
    ''' deserialized copy starts with Nothing here and builds a fresh instance on its next
    ''' ColumnNames call.
    ''' </summary>
    <NonSerialized()> Private csr As _VendaCarteiraReceberRecebida.VendaCarteiraReceberRecebidaColumnNames
    ''' <summary>
    ''' This creates the column-names object lazily on the first call and returns that same instance
    ''' on every later call for this object. Two objects of this class each get their own instance.
    ''' </summary>
    Public Function ColumnNames() As _VendaCarteiraReceberRecebida.VendaCarteiraReceberRecebidaColumnNames
        If IsNothing(csr) Then
            csr = New _VendaCarteiraReceberRecebida.VendaCarteiraReceberRecebidaColumnNames
        End If
        Return csr
    End Function
End Class
