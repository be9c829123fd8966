''' <summary>
''' Holds one record's values in typed backing fields behind Overridable get/set properties, on a
''' class that inherits Talledex.UAU.DAL.Info and is exposed to COM with an AutoDual class
''' interface. An object is filled in one of two ways: the empty constructor followed by property
''' sets, or the full constructor, which routes every argument through the property setters. Three
''' fields are nullable while their properties are not, so reading one of them before it is set
''' throws. ColumnNames hands out a column-names object that is built on first request and then
''' reused by that instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PropostaRecebePgtoDivInfo
	Inherits Talledex.UAU.DAL.Info
	''' <summary>
	''' The backing fields are Protected, so a subclass can read or write them directly without
	''' going through the properties. That includes the three nullable fields, which a subclass can
	''' set back to Nothing even though the properties cannot.
	''' </summary>
	Protected _NumPpr_rpd As Long
	Protected _NumPrpg_rpd As Long
	Protected _PercentValor_rpd As Double
	Protected _PercentPrinc_rpd As Double
	Protected _PercentCorr_rpd As Double
	Protected _PercentJurComp_rpd As Double
	Protected _PercentJurAtr_rpd As Double
	Protected _PercentMultaAtr_rpd As Double
	Protected _PercentAcres_rpd As Double
	Protected _PercentDesc_rpd As Double
	Protected _PercentCorrAtr_rpd As Double
	Protected _Cap_rpd As String
	Protected _CapCorrecaoAtr_rpd As String
	Protected _CapJuros_rpd As String
	Protected _CapCorrecao_rpd As String
	Protected _CapMulta_rpd As String
	Protected _CapJurosAtr_rpd As String
	Protected _CapAcrescimo_rpd As String
	Protected _CapDesconto_rpd As String
	Protected _CapDescontoAntec_rpd As String
	Protected _CapTaxaBol_rpd As String
	Protected _CapDescontoCusta_rpd As String
	Protected _CapDescontoCondicional_rpd As String
	Protected _CapRepasse_rpd As String
	''' <summary>
	''' Nullable, like _DataContabil_rpd and _NumMdr_rpd, so it starts as Nothing rather than 0. Its
	''' property reads .Value and so throws until a value is stored, whereas the plain Double fields
	''' read as 0 from the start.
	''' </summary>
	Protected _PercentDescAntec_rpd As Double?
	Protected _PercentJurCompEmb_rpd As Double
	Protected _PercentCorrEmb_rpd As Double
	Protected _PercentTaxaBol_rpd As Double
	Protected _ObraFiscal_rpd As String
	Protected _PercentDescontoCusta_rpd As Double
	Protected _PercentDescontoImposto_rpd As Double
	Protected _HistLancRec_rpd As String
	''' <summary>
	''' Stored as Date? but exposed as Date; see the DataContabil_rpd property for what reading it
	''' early and assigning Nothing do.
	''' </summary>
	Protected _DataContabil_rpd As Date?
	Protected _ValorPrincipalPrice_rpd As Double
	Protected _ValorJurosPrice_rpd As Double
	Protected _PercentDescontoCondicional_rpd As Double
	Protected _NumMdr_rpd As Integer?

	''' <summary>
	''' Leaves every field at its default: numbers are 0, strings Nothing, and the three nullable
	''' fields Nothing. PercentDescAntec_rpd, DataContabil_rpd and NumMdr_rpd must therefore be set
	''' before they are read.
	''' </summary>
	Public Sub New()

	End Sub

	''' <summary>
	''' Takes one argument per field, in field order, with non-nullable types even for the three
	''' nullable fields, so no argument can leave one of them empty. Each assignment goes through
	''' the Overridable property, so a subclass override of a setter runs here, before the subclass
	''' constructor body.
	''' </summary>
	Public Sub New(NumPpr_rpd As Long, NumPrpg_rpd As Long, PercentValor_rpd As Double, PercentPrinc_rpd As Double, PercentCorr_rpd As Double, PercentJurComp_rpd As Double, PercentJurAtr_rpd As Double, PercentMultaAtr_rpd As Double, PercentAcres_rpd As Double, PercentDesc_rpd As Double, PercentCorrAtr_rpd As Double, Cap_rpd As String, CapCorrecaoAtr_rpd As String, CapJuros_rpd As String, CapCorrecao_rpd As String, CapMulta_rpd As String, CapJurosAtr_rpd As String, CapAcrescimo_rpd As String, CapDesconto_rpd As String, CapDescontoAntec_rpd As String, CapTaxaBol_rpd As String, CapDescontoCusta_rpd As String, CapDescontoCondicional_rpd As String, CapRepasse_rpd As String, PercentDescAntec_rpd As Double, PercentJurCompEmb_rpd As Double, PercentCorrEmb_rpd As Double, PercentTaxaBol_rpd As Double, ObraFiscal_rpd As String, PercentDescontoCusta_rpd As Double, PercentDescontoImposto_rpd As Double, HistLancRec_rpd As String, DataContabil_rpd As Date, ValorPrincipalPrice_rpd As Double, ValorJurosPrice_rpd As Double, PercentDescontoCondicional_rpd As Double, NumMdr_rpd As Integer)
		Me.NumPpr_rpd = NumPpr_rpd
		Me.NumPrpg_rpd = NumPrpg_rpd
		Me.PercentValor_rpd = PercentValor_rpd
		Me.PercentPrinc_rpd = PercentPrinc_rpd
		Me.PercentCorr_rpd = PercentCorr_rpd
		Me.PercentJurComp_rpd = PercentJurComp_rpd
		Me.PercentJurAtr_rpd = PercentJurAtr_rpd
		Me.PercentMultaAtr_rpd = PercentMultaAtr_rpd
		Me.PercentAcres_rpd = PercentAcres_rpd
		Me.PercentDesc_rpd = PercentDesc_rpd
		Me.PercentCorrAtr_rpd = PercentCorrAtr_rpd
		Me.Cap_rpd = Cap_rpd
		Me.CapCorrecaoAtr_rpd = CapCorrecaoAtr_rpd
		Me.CapJuros_rpd = CapJuros_rpd
		Me.CapCorrecao_rpd = CapCorrecao_rpd
		Me.CapMulta_rpd = CapMulta_rpd
		Me.CapJurosAtr_rpd = CapJurosAtr_rpd
		Me.CapAcrescimo_rpd = CapAcrescimo_rpd
		Me.CapDesconto_rpd = CapDesconto_rpd
		Me.CapDescontoAntec_rpd = CapDescontoAntec_rpd
		Me.CapTaxaBol_rpd = CapTaxaBol_rpd
		Me.CapDescontoCusta_rpd = CapDescontoCusta_rpd
		Me.CapDescontoCondicional_rpd = CapDescontoCondicional_rpd
		Me.CapRepasse_rpd = CapRepasse_rpd
		' The base setter widens the Double argument into the Double? field, so after this line
		' the field has a value. The same holds for DataContabil_rpd and NumMdr_rpd further down.
		Me.PercentDescAntec_rpd = PercentDescAntec_rpd
		Me.PercentJurCompEmb_rpd = PercentJurCompEmb_rpd
		Me.PercentCorrEmb_rpd = PercentCorrEmb_rpd
		Me.PercentTaxaBol_rpd = PercentTaxaBol_rpd
		Me.ObraFiscal_rpd = ObraFiscal_rpd
		Me.PercentDescontoCusta_rpd = PercentDescontoCusta_rpd
		Me.PercentDescontoImposto_rpd = PercentDescontoImposto_rpd
		Me.HistLancRec_rpd = HistLancRec_rpd
		Me.DataContabil_rpd = DataContabil_rpd
		Me.ValorPrincipalPrice_rpd = ValorPrincipalPrice_rpd
		Me.ValorJurosPrice_rpd = ValorJurosPrice_rpd
		Me.PercentDescontoCondicional_rpd = PercentDescontoCondicional_rpd
		Me.NumMdr_rpd = NumMdr_rpd
	End Sub

	''' <summary>
	''' Every property in this class is a direct read and write of its backing field, with no
	''' validation or conversion. Overridable lets a subclass add behaviour, and the full
	''' constructor will then use that behaviour too.
	''' </summary>
	Public Overridable Property NumPpr_rpd As Long
		Get
			Return _NumPpr_rpd
		End Get
		Set(value As Long)
			_NumPpr_rpd = value
		End Set
	End Property

	Public Overridable Property NumPrpg_rpd As Long
		Get
			Return _NumPrpg_rpd
		End Get
		Set(value As Long)
			_NumPrpg_rpd = value
		End Set
	End Property

	Public Overridable Property PercentValor_rpd As Double
		Get
			Return _PercentValor_rpd
		End Get
		Set(value As Double)
			_PercentValor_rpd = value
		End Set
	End Property

	Public Overridable Property PercentPrinc_rpd As Double
		Get
			Return _PercentPrinc_rpd
		End Get
		Set(value As Double)
			_PercentPrinc_rpd = value
		End Set
	End Property

	Public Overridable Property PercentCorr_rpd As Double
		Get
			Return _PercentCorr_rpd
		End Get
		Set(value As Double)
			_PercentCorr_rpd = value
		End Set
	End Property

	Public Overridable Property PercentJurComp_rpd As Double
		Get
			Return _PercentJurComp_rpd
		End Get
		Set(value As Double)
			_PercentJurComp_rpd = value
		End Set
	End Property

	Public Overridable Property PercentJurAtr_rpd As Double
		Get
			Return _PercentJurAtr_rpd
		End Get
		Set(value As Double)
			_PercentJurAtr_rpd = value
		End Set
	End Property

	Public Overridable Property PercentMultaAtr_rpd As Double
		Get
			Return _PercentMultaAtr_rpd
		End Get
		Set(value As Double)
			_PercentMultaAtr_rpd = value
		End Set
	End Property

	Public Overridable Property PercentAcres_rpd As Double
		Get
			Return _PercentAcres_rpd
		End Get
		Set(value As Double)
			_PercentAcres_rpd = value
		End Set
	End Property

	Public Overridable Property PercentDesc_rpd As Double
		Get
			Return _PercentDesc_rpd
		End Get
		Set(value As Double)
			_PercentDesc_rpd = value
		End Set
	End Property

	Public Overridable Property PercentCorrAtr_rpd As Double
		Get
			Return _PercentCorrAtr_rpd
		End Get
		Set(value As Double)
			_PercentCorrAtr_rpd = value
		End Set
	End Property

	''' <summary>
	''' String properties store whatever is given, including Nothing and empty strings, and return
	''' it unchanged; after New() they return Nothing.
	''' </summary>
	Public Overridable Property Cap_rpd As String
		Get
			Return _Cap_rpd
		End Get
		Set(value As String)
			_Cap_rpd = value
		End Set
	End Property

	Public Overridable Property CapCorrecaoAtr_rpd As String
		Get
			Return _CapCorrecaoAtr_rpd
		End Get
		Set(value As String)
			_CapCorrecaoAtr_rpd = value
		End Set
	End Property

	Public Overridable Property CapJuros_rpd As String
		Get
			Return _CapJuros_rpd
		End Get
		Set(value As String)
			_CapJuros_rpd = value
		End Set
	End Property

	Public Overridable Property CapCorrecao_rpd As String
		Get
			Return _CapCorrecao_rpd
		End Get
		Set(value As String)
			_CapCorrecao_rpd = value
		End Set
	End Property

	Public Overridable Property CapMulta_rpd As String
		Get
			Return _CapMulta_rpd
		End Get
		Set(value As String)
			_CapMulta_rpd = value
		End Set
	End Property

	Public Overridable Property CapJurosAtr_rpd As String
		Get
			Return _CapJurosAtr_rpd
		End Get
		Set(value As String)
			_CapJurosAtr_rpd = value
		End Set
	End Property

	Public Overridable Property CapAcrescimo_rpd As String
		Get
			Return _CapAcrescimo_rpd
		End Get
		Set(value As String)
			_CapAcrescimo_rpd = value
		End Set
	End Property

	Public Overridable Property CapDesconto_rpd As String
		Get
			Return _CapDesconto_rpd
		End Get
		Set(value As String)
			_CapDesconto_rpd = value
		End Set
	End Property

	Public Overridable Property CapDescontoAntec_rpd As String
		Get
			Return _CapDescontoAntec_rpd
		End Get
		Set(value As String)
			_CapDescontoAntec_rpd = value
		End Set
	End Property

	Public Overridable Property CapTaxaBol_rpd As String
		Get
			Return _CapTaxaBol_rpd
		End Get
		Set(value As String)
			_CapTaxaBol_rpd = value
		End Set
	End Property

	Public Overridable Property CapDescontoCusta_rpd As String
		Get
			Return _CapDescontoCusta_rpd
		End Get
		Set(value As String)
			_CapDescontoCusta_rpd = value
		End Set
	End Property

	Public Overridable Property CapDescontoCondicional_rpd As String
		Get
			Return _CapDescontoCondicional_rpd
		End Get
		Set(value As String)
			_CapDescontoCondicional_rpd = value
		End Set
	End Property

	Public Overridable Property CapRepasse_rpd As String
		Get
			Return _CapRepasse_rpd
		End Get
		Set(value As String)
			_CapRepasse_rpd = value
		End Set
	End Property

	''' <summary>
	''' Unwraps the nullable field with .Value, which raises InvalidOperationException when the
	''' field is Nothing. For example, calling New() and then reading this property throws, while
	''' reading PercentDesc_rpd on the same object returns 0.
	''' </summary>
	Public Overridable Property PercentDescAntec_rpd As Double
		Get
			Return _PercentDescAntec_rpd.Value
		End Get
		Set(value As Double)
			_PercentDescAntec_rpd = value
		End Set
	End Property

	Public Overridable Property PercentJurCompEmb_rpd As Double
		Get
			Return _PercentJurCompEmb_rpd
		End Get
		Set(value As Double)
			_PercentJurCompEmb_rpd = value
		End Set
	End Property

	Public Overridable Property PercentCorrEmb_rpd As Double
		Get
			Return _PercentCorrEmb_rpd
		End Get
		Set(value As Double)
			_PercentCorrEmb_rpd = value
		End Set
	End Property

	Public Overridable Property PercentTaxaBol_rpd As Double
		Get
			Return _PercentTaxaBol_rpd
		End Get
		Set(value As Double)
			_PercentTaxaBol_rpd = value
		End Set
	End Property

	Public Overridable Property ObraFiscal_rpd As String
		Get
			Return _ObraFiscal_rpd
		End Get
		Set(value As String)
			_ObraFiscal_rpd = value
		End Set
	End Property

	Public Overridable Property PercentDescontoCusta_rpd As Double
		Get
			Return _PercentDescontoCusta_rpd
		End Get
		Set(value As Double)
			_PercentDescontoCusta_rpd = value
		End Set
	End Property

	Public Overridable Property PercentDescontoImposto_rpd As Double
		Get
			Return _PercentDescontoImposto_rpd
		End Get
		Set(value As Double)
			_PercentDescontoImposto_rpd = value
		End Set
	End Property

	Public Overridable Property HistLancRec_rpd As String
		Get
			Return _HistLancRec_rpd
		End Get
		Set(value As String)
			_HistLancRec_rpd = value
		End Set
	End Property

	''' <summary>
	''' Reads .Value, so it throws while the field is Nothing. The setter cannot put the field back
	''' to Nothing: assigning Nothing to a Date in Visual Basic yields its default, midnight on 1
	''' January of year 1, and that is stored as a value.
	''' </summary>
	Public Overridable Property DataContabil_rpd As Date
		Get
			Return _DataContabil_rpd.Value
		End Get
		Set(value As Date)
			_DataContabil_rpd = value
		End Set
	End Property

	Public Overridable Property ValorPrincipalPrice_rpd As Double
		Get
			Return _ValorPrincipalPrice_rpd
		End Get
		Set(value As Double)
			_ValorPrincipalPrice_rpd = value
		End Set
	End Property

	Public Overridable Property ValorJurosPrice_rpd As Double
		Get
			Return _ValorJurosPrice_rpd
		End Get
		Set(value As Double)
			_ValorJurosPrice_rpd = value
		End Set
	End Property

	Public Overridable Property PercentDescontoCondicional_rpd As Double
		Get
			Return _PercentDescontoCondicional_rpd
		End Get
		Set(value As Double)
			_PercentDescontoCondicional_rpd = value
		End Set
	End Property

	''' <summary>
	''' Same pattern as DataContabil_rpd: reading before any set throws, and assigning Nothing
	''' stores 0 rather than clearing the field.
	''' </summary>
	Public Overridable Property NumMdr_rpd As Integer
		Get
			Return _NumMdr_rpd.Value
		End Get
		Set(value As Integer)
			_NumMdr_rpd = value
		End Set
	End Property

	''' <summary>
	''' Cache for ColumnNames. It is Private and per instance, so each Info object builds its own
	''' column-names object, filled on the first ColumnNames call.
	''' </summary>
	Private _columnNames As _PropostaRecebePgtoDiv.PropostaRecebePgtoDivColumnNames

	''' <summary>
	''' Creates the column-names object on the first call and returns the cached object on later
	''' calls for this instance. Callers therefore share one object, and nothing is allocated until
	''' it is asked for.
	''' </summary>
	Public Function ColumnNames() As _PropostaRecebePgtoDiv.PropostaRecebePgtoDivColumnNames
		If (_columnNames Is Nothing) Then
			_columnNames = New _PropostaRecebePgtoDiv.PropostaRecebePgtoDivColumnNames
		End If
		Return _columnNames
	End Function
End Class
