' Part of a partial entity class over a SQL client base that holds per-column metadata for an
' IRPJ/CSLL computation table. WhereClause builds filter parameters lazily: a property first
' creates the shared TearOffWhereParameter, then takes the column's WhereParameter from it and
' caches it, so later reads return the same object. MyFields is a private bag holding one Field
' object per column, set and read through plain properties. ColumnNames holds the column-name
' strings as constants. ApuracaoIRPJCSLLRealColumnNames exposes the same strings as read-only
' instance properties.
Imports System
Imports System.Collections
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ApuracaoIRPJCSLLReal
	Inherits SqlClientEntity

#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class WhereClause

		''' <summary>
		''' Keeps the entity this clause belongs to; the constructor does no other work, so the
		''' tear-off and every column parameter start as Nothing.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Creates the TearOffWhereParameter on the first read and stores it in _tearOff, so every
		''' later read returns that one instance; passing Me lets the tear-off refer back to this
		''' clause.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				' Nothing here means no column parameter has been requested yet; once set,
				' _tearOff is never reset by this class.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' On the first read this takes the parameter from TearOff.Num_aicr and caches it in
		''' _Num_aicr_W; later reads skip the tear-off and return the cached object. A value or
		''' operator set on the returned parameter stays on it for any later read of this property.
		''' </summary>
		Public ReadOnly Property Num_aicr() As WhereParameter
			Get
				' Because the cache is checked first, TearOff.Num_aicr is read at most once per
				' clause instance unless the field is reset elsewhere.
				If _Num_aicr_W Is Nothing Then
					_Num_aicr_W = TearOff.Num_aicr
				End If
				Return _Num_aicr_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column, each starting as Nothing; a slot is filled only when its
		''' column's parameter is first requested. The two slots ending in _aicrv follow the same
		''' pattern under their own spelling.
		''' </summary>
		Private _Num_aicr_W As WhereParameter = Nothing
		Private _Empresa_aicr_W As WhereParameter = Nothing
		Private _TipoApur_aicr_W As WhereParameter = Nothing
		Private _MesAnoApuracao_aicr_W As WhereParameter = Nothing
		Private _Trimestre_aicr_W As WhereParameter = Nothing
		Private _ValTotResultado_aicr_W As WhereParameter = Nothing
		Private _ValTotAdicoesIRPJ_aicr_W As WhereParameter = Nothing
		Private _ValTotAdicoesCSLL_aicr_W As WhereParameter = Nothing
		Private _ValTotExclusoesIRPJ_aicr_W As WhereParameter = Nothing
		Private _ValTotExclusoesCSLL_aicr_W As WhereParameter = Nothing
		Private _ValTotLucroRealIRPJ_aicr_W As WhereParameter = Nothing
		Private _ValTotLucroRealCSLL_aicr_W As WhereParameter = Nothing
		Private _ValTotPrejuizoFiscalAnterior_aicr_W As WhereParameter = Nothing
		Private _ValTotPrejuizoFiscalIRPJ_aicr_W As WhereParameter = Nothing
		Private _ValTotPrejuizoFiscalCSLL_aicr_W As WhereParameter = Nothing
		Private _ValTotBaseIRPJ_aicr_W As WhereParameter = Nothing
		Private _ValIRPJ_aicr_W As WhereParameter = Nothing
		Private _ValAdicIRPJ_aicr_W As WhereParameter = Nothing
		Private _ValTotCreditoIRRF_aicr_W As WhereParameter = Nothing
		Private _ValIRPJpagar_aicr_W As WhereParameter = Nothing
		Private _ValTotBaseCSLL_aicr_W As WhereParameter = Nothing
		Private _ValCSLL_aicr_W As WhereParameter = Nothing
		Private _ValTotCreditoCSLL_aicr_W As WhereParameter = Nothing
		Private _ValCSLLpagar_aicr_W As WhereParameter = Nothing
		Private _ValIRPJliquido_aicr_W As WhereParameter = Nothing
		Private _ValCSLLliquido_aicr_W As WhereParameter = Nothing
		Private _NumCimpIRPJ_aicr_W As WhereParameter = Nothing
		Private _NumCimpCSLL_aicr_W As WhereParameter = Nothing
		''' <summary>
		''' This slot and the next end in _aicrv rather than _aicr; any code that pairs a slot with
		''' its column has to use this exact spelling.
		''' </summary>
		Private _ValCreditoIRRFProxExercicio_aicrv_W As WhereParameter = Nothing
		Private _ValCreditoCSLLProxExercicio_aicrv_W As WhereParameter = Nothing
		Private _UsrCad_aicr_W As WhereParameter = Nothing
		Private _DataCad_aicr_W As WhereParameter = Nothing

		''' <summary>
		''' The entity handed to the constructor; this class only assigns it and never replaces it.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Backing store for the TearOff property; it holds Nothing until that property is first
		''' read.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
	End Class
