' Builds equality filters for this entity's columns and registers them on the entity's query.
' WhereClause is bound to one BusinessEntity and exposes one WhereParameter property per column.
' Each property obtains its parameter from TearOffWhereParameter, which creates it with an Equal
' operand and adds it to the entity's Query against the entity's QuerySource. WhereClause caches
' each parameter after its first read, so reading the same column again does not register it
' again. WhereClauseReset clears those caches and flushes the Query's where parameters, so the
' next reads start a new set of conditions. MyFields is a private holder with one UAUADODB.Field
' reference per column.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _RecebePgtoDivEstorno
	Inherits SqlClientEntity
		
	#Region "Query Logic"
		''' <summary>
		''' Private holder with one UAUADODB.Field slot per column. Its properties only store and
		''' return a reference and make no checks. Every slot is Nothing until something assigns it.
		''' </summary>
		Private Class MyFields
			''' <summary>
			''' Every MyFields property follows this shape: the getter returns the backing field and
			''' the setter overwrites it. Assigning Nothing empties the slot, and reading an
			''' unassigned slot returns Nothing.
			''' </summary>
			Public Property [Empresa_rpde]() As UAUADODB.Field
				Get
					Return Me._Empresa_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._Empresa_rpde = Value
				End Set
			End Property
			Public Property [NumReceb_rpde]() As UAUADODB.Field
				Get
					Return Me._NumReceb_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._NumReceb_rpde = Value
				End Set
			End Property
			Public Property [TipoRpg_rpde]() As UAUADODB.Field
				Get
					Return Me._TipoRpg_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._TipoRpg_rpde = Value
				End Set
			End Property
			Public Property [NumCont_rpde]() As UAUADODB.Field
				Get
					Return Me._NumCont_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._NumCont_rpde = Value
				End Set
			End Property
			Public Property [NumParc_rpde]() As UAUADODB.Field
				Get
					Return Me._NumParc_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._NumParc_rpde = Value
				End Set
			End Property
			Public Property [NumVend_rpde]() As UAUADODB.Field
				Get
					Return Me._NumVend_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._NumVend_rpde = Value
				End Set
			End Property
			Public Property [Obra_rpde]() As UAUADODB.Field
				Get
					Return Me._Obra_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._Obra_rpde = Value
				End Set
			End Property
			Public Property [ParcType_rpde]() As UAUADODB.Field
				Get
					Return Me._ParcType_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._ParcType_rpde = Value
				End Set
			End Property
			Public Property [Tipo_rpde]() As UAUADODB.Field
				Get
					Return Me._Tipo_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._Tipo_rpde = Value
				End Set
			End Property
			Public Property [NumParcGer_rpde]() As UAUADODB.Field
				Get
					Return Me._NumParcGer_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._NumParcGer_rpde = Value
				End Set
			End Property
			Public Property [Cap_rpde]() As UAUADODB.Field
				Get
					Return Me._Cap_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._Cap_rpde = Value
				End Set
			End Property
			Public Property [CapCorrecaoAtr_rpde]() As UAUADODB.Field
				Get
					Return Me._CapCorrecaoAtr_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._CapCorrecaoAtr_rpde = Value
				End Set
			End Property
			Public Property [CapJuros_rpde]() As UAUADODB.Field
				Get
					Return Me._CapJuros_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._CapJuros_rpde = Value
				End Set
			End Property
			Public Property [CapCorrecao_rpde]() As UAUADODB.Field
				Get
					Return Me._CapCorrecao_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._CapCorrecao_rpde = Value
				End Set
			End Property
			Public Property [CapMulta_rpde]() As UAUADODB.Field
				Get
					Return Me._CapMulta_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._CapMulta_rpde = Value
				End Set
			End Property
			Public Property [CapJurosAtr_rpde]() As UAUADODB.Field
				Get
					Return Me._CapJurosAtr_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._CapJurosAtr_rpde = Value
				End Set
			End Property
			Public Property [CapAcrescimo_rpde]() As UAUADODB.Field
				Get
					Return Me._CapAcrescimo_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._CapAcrescimo_rpde = Value
				End Set
			End Property
			Public Property [CapDesconto_rpde]() As UAUADODB.Field
				Get
					Return Me._CapDesconto_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._CapDesconto_rpde = Value
				End Set
			End Property
			Public Property [CapDescontoAntec_rpde]() As UAUADODB.Field
				Get
					Return Me._CapDescontoAntec_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._CapDescontoAntec_rpde = Value
				End Set
			End Property
			Public Property [CapTaxaBol_rpde]() As UAUADODB.Field
				Get
					Return Me._CapTaxaBol_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._CapTaxaBol_rpde = Value
				End Set
			End Property
			Public Property [CapDescontoCusta_rpde]() As UAUADODB.Field
				Get
					Return Me._CapDescontoCusta_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._CapDescontoCusta_rpde = Value
				End Set
			End Property
			Public Property [CapRepasse_rpde]() As UAUADODB.Field
				Get
					Return Me._CapRepasse_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._CapRepasse_rpde = Value
				End Set
			End Property
			Public Property [HistLancRec_rpde]() As UAUADODB.Field
				Get
					Return Me._HistLancRec_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._HistLancRec_rpde = Value
				End Set
			End Property
			Public Property [DataContabil_rpde]() As UAUADODB.Field
				Get
					Return Me._DataContabil_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._DataContabil_rpde = Value
				End Set
			End Property
			Public Property [DataVenci_rpde]() As UAUADODB.Field
				Get
					Return Me._DataVenci_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._DataVenci_rpde = Value
				End Set
			End Property
			Public Property [DataRec_rpde]() As UAUADODB.Field
				Get
					Return Me._DataRec_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._DataRec_rpde = Value
				End Set
			End Property
			Public Property [TotParcGrupo_rpde]() As UAUADODB.Field
				Get
					Return Me._TotParcGrupo_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._TotParcGrupo_rpde = Value
				End Set
			End Property
			Public Property [DataCad_rpde]() As UAUADODB.Field
				Get
					Return Me._DataCad_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._DataCad_rpde = Value
				End Set
			End Property
			Public Property [UsrCad_rpde]() As UAUADODB.Field
				Get
					Return Me._UsrCad_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._UsrCad_rpde = Value
				End Set
			End Property
			Public Property [CapDescontoCondicional_rpde]() As UAUADODB.Field
				Get
					Return Me._CapDescontoCondicional_rpde
				End Get
				Set(Value As UAUADODB.Field)
					Me._CapDescontoCondicional_rpde = Value
				End Set
			End Property
			''' <summary>
			''' Backing fields for the MyFields properties, one per column, in the same order as the
			''' properties. Each property must read and write its own field, or two columns would
			''' share one slot.
			''' </summary>
			Private _Empresa_rpde As UAUADODB.Field
			Private _NumReceb_rpde As UAUADODB.Field
			Private _TipoRpg_rpde As UAUADODB.Field
			Private _NumCont_rpde As UAUADODB.Field
			Private _NumParc_rpde As UAUADODB.Field
			Private _NumVend_rpde As UAUADODB.Field
			Private _Obra_rpde As UAUADODB.Field
			Private _ParcType_rpde As UAUADODB.Field
			Private _Tipo_rpde As UAUADODB.Field
			Private _NumParcGer_rpde As UAUADODB.Field
			Private _Cap_rpde As UAUADODB.Field
			Private _CapCorrecaoAtr_rpde As UAUADODB.Field
			Private _CapJuros_rpde As UAUADODB.Field
			Private _CapCorrecao_rpde As UAUADODB.Field
			Private _CapMulta_rpde As UAUADODB.Field
			Private _CapJurosAtr_rpde As UAUADODB.Field
			Private _CapAcrescimo_rpde As UAUADODB.Field
			Private _CapDesconto_rpde As UAUADODB.Field
			Private _CapDescontoAntec_rpde As UAUADODB.Field
			Private _CapTaxaBol_rpde As UAUADODB.Field
			Private _CapDescontoCusta_rpde As UAUADODB.Field
			Private _CapRepasse_rpde As UAUADODB.Field
			Private _HistLancRec_rpde As UAUADODB.Field
			Private _DataContabil_rpde As UAUADODB.Field
			Private _DataVenci_rpde As UAUADODB.Field
			Private _DataRec_rpde As UAUADODB.Field
			Private _TotParcGrupo_rpde As UAUADODB.Field
			Private _DataCad_rpde As UAUADODB.Field
			Private _UsrCad_rpde As UAUADODB.Field
			Private _CapDescontoCondicional_rpde As UAUADODB.Field
		End Class
	#End Region	
	
	#Region "Where Clause"
	    <System.Runtime.InteropServices.ComVisible(false)> _
	Partial Public class WhereClause

