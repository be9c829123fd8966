' Holds the values of one record whose columns end in _Rpd as a COM-visible subclass of Info, with
' each column in a Protected field behind an Overridable pass-through property. An object is
' filled either property by property after the empty constructor, or all at once by the full
' constructor, which writes through the properties rather than the fields. Three columns are kept
' in nullable fields whose getters read .Value, so each must be assigned before it is read.
' ColumnNames hands out a column-names object that is created on first request and then kept for
' this instance.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members, laid out in
''' declaration order, so inserting, removing or reordering public members changes the interface
''' that COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RecebePgtoDivInfo
    Inherits Info

''' <summary>
''' The fields are Protected, so a subclass can write them directly and skip any overridden setter.
''' The field types fix the ranges; for example, the Int16 columns hold only -32768 to 32767.
''' </summary>
Protected _Empresa_Rpd As Int16
Protected _NumReceb_Rpd As Integer
Protected _TipoRpg_Rpd As String
Protected _NumCont_Rpd As Int16
Protected _NumParc_Rpd As Integer
Protected _NumVend_Rpd As Integer
Protected _Obra_Rpd As String
Protected _ParcType_Rpd As String
Protected _Tipo_Rpd As String
Protected _NumParcGer_Rpd As Integer
''' <summary>
''' The Percent fields are plain Doubles with no range check in either the setters or the
''' constructor. Any value, including a negative one or one over 100, is stored exactly as given.
''' </summary>
Protected _PercentValor_Rpd As Double
Protected _PercentPrinc_Rpd As Double
Protected _PercentCorr_Rpd As Double
Protected _PercentJurComp_Rpd As Double
Protected _PercentJurAtr_Rpd As Double
Protected _PercentMultaAtr_Rpd As Double
Protected _PercentAcres_Rpd As Double
Protected _PercentDesc_Rpd As Double
Protected _Cap_Rpd As String
Protected _PercentCorrAtr_Rpd As Double
Protected _CapCorrecaoAtr_Rpd As String
Protected _CapJuros_Rpd As String
Protected _CapCorrecao_Rpd As String
Protected _CapMulta_Rpd As String
Protected _CapJurosAtr_Rpd As String
Protected _CapAcrescimo_Rpd As String
Protected _CapDesconto_Rpd As String
''' <summary>
''' This field is nullable while the other Percent fields are plain Double. After New() the plain
''' ones read 0.0, but this one has no value until it is set.
''' </summary>
Protected _PercentDescAntec_Rpd As System.Nullable(Of Double)
Protected _CapDescontoAntec_Rpd As String
Protected _PercentJurCompEmb_Rpd As Double
Protected _PercentCorrEmb_Rpd As Double
Protected _PercentTaxaBol_Rpd As Double
Protected _CapTaxaBol_Rpd As String
Protected _ObraFiscal_Rpd As String
Protected _PercentDescontoCusta_Rpd As Double
Protected _CapDescontoCusta_Rpd As String
Protected _PercentDescontoImposto_Rpd As Double
Protected _HistLancRec_Rpd As String
Protected _CapRepasse_Rpd As String
''' <summary>
''' This field and _NumMdr_Rpd also start with no value. No property accepts Nothing, so once set
''' they can't be returned to the no-value state through this class.
''' </summary>
Protected _DataContabil_Rpd As System.Nullable(Of DateTime)
''' <summary>
''' These fields use a lowercase _rpd suffix. VB identifiers are case-insensitive, so they still
''' clash with any member spelled the same with _Rpd.
''' </summary>
Protected _ValorPrincipalPrice_rpd As Double
Protected _ValorJurosPrice_rpd As Double
Protected _CapDescontoCondicional_rpd As String
Protected _PercentDescontoCondicional_rpd As Double
Protected _NumMdr_Rpd As System.Nullable(Of Integer)

    ''' <summary>
    ''' Leaves every field at its type default: 0 for numbers, Nothing for strings, and no value in
    ''' the three nullable fields, whose getters then throw InvalidOperationException.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Takes all 45 columns positionally, in field order. Long runs share a type (Doubles,
    ''' Strings), so two swapped neighbouring arguments are accepted and stored in the wrong
    ''' columns. The nullable columns arrive as plain Double, DateTime and Integer, so an object
    ''' built here always has a value in all three.
    ''' </summary>
    Public Sub New(ByVal Empresa_Rpd As Int16, ByVal NumReceb_Rpd As Integer, ByVal TipoRpg_Rpd As String, ByVal NumCont_Rpd As Int16, ByVal NumParc_Rpd As Integer, ByVal NumVend_Rpd As Integer, ByVal Obra_Rpd As String, ByVal ParcType_Rpd As String, ByVal Tipo_Rpd As String, ByVal NumParcGer_Rpd As Integer, ByVal PercentValor_Rpd As Double, ByVal PercentPrinc_Rpd As Double, ByVal PercentCorr_Rpd As Double, ByVal PercentJurComp_Rpd As Double, ByVal PercentJurAtr_Rpd As Double, ByVal PercentMultaAtr_Rpd As Double, ByVal PercentAcres_Rpd As Double, ByVal PercentDesc_Rpd As Double, ByVal Cap_Rpd As String, ByVal PercentCorrAtr_Rpd As Double, ByVal CapCorrecaoAtr_Rpd As String, ByVal CapJuros_Rpd As String, ByVal CapCorrecao_Rpd As String, ByVal CapMulta_Rpd As String, ByVal CapJurosAtr_Rpd As String, ByVal CapAcrescimo_Rpd As String, ByVal CapDesconto_Rpd As String, ByVal PercentDescAntec_Rpd As Double, ByVal CapDescontoAntec_Rpd As String, ByVal PercentJurCompEmb_Rpd As Double, ByVal PercentCorrEmb_Rpd As Double, ByVal PercentTaxaBol_Rpd As Double, ByVal CapTaxaBol_Rpd As String, ByVal ObraFiscal_Rpd As String, ByVal PercentDescontoCusta_Rpd As Double, ByVal CapDescontoCusta_Rpd As String, ByVal PercentDescontoImposto_Rpd As Double, ByVal HistLancRec_Rpd As String, ByVal CapRepasse_Rpd As String, ByVal DataContabil_Rpd As DateTime, ByVal ValorPrincipalPrice_rpd As Double, ByVal ValorJurosPrice_rpd As Double, ByVal CapDescontoCondicional_rpd As String, ByVal PercentDescontoCondicional_rpd As Double, ByVal NumMdr_Rpd As Integer)
' Each assignment goes through an Overridable property. A subclass's setter override therefore
' runs here, before the subclass constructor body has run.
Me.Empresa_Rpd = Empresa_Rpd
Me.NumReceb_Rpd = NumReceb_Rpd
Me.TipoRpg_Rpd = TipoRpg_Rpd
Me.NumCont_Rpd = NumCont_Rpd
Me.NumParc_Rpd = NumParc_Rpd
Me.NumVend_Rpd = NumVend_Rpd
Me.Obra_Rpd = Obra_Rpd
Me.ParcType_Rpd = ParcType_Rpd
Me.Tipo_Rpd = Tipo_Rpd
Me.NumParcGer_Rpd = NumParcGer_Rpd
Me.PercentValor_Rpd = PercentValor_Rpd
Me.PercentPrinc_Rpd = PercentPrinc_Rpd
Me.PercentCorr_Rpd = PercentCorr_Rpd
Me.PercentJurComp_Rpd = PercentJurComp_Rpd
Me.PercentJurAtr_Rpd = PercentJurAtr_Rpd
Me.PercentMultaAtr_Rpd = PercentMultaAtr_Rpd
Me.PercentAcres_Rpd = PercentAcres_Rpd
Me.PercentDesc_Rpd = PercentDesc_Rpd
Me.Cap_Rpd = Cap_Rpd
Me.PercentCorrAtr_Rpd = PercentCorrAtr_Rpd
Me.CapCorrecaoAtr_Rpd = CapCorrecaoAtr_Rpd
Me.CapJuros_Rpd = CapJuros_Rpd
Me.CapCorrecao_Rpd = CapCorrecao_Rpd
Me.CapMulta_Rpd = CapMulta_Rpd
Me.CapJurosAtr_Rpd = CapJurosAtr_Rpd
Me.CapAcrescimo_Rpd = CapAcrescimo_Rpd
Me.CapDesconto_Rpd = CapDesconto_Rpd
Me.PercentDescAntec_Rpd = PercentDescAntec_Rpd
Me.CapDescontoAntec_Rpd = CapDescontoAntec_Rpd
Me.PercentJurCompEmb_Rpd = PercentJurCompEmb_Rpd
Me.PercentCorrEmb_Rpd = PercentCorrEmb_Rpd
Me.PercentTaxaBol_Rpd = PercentTaxaBol_Rpd
Me.CapTaxaBol_Rpd = CapTaxaBol_Rpd
Me.ObraFiscal_Rpd = ObraFiscal_Rpd
Me.PercentDescontoCusta_Rpd = PercentDescontoCusta_Rpd
Me.CapDescontoCusta_Rpd = CapDescontoCusta_Rpd
Me.PercentDescontoImposto_Rpd = PercentDescontoImposto_Rpd
Me.HistLancRec_Rpd = HistLancRec_Rpd
Me.CapRepasse_Rpd = CapRepasse_Rpd
' The argument is a plain DateTime, so even DateTime.MinValue counts as a stored date here. This
' constructor has no way to leave DataContabil_Rpd empty.
Me.DataContabil_Rpd = DataContabil_Rpd
Me.ValorPrincipalPrice_rpd = ValorPrincipalPrice_rpd
Me.ValorJurosPrice_rpd = ValorJurosPrice_rpd
Me.CapDescontoCondicional_rpd = CapDescontoCondicional_rpd
Me.PercentDescontoCondicional_rpd = PercentDescontoCondicional_rpd
' Passing 0 stores 0 as a real value, which is distinct from the unset state that New() leaves
' behind.
Me.NumMdr_Rpd = NumMdr_Rpd
    End Sub

''' <summary>
''' Every property below only copies to or from its field. Because they are Overridable, a subclass
''' can add checks or mapping, and the full constructor will go through them.
''' </summary>
Public Overridable Property Empresa_Rpd() As Int16
Get
  Return _Empresa_Rpd
End Get
Set(ByVal value As Int16)
  _Empresa_Rpd = value
End Set
End Property

Public Overridable Property NumReceb_Rpd() As Integer
Get
  Return _NumReceb_Rpd
End Get
Set(ByVal value As Integer)
  _NumReceb_Rpd = value
End Set
End Property

Public Overridable Property TipoRpg_Rpd() As String
Get
  Return _TipoRpg_Rpd
End Get
Set(ByVal value As String)
  _TipoRpg_Rpd = value
End Set
End Property

Public Overridable Property NumCont_Rpd() As Int16
Get
  Return _NumCont_Rpd
End Get
Set(ByVal value As Int16)
  _NumCont_Rpd = value
End Set
End Property

Public Overridable Property NumParc_Rpd() As Integer
Get
  Return _NumParc_Rpd
End Get
Set(ByVal value As Integer)
  _NumParc_Rpd = value
End Set
End Property

Public Overridable Property NumVend_Rpd() As Integer
Get
  Return _NumVend_Rpd
End Get
Set(ByVal value As Integer)
  _NumVend_Rpd = value
End Set
End Property

Public Overridable Property Obra_Rpd() As String
Get
  Return _Obra_Rpd
End Get
Set(ByVal value As String)
  _Obra_Rpd = value
End Set
End Property

Public Overridable Property ParcType_Rpd() As String
Get
  Return _ParcType_Rpd
End Get
Set(ByVal value As String)
  _ParcType_Rpd = value
End Set
End Property

Public Overridable Property Tipo_Rpd() As String
Get
  Return _Tipo_Rpd
End Get
Set(ByVal value As String)
  _Tipo_Rpd = value
End Set
End Property

Public Overridable Property NumParcGer_Rpd() As Integer
Get
  Return _NumParcGer_Rpd
End Get
Set(ByVal value As Integer)
  _NumParcGer_Rpd = value
End Set
End Property

Public Overridable Property PercentValor_Rpd() As Double
Get
  Return _PercentValor_Rpd
End Get
Set(ByVal value As Double)
  _PercentValor_Rpd = value
End Set
End Property

Public Overridable Property PercentPrinc_Rpd() As Double
Get
  Return _PercentPrinc_Rpd
End Get
Set(ByVal value As Double)
  _PercentPrinc_Rpd = value
End Set
End Property

Public Overridable Property PercentCorr_Rpd() As Double
Get
  Return _PercentCorr_Rpd
End Get
Set(ByVal value As Double)
  _PercentCorr_Rpd = value
End Set
End Property

Public Overridable Property PercentJurComp_Rpd() As Double
Get
  Return _PercentJurComp_Rpd
End Get
Set(ByVal value As Double)
  _PercentJurComp_Rpd = value
End Set
End Property

Public Overridable Property PercentJurAtr_Rpd() As Double
Get
  Return _PercentJurAtr_Rpd
End Get
Set(ByVal value As Double)
  _PercentJurAtr_Rpd = value
End Set
End Property

Public Overridable Property PercentMultaAtr_Rpd() As Double
Get
  Return _PercentMultaAtr_Rpd
End Get
Set(ByVal value As Double)
  _PercentMultaAtr_Rpd = value
End Set
End Property

Public Overridable Property PercentAcres_Rpd() As Double
Get
  Return _PercentAcres_Rpd
End Get
Set(ByVal value As Double)
  _PercentAcres_Rpd = value
End Set
End Property

Public Overridable Property PercentDesc_Rpd() As Double
Get
  Return _PercentDesc_Rpd
End Get
Set(ByVal value As Double)
  _PercentDesc_Rpd = value
End Set
End Property

Public Overridable Property Cap_Rpd() As String
Get
  Return _Cap_Rpd
End Get
Set(ByVal value As String)
  _Cap_Rpd = value
End Set
End Property

Public Overridable Property PercentCorrAtr_Rpd() As Double
Get
  Return _PercentCorrAtr_Rpd
End Get
Set(ByVal value As Double)
  _PercentCorrAtr_Rpd = value
End Set
End Property

Public Overridable Property CapCorrecaoAtr_Rpd() As String
Get
  Return _CapCorrecaoAtr_Rpd
End Get
Set(ByVal value As String)
  _CapCorrecaoAtr_Rpd = value
End Set
End Property

Public Overridable Property CapJuros_Rpd() As String
Get
  Return _CapJuros_Rpd
End Get
Set(ByVal value As String)
  _CapJuros_Rpd = value
End Set
End Property

Public Overridable Property CapCorrecao_Rpd() As String
Get
  Return _CapCorrecao_Rpd
End Get
Set(ByVal value As String)
  _CapCorrecao_Rpd = value
End Set
End Property

Public Overridable Property CapMulta_Rpd() As String
Get
  Return _CapMulta_Rpd
End Get
Set(ByVal value As String)
  _CapMulta_Rpd = value
End Set
End Property

Public Overridable Property CapJurosAtr_Rpd() As String
Get
  Return _CapJurosAtr_Rpd
End Get
Set(ByVal value As String)
  _CapJurosAtr_Rpd = value
End Set
End Property

Public Overridable Property CapAcrescimo_Rpd() As String
Get
  Return _CapAcrescimo_Rpd
End Get
Set(ByVal value As String)
  _CapAcrescimo_Rpd = value
End Set
End Property

Public Overridable Property CapDesconto_Rpd() As String
Get
  Return _CapDesconto_Rpd
End Get
Set(ByVal value As String)
  _CapDesconto_Rpd = value
End Set
End Property

''' <summary>
''' The getter reads .Value, so it throws InvalidOperationException if the field was never assigned,
''' for example after New() alone. Setting 0 stores a real 0 that reads back normally.
''' </summary>
Public Overridable Property PercentDescAntec_Rpd() As Double
Get
  Return _PercentDescAntec_Rpd.Value
End Get
Set(ByVal value As Double)
  _PercentDescAntec_Rpd = value
End Set
End Property

Public Overridable Property CapDescontoAntec_Rpd() As String
Get
  Return _CapDescontoAntec_Rpd
End Get
Set(ByVal value As String)
  _CapDescontoAntec_Rpd = value
End Set
End Property

Public Overridable Property PercentJurCompEmb_Rpd() As Double
Get
  Return _PercentJurCompEmb_Rpd
End Get
Set(ByVal value As Double)
  _PercentJurCompEmb_Rpd = value
End Set
End Property

Public Overridable Property PercentCorrEmb_Rpd() As Double
Get
  Return _PercentCorrEmb_Rpd
End Get
Set(ByVal value As Double)
  _PercentCorrEmb_Rpd = value
End Set
End Property

Public Overridable Property PercentTaxaBol_Rpd() As Double
Get
  Return _PercentTaxaBol_Rpd
End Get
Set(ByVal value As Double)
  _PercentTaxaBol_Rpd = value
End Set
End Property

Public Overridable Property CapTaxaBol_Rpd() As String
Get
  Return _CapTaxaBol_Rpd
End Get
Set(ByVal value As String)
  _CapTaxaBol_Rpd = value
End Set
End Property

Public Overridable Property ObraFiscal_Rpd() As String
Get
  Return _ObraFiscal_Rpd
End Get
Set(ByVal value As String)
  _ObraFiscal_Rpd = value
End Set
End Property

Public Overridable Property PercentDescontoCusta_Rpd() As Double
Get
  Return _PercentDescontoCusta_Rpd
End Get
Set(ByVal value As Double)
  _PercentDescontoCusta_Rpd = value
End Set
End Property

Public Overridable Property CapDescontoCusta_Rpd() As String
Get
  Return _CapDescontoCusta_Rpd
End Get
Set(ByVal value As String)
  _CapDescontoCusta_Rpd = value
End Set
End Property

Public Overridable Property PercentDescontoImposto_Rpd() As Double
Get
  Return _PercentDescontoImposto_Rpd
End Get
Set(ByVal value As Double)
  _PercentDescontoImposto_Rpd = value
End Set
End Property

Public Overridable Property HistLancRec_Rpd() As String
Get
  Return _HistLancRec_Rpd
End Get
Set(ByVal value As String)
  _HistLancRec_Rpd = value
End Set
End Property

Public Overridable Property CapRepasse_Rpd() As String
Get
  Return _CapRepasse_Rpd
End Get
Set(ByVal value As String)
  _CapRepasse_Rpd = value
End Set
End Property

''' <summary>
''' Like PercentDescAntec_Rpd, this getter throws when no date has been set. Assigning any Date,
''' including Date.MinValue, makes it readable.
''' </summary>
Public Overridable Property DataContabil_Rpd() As Date
Get
  Return _DataContabil_Rpd.Value
End Get
Set(ByVal value As Date)
  _DataContabil_Rpd = value
End Set
End Property

Public Overridable Property ValorPrincipalPrice_rpd() As Double
Get
  Return _ValorPrincipalPrice_rpd
End Get
Set(ByVal value As Double)
  _ValorPrincipalPrice_rpd = value
End Set
End Property

Public Overridable Property ValorJurosPrice_rpd() As Double
Get
  Return _ValorJurosPrice_rpd
End Get
Set(ByVal value As Double)
  _ValorJurosPrice_rpd = value
End Set
End Property

Public Overridable Property CapDescontoCondicional_rpd() As String
Get
  Return _CapDescontoCondicional_rpd
End Get
Set(ByVal value As String)
  _CapDescontoCondicional_rpd = value
End Set
End Property

Public Overridable Property PercentDescontoCondicional_rpd() As Double
Get
  Return _PercentDescontoCondicional_rpd
End Get
Set(ByVal value As Double)
  _PercentDescontoCondicional_rpd = value
End Set
End Property

''' <summary>
''' Reading this before any assignment throws InvalidOperationException. After NumMdr_Rpd = 7, it
''' returns 7.
''' </summary>
Public Overridable Property NumMdr_Rpd() As Integer
Get
  Return _NumMdr_Rpd.Value
End Get
Set(ByVal value As Integer)
  _NumMdr_Rpd = value
End Set
End Property

    ''' <summary>
    ''' Starts as Nothing and is filled by the first ColumnNames call. It is kept for the life of
    ''' this object.
    ''' </summary>
    Private clv As _RecebePgtoDiv.RecebePgtoDivColumnNames

    ''' <summary>
    ''' On the first call it creates the column-names object and stores it in clv. Every later call
    ''' on the same object returns that same instance rather than building a new one.
    ''' </summary>
    Public Function ColumnNames() As _RecebePgtoDiv.RecebePgtoDivColumnNames
        If clv Is Nothing Then
            clv = New _RecebePgtoDiv.RecebePgtoDivColumnNames
        End If
        Return clv
    End Function

End Class