#End Region

#Region "MyFields Class"
	''' <summary>
	''' Private holder with one Field per column. Its setters do no checks, so assigning Nothing is
	''' allowed and is read back as Nothing.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' Each property here is a plain get/set over the matching backing field below, with
		''' nothing run on read or write.
		''' </summary>
		Public Property Num_aicr As Field
			Get
				Return _Num_aicr
			End Get
			Set(ByVal value As Field)
				_Num_aicr = value
			End Set
		End Property

		Public Property Empresa_aicr As Field
			Get
				Return _Empresa_aicr
			End Get
			Set(ByVal value As Field)
				_Empresa_aicr = value
			End Set
		End Property

		Public Property TipoApur_aicr As Field
			Get
				Return _TipoApur_aicr
			End Get
			Set(ByVal value As Field)
				_TipoApur_aicr = value
			End Set
		End Property

		Public Property MesAnoApuracao_aicr As Field
			Get
				Return _MesAnoApuracao_aicr
			End Get
			Set(ByVal value As Field)
				_MesAnoApuracao_aicr = value
			End Set
		End Property

		Public Property Trimestre_aicr As Field
			Get
				Return _Trimestre_aicr
			End Get
			Set(ByVal value As Field)
				_Trimestre_aicr = value
			End Set
		End Property

		Public Property ValTotResultado_aicr As Field
			Get
				Return _ValTotResultado_aicr
			End Get
			Set(ByVal value As Field)
				_ValTotResultado_aicr = value
			End Set
		End Property

		Public Property ValTotAdicoesIRPJ_aicr As Field
			Get
				Return _ValTotAdicoesIRPJ_aicr
			End Get
			Set(ByVal value As Field)
				_ValTotAdicoesIRPJ_aicr = value
			End Set
		End Property

		Public Property ValTotAdicoesCSLL_aicr As Field
			Get
				Return _ValTotAdicoesCSLL_aicr
			End Get
			Set(ByVal value As Field)
				_ValTotAdicoesCSLL_aicr = value
			End Set
		End Property

		Public Property ValTotExclusoesIRPJ_aicr As Field
			Get
				Return _ValTotExclusoesIRPJ_aicr
			End Get
			Set(ByVal value As Field)
				_ValTotExclusoesIRPJ_aicr = value
			End Set
		End Property

		Public Property ValTotExclusoesCSLL_aicr As Field
			Get
				Return _ValTotExclusoesCSLL_aicr
			End Get
			Set(ByVal value As Field)
				_ValTotExclusoesCSLL_aicr = value
			End Set
		End Property

		Public Property ValTotLucroRealIRPJ_aicr As Field
			Get
				Return _ValTotLucroRealIRPJ_aicr
			End Get
			Set(ByVal value As Field)
				_ValTotLucroRealIRPJ_aicr = value
			End Set
		End Property

		Public Property ValTotLucroRealCSLL_aicr As Field
			Get
				Return _ValTotLucroRealCSLL_aicr
			End Get
			Set(ByVal value As Field)
				_ValTotLucroRealCSLL_aicr = value
			End Set
		End Property

		Public Property ValTotPrejuizoFiscalAnterior_aicr As Field
			Get
				Return _ValTotPrejuizoFiscalAnterior_aicr
			End Get
			Set(ByVal value As Field)
				_ValTotPrejuizoFiscalAnterior_aicr = value
			End Set
		End Property

		Public Property ValTotPrejuizoFiscalIRPJ_aicr As Field
			Get
				Return _ValTotPrejuizoFiscalIRPJ_aicr
			End Get
			Set(ByVal value As Field)
				_ValTotPrejuizoFiscalIRPJ_aicr = value
			End Set
		End Property

		Public Property ValTotPrejuizoFiscalCSLL_aicr As Field
			Get
				Return _ValTotPrejuizoFiscalCSLL_aicr
			End Get
			Set(ByVal value As Field)
				_ValTotPrejuizoFiscalCSLL_aicr = value
			End Set
		End Property

		Public Property ValTotBaseIRPJ_aicr As Field
			Get
				Return _ValTotBaseIRPJ_aicr
			End Get
			Set(ByVal value As Field)
				_ValTotBaseIRPJ_aicr = value
			End Set
		End Property

		Public Property ValIRPJ_aicr As Field
			Get
				Return _ValIRPJ_aicr
			End Get
			Set(ByVal value As Field)
				_ValIRPJ_aicr = value
			End Set
		End Property

		Public Property ValAdicIRPJ_aicr As Field
			Get
				Return _ValAdicIRPJ_aicr
			End Get
			Set(ByVal value As Field)
				_ValAdicIRPJ_aicr = value
			End Set
		End Property

		Public Property ValTotCreditoIRRF_aicr As Field
			Get
				Return _ValTotCreditoIRRF_aicr
			End Get
			Set(ByVal value As Field)
				_ValTotCreditoIRRF_aicr = value
			End Set
		End Property

		Public Property ValIRPJpagar_aicr As Field
			Get
				Return _ValIRPJpagar_aicr
			End Get
			Set(ByVal value As Field)
				_ValIRPJpagar_aicr = value
			End Set
		End Property

		Public Property ValTotBaseCSLL_aicr As Field
			Get
				Return _ValTotBaseCSLL_aicr
			End Get
			Set(ByVal value As Field)
				_ValTotBaseCSLL_aicr = value
			End Set
		End Property

		Public Property ValCSLL_aicr As Field
			Get
				Return _ValCSLL_aicr
			End Get
			Set(ByVal value As Field)
				_ValCSLL_aicr = value
			End Set
		End Property

		Public Property ValTotCreditoCSLL_aicr As Field
			Get
				Return _ValTotCreditoCSLL_aicr
			End Get
			Set(ByVal value As Field)
				_ValTotCreditoCSLL_aicr = value
			End Set
		End Property

		Public Property ValCSLLpagar_aicr As Field
			Get
				Return _ValCSLLpagar_aicr
			End Get
			Set(ByVal value As Field)
				_ValCSLLpagar_aicr = value
			End Set
		End Property

		Public Property ValIRPJliquido_aicr As Field
			Get
				Return _ValIRPJliquido_aicr
			End Get
			Set(ByVal value As Field)
				_ValIRPJliquido_aicr = value
			End Set
		End Property

		Public Property ValCSLLliquido_aicr As Field
			Get
				Return _ValCSLLliquido_aicr
			End Get
			Set(ByVal value As Field)
				_ValCSLLliquido_aicr = value
			End Set
		End Property

		Public Property NumCimpIRPJ_aicr As Field
			Get
				Return _NumCimpIRPJ_aicr
			End Get
			Set(ByVal value As Field)
				_NumCimpIRPJ_aicr = value
			End Set
		End Property

		Public Property NumCimpCSLL_aicr As Field
			Get
				Return _NumCimpCSLL_aicr
			End Get
			Set(ByVal value As Field)
				_NumCimpCSLL_aicr = value
			End Set
		End Property

		''' <summary>
		''' Spelled with the _aicrv ending, like the constant of the same name in ColumnNames; this
		''' property and ValCreditoCSLLProxExercicio_aicrv have to keep that spelling to line up
		''' with it.
		''' </summary>
		Public Property ValCreditoIRRFProxExercicio_aicrv As Field
			Get
				Return _ValCreditoIRRFProxExercicio_aicrv
			End Get
			Set(ByVal value As Field)
				_ValCreditoIRRFProxExercicio_aicrv = value
			End Set
		End Property

		Public Property ValCreditoCSLLProxExercicio_aicrv As Field
			Get
				Return _ValCreditoCSLLProxExercicio_aicrv
			End Get
			Set(ByVal value As Field)
				_ValCreditoCSLLProxExercicio_aicrv = value
			End Set
		End Property

		Public Property UsrCad_aicr As Field
			Get
				Return _UsrCad_aicr
			End Get
			Set(ByVal value As Field)
				_UsrCad_aicr = value
			End Set
		End Property

		Public Property DataCad_aicr As Field
			Get
				Return _DataCad_aicr
			End Get
			Set(ByVal value As Field)
				_DataCad_aicr = value
			End Set
		End Property

		''' <summary>
		''' All backing fields start as Nothing until something assigns a Field through the matching
		''' property.
		''' </summary>
		Private _Num_aicr As Field
		Private _Empresa_aicr As Field
		Private _TipoApur_aicr As Field
		Private _MesAnoApuracao_aicr As Field
		Private _Trimestre_aicr As Field
		Private _ValTotResultado_aicr As Field
		Private _ValTotAdicoesIRPJ_aicr As Field
		Private _ValTotAdicoesCSLL_aicr As Field
		Private _ValTotExclusoesIRPJ_aicr As Field
		Private _ValTotExclusoesCSLL_aicr As Field
		Private _ValTotLucroRealIRPJ_aicr As Field
		Private _ValTotLucroRealCSLL_aicr As Field
		Private _ValTotPrejuizoFiscalAnterior_aicr As Field
		Private _ValTotPrejuizoFiscalIRPJ_aicr As Field
		Private _ValTotPrejuizoFiscalCSLL_aicr As Field
		Private _ValTotBaseIRPJ_aicr As Field
		Private _ValIRPJ_aicr As Field
		Private _ValAdicIRPJ_aicr As Field
		Private _ValTotCreditoIRRF_aicr As Field
		Private _ValIRPJpagar_aicr As Field
		Private _ValTotBaseCSLL_aicr As Field
		Private _ValCSLL_aicr As Field
		Private _ValTotCreditoCSLL_aicr As Field
		Private _ValCSLLpagar_aicr As Field
		Private _ValIRPJliquido_aicr As Field
		Private _ValCSLLliquido_aicr As Field
		Private _NumCimpIRPJ_aicr As Field
		Private _NumCimpCSLL_aicr As Field
		''' <summary>
		''' These two backing fields keep the _aicrv ending used by their properties.
		''' </summary>
		Private _ValCreditoIRRFProxExercicio_aicrv As Field
		Private _ValCreditoCSLLProxExercicio_aicrv As Field
		Private _UsrCad_aicr As Field
		Private _DataCad_aicr As Field
	End Class
#End Region

#Region "ColumnNames Inner Class (Concrete)"
	''' <summary>
	''' Each constant's value is the same text as its own name. Because they are Const members,
	''' their values are copied into any code that uses them when that code is compiled, so a
	''' changed value only reaches callers once they are recompiled.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames

		''' <summary>
		''' Num_aicr is the column that WhereClause caches through its Num_aicr property.
		''' </summary>
		Public Const Num_aicr As String = "Num_aicr"
		Public Const Empresa_aicr As String = "Empresa_aicr"
		Public Const TipoApur_aicr As String = "TipoApur_aicr"
		Public Const MesAnoApuracao_aicr As String = "MesAnoApuracao_aicr"
		Public Const Trimestre_aicr As String = "Trimestre_aicr"
		Public Const ValTotResultado_aicr As String = "ValTotResultado_aicr"
		Public Const ValTotAdicoesIRPJ_aicr As String = "ValTotAdicoesIRPJ_aicr"
		Public Const ValTotAdicoesCSLL_aicr As String = "ValTotAdicoesCSLL_aicr"
		Public Const ValTotExclusoesIRPJ_aicr As String = "ValTotExclusoesIRPJ_aicr"
		Public Const ValTotExclusoesCSLL_aicr As String = "ValTotExclusoesCSLL_aicr"
		Public Const ValTotLucroRealIRPJ_aicr As String = "ValTotLucroRealIRPJ_aicr"
		Public Const ValTotLucroRealCSLL_aicr As String = "ValTotLucroRealCSLL_aicr"
		Public Const ValTotPrejuizoFiscalAnterior_aicr As String = "ValTotPrejuizoFiscalAnterior_aicr"
		Public Const ValTotPrejuizoFiscalIRPJ_aicr As String = "ValTotPrejuizoFiscalIRPJ_aicr"
		Public Const ValTotPrejuizoFiscalCSLL_aicr As String = "ValTotPrejuizoFiscalCSLL_aicr"
		Public Const ValTotBaseIRPJ_aicr As String = "ValTotBaseIRPJ_aicr"
		Public Const ValIRPJ_aicr As String = "ValIRPJ_aicr"
		Public Const ValAdicIRPJ_aicr As String = "ValAdicIRPJ_aicr"
		Public Const ValTotCreditoIRRF_aicr As String = "ValTotCreditoIRRF_aicr"
		Public Const ValIRPJpagar_aicr As String = "ValIRPJpagar_aicr"
		Public Const ValTotBaseCSLL_aicr As String = "ValTotBaseCSLL_aicr"
		Public Const ValCSLL_aicr As String = "ValCSLL_aicr"
		Public Const ValTotCreditoCSLL_aicr As String = "ValTotCreditoCSLL_aicr"
		Public Const ValCSLLpagar_aicr As String = "ValCSLLpagar_aicr"
		Public Const ValIRPJliquido_aicr As String = "ValIRPJliquido_aicr"
		Public Const ValCSLLliquido_aicr As String = "ValCSLLliquido_aicr"
		Public Const NumCimpIRPJ_aicr As String = "NumCimpIRPJ_aicr"
		Public Const NumCimpCSLL_aicr As String = "NumCimpCSLL_aicr"
		''' <summary>
		''' The value ends in _aicrv, matching the member name; code that builds column names from
		''' the _aicr pattern would not produce this string.
		''' </summary>
		Public Const ValCreditoIRRFProxExercicio_aicrv As String = "ValCreditoIRRFProxExercicio_aicrv"
		Public Const ValCreditoCSLLProxExercicio_aicrv As String = "ValCreditoCSLLProxExercicio_aicrv"
		Public Const UsrCad_aicr As String = "UsrCad_aicr"
		Public Const DataCad_aicr As String = "DataCad_aicr"

	End Class