''' <summary>
''' Binds the clause to the entity whose Query and QuerySource receive every parameter created
''' through this clause. The argument is not checked, so passing Nothing only surfaces as a
''' NullReferenceException when a parameter is first built.
''' </summary>
public Sub New(ByVal entity As BusinessEntity)
	Me._entity = entity
End Sub	

''' <summary>
''' Created on first read and reused afterwards, so every tear-off property works through one
''' TearOffWhereParameter that points back at this clause. WhereClauseReset does not clear it.
''' </summary>
Public ReadOnly Property TearOff As TearOffWhereParameter
	Get
		if _tearOff Is Nothing then
			_tearOff = new TearOffWhereParameter(Me)
		end if

		return _tearOff
	End Get
End Property

#Region "TearOff's"
<System.Runtime.InteropServices.ComVisible(false)> _
Partial Public class TearOffWhereParameter

	''' <summary>
	''' Keeps the owning clause so each property can reach its private _entity field. This works
	''' because TearOffWhereParameter is declared inside WhereClause and so can read that clause's
	''' private members.
	''' </summary>
	Public Sub New(ByVal clause As WhereClause)
		Me._clause = clause
	End Sub


	''' <summary>
	''' Unlike the cached properties on WhereClause, every read of a tear-off property builds a new
	''' parameter and registers it. Example: reading TearOff.Empresa_rpde twice leaves two
	''' Empresa_rpde conditions on the Query, while reading the clause's Empresa_rpde twice leaves
	''' one.
	''' </summary>
	Public ReadOnly Property [Empresa_rpde]() As WhereParameter
		Get
			' The first argument is the column name as a string and must match the column the
			' query layer expects. The parameter starts with the Equal operand and takes its
			' definition from Parameters.Empresa_rpde.
			Dim where As WhereParameter = New WhereParameter("Empresa_rpde", Parameters.Empresa_rpde, WhereParameter.Operand.Equal)
			' Registration happens inside the getter, before anything is returned. Merely reading
			' this property therefore adds a condition to the entity's Query under the entity's
			' QuerySource.
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Same pattern as Empresa_rpde: a new Equal parameter built from Parameters.NumReceb_rpde and
	''' registered on every read.
	''' </summary>
	Public ReadOnly Property [NumReceb_rpde]() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("NumReceb_rpde", Parameters.NumReceb_rpde, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [TipoRpg_rpde]() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("TipoRpg_rpde", Parameters.TipoRpg_rpde, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Same pattern for NumCont_rpde. Each read adds another condition, so callers should go
	''' through the cached clause property instead.
	''' </summary>
	Public ReadOnly Property [NumCont_rpde]() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("NumCont_rpde", Parameters.NumCont_rpde, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [NumParc_rpde]() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("NumParc_rpde", Parameters.NumParc_rpde, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [NumVend_rpde]() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("NumVend_rpde", Parameters.NumVend_rpde, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [Obra_rpde]() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("Obra_rpde", Parameters.Obra_rpde, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Same pattern for ParcType_rpde. The string name, the Parameters member and the property name
	''' must all refer to the same column.
	''' </summary>
	Public ReadOnly Property [ParcType_rpde]() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("ParcType_rpde", Parameters.ParcType_rpde, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	''' <summary>
	''' Set once by the constructor and never replaced. Every tear-off property goes through it to
	''' reach the entity.
	''' </summary>
	Private _clause as WhereClause
End Class
	#End Region	

	''' <summary>
	''' Cached wrapper. The first read calls the tear-off, which creates and registers the
	''' parameter, and that object is stored in _Empresa_rpde_W. Later reads return the same
	''' instance and register nothing. This holds until WhereClauseReset sets the cache back to
	''' Nothing.
	''' </summary>
	Public ReadOnly Property Empresa_rpde() As WhereParameter 
		Get
			' Nothing means the parameter has not yet been created since this clause was built or
			' last reset.
			If _Empresa_rpde_W Is Nothing Then
				_Empresa_rpde_W = TearOff.[Empresa_rpde]
			End If
			Return _Empresa_rpde_W
		End Get
	End Property

	''' <summary>
	''' Same caching as Empresa_rpde, keyed on _NumReceb_rpde_W.
	''' </summary>
	Public ReadOnly Property NumReceb_rpde() As WhereParameter 
		Get
			If _NumReceb_rpde_W Is Nothing Then
				_NumReceb_rpde_W = TearOff.[NumReceb_rpde]
			End If
			Return _NumReceb_rpde_W
		End Get
	End Property

	Public ReadOnly Property TipoRpg_rpde() As WhereParameter 
		Get
			If _TipoRpg_rpde_W Is Nothing Then
				_TipoRpg_rpde_W = TearOff.[TipoRpg_rpde]
			End If
			Return _TipoRpg_rpde_W
		End Get
	End Property

	Public ReadOnly Property NumCont_rpde() As WhereParameter 
		Get
			If _NumCont_rpde_W Is Nothing Then
				_NumCont_rpde_W = TearOff.[NumCont_rpde]
			End If
			Return _NumCont_rpde_W
		End Get
	End Property

	Public ReadOnly Property NumParc_rpde() As WhereParameter 
		Get
			If _NumParc_rpde_W Is Nothing Then
				_NumParc_rpde_W = TearOff.[NumParc_rpde]
			End If
			Return _NumParc_rpde_W
		End Get
	End Property

	Public ReadOnly Property NumVend_rpde() As WhereParameter 
		Get
			If _NumVend_rpde_W Is Nothing Then
				_NumVend_rpde_W = TearOff.[NumVend_rpde]
			End If
			Return _NumVend_rpde_W
		End Get
	End Property

	Public ReadOnly Property Obra_rpde() As WhereParameter 
		Get
			If _Obra_rpde_W Is Nothing Then
				_Obra_rpde_W = TearOff.[Obra_rpde]
			End If
			Return _Obra_rpde_W
		End Get
	End Property

	Public ReadOnly Property ParcType_rpde() As WhereParameter 
		Get
			If _ParcType_rpde_W Is Nothing Then
				_ParcType_rpde_W = TearOff.[ParcType_rpde]
			End If
			Return _ParcType_rpde_W
		End Get
	End Property

	''' <summary>
	''' Same caching pattern. A read goes through TearOff only while _Tipo_rpde_W is Nothing.
	''' </summary>
	Public ReadOnly Property Tipo_rpde() As WhereParameter 
		Get
			If _Tipo_rpde_W Is Nothing Then
				_Tipo_rpde_W = TearOff.[Tipo_rpde]
			End If
			Return _Tipo_rpde_W
		End Get
	End Property

	Public ReadOnly Property NumParcGer_rpde() As WhereParameter 
		Get
			If _NumParcGer_rpde_W Is Nothing Then
				_NumParcGer_rpde_W = TearOff.[NumParcGer_rpde]
			End If
			Return _NumParcGer_rpde_W
		End Get
	End Property

	''' <summary>
	''' Same caching pattern for Cap_rpde. After a reset, the next read registers a fresh parameter
	''' rather than reusing the old one.
	''' </summary>
	Public ReadOnly Property Cap_rpde() As WhereParameter 
		Get
			If _Cap_rpde_W Is Nothing Then
				_Cap_rpde_W = TearOff.[Cap_rpde]
			End If
			Return _Cap_rpde_W
		End Get
	End Property

	Public ReadOnly Property CapCorrecaoAtr_rpde() As WhereParameter 
		Get
			If _CapCorrecaoAtr_rpde_W Is Nothing Then
				_CapCorrecaoAtr_rpde_W = TearOff.[CapCorrecaoAtr_rpde]
			End If
			Return _CapCorrecaoAtr_rpde_W
		End Get
	End Property

	Public ReadOnly Property CapJuros_rpde() As WhereParameter 
		Get
			If _CapJuros_rpde_W Is Nothing Then
				_CapJuros_rpde_W = TearOff.[CapJuros_rpde]
			End If
			Return _CapJuros_rpde_W
		End Get
	End Property

	Public ReadOnly Property CapCorrecao_rpde() As WhereParameter 
		Get
			If _CapCorrecao_rpde_W Is Nothing Then
				_CapCorrecao_rpde_W = TearOff.[CapCorrecao_rpde]
			End If
			Return _CapCorrecao_rpde_W
		End Get
	End Property

	Public ReadOnly Property CapMulta_rpde() As WhereParameter 
		Get
			If _CapMulta_rpde_W Is Nothing Then
				_CapMulta_rpde_W = TearOff.[CapMulta_rpde]
			End If
			Return _CapMulta_rpde_W
		End Get
	End Property

	Public ReadOnly Property CapJurosAtr_rpde() As WhereParameter 
		Get
			If _CapJurosAtr_rpde_W Is Nothing Then
				_CapJurosAtr_rpde_W = TearOff.[CapJurosAtr_rpde]
			End If
			Return _CapJurosAtr_rpde_W
		End Get
	End Property

	Public ReadOnly Property CapAcrescimo_rpde() As WhereParameter 
		Get
			If _CapAcrescimo_rpde_W Is Nothing Then
				_CapAcrescimo_rpde_W = TearOff.[CapAcrescimo_rpde]
			End If
			Return _CapAcrescimo_rpde_W
		End Get
	End Property

	Public ReadOnly Property CapDesconto_rpde() As WhereParameter 
		Get
			If _CapDesconto_rpde_W Is Nothing Then
				_CapDesconto_rpde_W = TearOff.[CapDesconto_rpde]
			End If
			Return _CapDesconto_rpde_W
		End Get
	End Property

	Public ReadOnly Property CapDescontoAntec_rpde() As WhereParameter 
		Get
			If _CapDescontoAntec_rpde_W Is Nothing Then
				_CapDescontoAntec_rpde_W = TearOff.[CapDescontoAntec_rpde]
			End If
			Return _CapDescontoAntec_rpde_W
		End Get
	End Property

	Public ReadOnly Property CapTaxaBol_rpde() As WhereParameter 
		Get
			If _CapTaxaBol_rpde_W Is Nothing Then
				_CapTaxaBol_rpde_W = TearOff.[CapTaxaBol_rpde]
			End If
			Return _CapTaxaBol_rpde_W
		End Get
	End Property

	Public ReadOnly Property CapDescontoCusta_rpde() As WhereParameter 
		Get
			If _CapDescontoCusta_rpde_W Is Nothing Then
				_CapDescontoCusta_rpde_W = TearOff.[CapDescontoCusta_rpde]
			End If
			Return _CapDescontoCusta_rpde_W
		End Get
	End Property

	Public ReadOnly Property CapRepasse_rpde() As WhereParameter 
		Get
			If _CapRepasse_rpde_W Is Nothing Then
				_CapRepasse_rpde_W = TearOff.[CapRepasse_rpde]
			End If
			Return _CapRepasse_rpde_W
		End Get
	End Property

	Public ReadOnly Property HistLancRec_rpde() As WhereParameter 
		Get
			If _HistLancRec_rpde_W Is Nothing Then
				_HistLancRec_rpde_W = TearOff.[HistLancRec_rpde]
			End If
			Return _HistLancRec_rpde_W
		End Get
	End Property

	''' <summary>
	''' Same caching pattern for DataContabil_rpde. The cached object is the same one held by the
	''' Query, because it is the value the tear-off registered and returned.
	''' </summary>
	Public ReadOnly Property DataContabil_rpde() As WhereParameter 
		Get
			If _DataContabil_rpde_W Is Nothing Then
				_DataContabil_rpde_W = TearOff.[DataContabil_rpde]
			End If
			Return _DataContabil_rpde_W
		End Get
	End Property

	Public ReadOnly Property DataVenci_rpde() As WhereParameter 
		Get
			If _DataVenci_rpde_W Is Nothing Then
				_DataVenci_rpde_W = TearOff.[DataVenci_rpde]
			End If
			Return _DataVenci_rpde_W
		End Get
	End Property

	Public ReadOnly Property DataRec_rpde() As WhereParameter 
		Get
			If _DataRec_rpde_W Is Nothing Then
				_DataRec_rpde_W = TearOff.[DataRec_rpde]
			End If
			Return _DataRec_rpde_W
		End Get
	End Property

	Public ReadOnly Property TotParcGrupo_rpde() As WhereParameter 
		Get
			If _TotParcGrupo_rpde_W Is Nothing Then
				_TotParcGrupo_rpde_W = TearOff.[TotParcGrupo_rpde]
			End If
			Return _TotParcGrupo_rpde_W
		End Get
	End Property

	Public ReadOnly Property DataCad_rpde() As WhereParameter 
		Get
			If _DataCad_rpde_W Is Nothing Then
				_DataCad_rpde_W = TearOff.[DataCad_rpde]
			End If
			Return _DataCad_rpde_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_rpde() As WhereParameter 
		Get
			If _UsrCad_rpde_W Is Nothing Then
				_UsrCad_rpde_W = TearOff.[UsrCad_rpde]
			End If
			Return _UsrCad_rpde_W
		End Get
	End Property

	''' <summary>
	''' Last cached column. Like the others, it is set back to Nothing in WhereClauseReset, so any
	''' cached column added later needs a matching line there.
	''' </summary>
	Public ReadOnly Property CapDescontoCondicional_rpde() As WhereParameter 
		Get
			If _CapDescontoCondicional_rpde_W Is Nothing Then
				_CapDescontoCondicional_rpde_W = TearOff.[CapDescontoCondicional_rpde]
			End If
			Return _CapDescontoCondicional_rpde_W
		End Get
	End Property

	''' <summary>
	''' Per-column caches for the properties above. Each starts as Nothing and is set only by its
	''' own getter, so through these properties a column is registered at most once between resets.
	''' Adding a column means adding a field here, its property, and its line in WhereClauseReset.
	''' </summary>
	Private _Empresa_rpde_W As WhereParameter = Nothing
	Private _NumReceb_rpde_W As WhereParameter = Nothing
	Private _TipoRpg_rpde_W As WhereParameter = Nothing
	Private _NumCont_rpde_W As WhereParameter = Nothing
	Private _NumParc_rpde_W As WhereParameter = Nothing
	Private _NumVend_rpde_W As WhereParameter = Nothing
	Private _Obra_rpde_W As WhereParameter = Nothing
	Private _ParcType_rpde_W As WhereParameter = Nothing
	Private _Tipo_rpde_W As WhereParameter = Nothing
	Private _NumParcGer_rpde_W As WhereParameter = Nothing
	Private _Cap_rpde_W As WhereParameter = Nothing
	Private _CapCorrecaoAtr_rpde_W As WhereParameter = Nothing
	Private _CapJuros_rpde_W As WhereParameter = Nothing
	Private _CapCorrecao_rpde_W As WhereParameter = Nothing
	Private _CapMulta_rpde_W As WhereParameter = Nothing
	Private _CapJurosAtr_rpde_W As WhereParameter = Nothing
	Private _CapAcrescimo_rpde_W As WhereParameter = Nothing
	Private _CapDesconto_rpde_W As WhereParameter = Nothing
	Private _CapDescontoAntec_rpde_W As WhereParameter = Nothing
	Private _CapTaxaBol_rpde_W As WhereParameter = Nothing
	Private _CapDescontoCusta_rpde_W As WhereParameter = Nothing
	Private _CapRepasse_rpde_W As WhereParameter = Nothing
	Private _HistLancRec_rpde_W As WhereParameter = Nothing
	Private _DataContabil_rpde_W As WhereParameter = Nothing
	Private _DataVenci_rpde_W As WhereParameter = Nothing
	Private _DataRec_rpde_W As WhereParameter = Nothing
	Private _TotParcGrupo_rpde_W As WhereParameter = Nothing
	Private _DataCad_rpde_W As WhereParameter = Nothing
	Private _UsrCad_rpde_W As WhereParameter = Nothing
	Private _CapDescontoCondicional_rpde_W As WhereParameter = Nothing

		''' <summary>
		''' Returns the clause to its starting state. Every cache is cleared first, and then the
		''' entity's Query drops its where parameters.
		''' </summary>
		Public Sub WhereClauseReset()

		' Clearing the caches must accompany the flush. A cache left set would be returned by its
		' property without being registered again, so a condition the caller relies on would be
		' missing from the flushed Query. Example: after a reset that skipped _Empresa_rpde_W,
		' reading Empresa_rpde would return the old object and add nothing.
		_Empresa_rpde_W = Nothing
		_NumReceb_rpde_W = Nothing
		_TipoRpg_rpde_W = Nothing
		_NumCont_rpde_W = Nothing
		_NumParc_rpde_W = Nothing
		_NumVend_rpde_W = Nothing
		_Obra_rpde_W = Nothing
		_ParcType_rpde_W = Nothing
		_Tipo_rpde_W = Nothing
		_NumParcGer_rpde_W = Nothing
		_Cap_rpde_W = Nothing
		_CapCorrecaoAtr_rpde_W = Nothing
		_CapJuros_rpde_W = Nothing
		_CapCorrecao_rpde_W = Nothing
		_CapMulta_rpde_W = Nothing
		_CapJurosAtr_rpde_W = Nothing
		_CapAcrescimo_rpde_W = Nothing
		_CapDesconto_rpde_W = Nothing
		_CapDescontoAntec_rpde_W = Nothing
		_CapTaxaBol_rpde_W = Nothing
		_CapDescontoCusta_rpde_W = Nothing
		_CapRepasse_rpde_W = Nothing
		_HistLancRec_rpde_W = Nothing
		_DataContabil_rpde_W = Nothing
		_DataVenci_rpde_W = Nothing
		_DataRec_rpde_W = Nothing
		_TotParcGrupo_rpde_W = Nothing
		_DataCad_rpde_W = Nothing
		_UsrCad_rpde_W = Nothing
		_CapDescontoCondicional_rpde_W = Nothing
			' Flushes through the entity's Query after the caches are empty, so the next property
			' read builds and registers a fresh parameter. The TearOff instance is kept because it
			' holds only the clause reference and no per-column state.
			Me._entity.Query.FlushWhereParameters()

		End Sub

	''' <summary>
	''' Entity whose Query collects every parameter this clause creates. It is fixed by the
	''' constructor.
	''' </summary>
	Private _entity As BusinessEntity
	''' <summary>
	''' Created lazily by the TearOff property and kept for the clause's lifetime, including across
	''' WhereClauseReset.
	''' </summary>
	Private _tearOff As TearOffWhereParameter
	End Class
	#End Region	


End Class