#End Region

#Region "ColumnNames Inner Class (Specialized For ComClass)"
	Partial Public Class ApuracaoIRPJCSLLRealColumnNames

		''' <summary>
		''' Returns ColumnNames.ValAdicIRPJ_aicr at run time, so this property and the constant
		''' always give the same text. ColumnNames is marked ComVisible(False), while these are
		''' ordinary instance properties, giving callers that hold an instance a way to read the
		''' names.
		''' </summary>
		Public ReadOnly Property ValAdicIRPJ_aicr() As String
			Get
				Return ColumnNames.ValAdicIRPJ_aicr
			End Get
		End Property

		''' <summary>
		''' Like the other properties in this class, this only forwards to the constant, so editing
		''' the constant's value is enough to update both.
		''' </summary>
		Public ReadOnly Property ValTotCreditoIRRF_aicr() As String
			Get
				Return ColumnNames.ValTotCreditoIRRF_aicr
			End Get
		End Property

		Public ReadOnly Property ValIRPJpagar_aicr() As String
			Get
				Return ColumnNames.ValIRPJpagar_aicr
			End Get
		End Property

		Public ReadOnly Property ValTotBaseCSLL_aicr() As String
			Get
				Return ColumnNames.ValTotBaseCSLL_aicr
			End Get
		End Property

		Public ReadOnly Property ValCSLL_aicr() As String
			Get
				Return ColumnNames.ValCSLL_aicr
			End Get
		End Property

		Public ReadOnly Property ValTotCreditoCSLL_aicr() As String
			Get
				Return ColumnNames.ValTotCreditoCSLL_aicr
			End Get
		End Property

		Public ReadOnly Property ValCSLLpagar_aicr() As String
			Get
				Return ColumnNames.ValCSLLpagar_aicr
			End Get
		End Property

		''' <summary>
		''' Returns the ValIRPJliquido_aicr constant unchanged; no property in this class adds any
		''' logic of its own.
		''' </summary>
		Public ReadOnly Property ValIRPJliquido_aicr() As String
			Get
				Return ColumnNames.ValIRPJliquido_aicr
			End Get
		End Property

		Public ReadOnly Property ValCSLLliquido_aicr() As String
			Get
				Return ColumnNames.ValCSLLliquido_aicr
			End Get
		End Property

		Public ReadOnly Property NumCimpIRPJ_aicr() As String
			Get
				Return ColumnNames.NumCimpIRPJ_aicr
			End Get
		End Property

		Public ReadOnly Property NumCimpCSLL_aicr() As String
			Get
				Return ColumnNames.NumCimpCSLL_aicr
			End Get
		End Property

		''' <summary>
		''' Forwards to the _aicrv constant. The property name keeps that ending too, so a caller
		''' looking it up by name must use the same spelling.
		''' </summary>
		Public ReadOnly Property ValCreditoIRRFProxExercicio_aicrv() As String
			Get
				Return ColumnNames.ValCreditoIRRFProxExercicio_aicrv
			End Get
		End Property

		''' <summary>
		''' The same forwarding for the second _aicrv column; its name and value match
		''' ValCreditoCSLLProxExercicio_aicrv in ColumnNames.
		''' </summary>
		Public ReadOnly Property ValCreditoCSLLProxExercicio_aicrv() As String
			Get
				Return ColumnNames.ValCreditoCSLLProxExercicio_aicrv
			End Get
		End Property

		''' <summary>
		''' Returns the UsrCad_aicr constant; like every property here it needs no entity state and
		''' gives the same string on every call.
		''' </summary>
		Public ReadOnly Property UsrCad_aicr() As String
			Get
				Return ColumnNames.UsrCad_aicr
			End Get
		End Property

		''' <summary>
		''' Returns the DataCad_aicr constant. Adding a column means adding a constant to
		''' ColumnNames and a property here that returns it, so the two classes stay in step.
		''' </summary>
		Public ReadOnly Property DataCad_aicr() As String
			Get
				Return ColumnNames.DataCad_aicr
			End Get
		End Property

	End Class
#End Region

End Class
