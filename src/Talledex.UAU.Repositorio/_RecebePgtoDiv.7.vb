' Supplies per-column filter and aggregate accessors for this entity's query, as part of a partial
' class derived from SqlClientEntity. Inside WhereClause, each TearOffWhereParameter property read
' builds a new equality WhereParameter from a column name and its Parameters entry. It then
' registers that condition on the owning entity's Query under the entity's current QuerySource, so
' conditions pile up with every read. AggregateClause instead keeps one TearOffAggregateParameter,
' created on first use, and caches each column's AggregateParameter in its own field, so repeated
' reads hand back the same object. The where side needs the entity and its QuerySource in place
' before any getter is read.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _RecebePgtoDiv
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
		Partial Public Class TearOffWhereParameter

	
			''' <summary>
			''' Every read of this getter builds a new equality condition on PercentAcres_Rpd and
			''' adds it to the entity's query. Nothing is cached, so reading the property twice
			''' registers two conditions. All getters in this class work the same way. To adjust a
			''' condition, keep the value this property returns instead of reading the property
			''' again.
			''' </summary>
			Public ReadOnly Property PercentAcres_Rpd() As WhereParameter
				Get
					' The string literal, the Parameters member and the property name must all
					' name the same column. If they drift apart, the filter lands on one column
					' while the property name suggests another. Equal is only the operand the
					' condition starts with.
					Dim where As WhereParameter = New WhereParameter("PercentAcres_Rpd", Parameters.PercentAcres_Rpd, WhereParameter.Operand.Equal)
					' The condition is registered before it is returned, so it is part of the
					' query even if the caller ignores the return value. It is added under the
					' entity's current QuerySource, which therefore has to be set before this
					' getter runs.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The value returned is the same instance just passed to AddWhereParemeter, so
					' a caller who keeps it holds the registered condition itself and not a second
					' object built here.
					Return where
				End Get
			End Property

			''' <summary>
			''' Like every getter in this class, this one takes no arguments and always starts at
			''' Equal; there is no overload that accepts a different operand or a value.
			''' </summary>
			Public ReadOnly Property PercentDesc_Rpd() As WhereParameter
				Get
					' Reading PercentDesc_Rpd twice, for example, runs this line twice and leaves
					' two separate Equal conditions on PercentDesc_Rpd in the query.
					Dim where As WhereParameter = New WhereParameter("PercentDesc_Rpd", Parameters.PercentDesc_Rpd, WhereParameter.Operand.Equal)
					' Query and QuerySource are looked up through _clause._entity on each read, so
					' the condition joins whatever source the entity has at that moment, not the
					' one it had when this tear-off was created.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_Rpd() As WhereParameter
				Get
					' Adding a column means copying a getter and changing three names together:
					' the property, the string literal and the Parameters member. Parameters must
					' already expose a member of that name, or the class will not compile.
					Dim where As WhereParameter = New WhereParameter("Cap_Rpd", Parameters.Cap_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentCorrAtr_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentCorrAtr_Rpd", Parameters.PercentCorrAtr_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapCorrecaoAtr_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapCorrecaoAtr_Rpd", Parameters.CapCorrecaoAtr_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapJuros_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapJuros_Rpd", Parameters.CapJuros_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapCorrecao_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapCorrecao_Rpd", Parameters.CapCorrecao_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapMulta_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapMulta_Rpd", Parameters.CapMulta_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapJurosAtr_Rpd() As WhereParameter
				Get
					' Reading this and then CapAcrescimo_Rpd adds two conditions to the same query
					' under the same QuerySource; how they are combined is left to the query, not
					' decided here.
					Dim where As WhereParameter = New WhereParameter("CapJurosAtr_Rpd", Parameters.CapJurosAtr_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapAcrescimo_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapAcrescimo_Rpd", Parameters.CapAcrescimo_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDesconto_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapDesconto_Rpd", Parameters.CapDesconto_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentDescAntec_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentDescAntec_Rpd", Parameters.PercentDescAntec_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDescontoAntec_Rpd() As WhereParameter
				Get
					' A getter reached through a With block or a stored tear-off reference behaves
					' the same; what counts is each evaluation of the property, because each one
					' adds a condition.
					Dim where As WhereParameter = New WhereParameter("CapDescontoAntec_Rpd", Parameters.CapDescontoAntec_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentJurCompEmb_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentJurCompEmb_Rpd", Parameters.PercentJurCompEmb_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentCorrEmb_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentCorrEmb_Rpd", Parameters.PercentCorrEmb_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentTaxaBol_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentTaxaBol_Rpd", Parameters.PercentTaxaBol_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapTaxaBol_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapTaxaBol_Rpd", Parameters.CapTaxaBol_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraFiscal_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ObraFiscal_Rpd", Parameters.ObraFiscal_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentDescontoCusta_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentDescontoCusta_Rpd", Parameters.PercentDescontoCusta_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDescontoCusta_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapDescontoCusta_Rpd", Parameters.CapDescontoCusta_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentDescontoImposto_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentDescontoImposto_Rpd", Parameters.PercentDescontoImposto_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLancRec_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("HistLancRec_Rpd", Parameters.HistLancRec_Rpd, WhereParameter.Operand.Equal)
					' Nothing here checks that _clause, its entity or its Query exists; if one of
					' them is Nothing, this line throws a NullReferenceException and the condition
					' built above is never registered.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapRepasse_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapRepasse_Rpd", Parameters.CapRepasse_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataContabil_Rpd() As WhereParameter
				Get
					' The operand stays Equal for this column too; none of the getters picks an
					' operand by column type.
					Dim where As WhereParameter = New WhereParameter("DataContabil_Rpd", Parameters.DataContabil_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The lowercase _rpd suffix appears in the property name, the string literal and the
			''' Parameters member. When renaming, keep all three spelled the same.
			''' </summary>
			Public ReadOnly Property ValorPrincipalPrice_rpd() As WhereParameter
				Get
					' The first argument is passed exactly as written, so the column name carried
					' by this condition keeps the lowercase suffix as typed.
					Dim where As WhereParameter = New WhereParameter("ValorPrincipalPrice_rpd", Parameters.ValorPrincipalPrice_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorJurosPrice_rpd() As WhereParameter
				Get
					' The steps are the same as in the _Rpd getters: build with Equal, register
					' under the entity's current QuerySource, return the registered instance.
					Dim where As WhereParameter = New WhereParameter("ValorJurosPrice_rpd", Parameters.ValorJurosPrice_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDescontoCondicional_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapDescontoCondicional_rpd", Parameters.CapDescontoCondicional_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentDescontoCondicional_rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PercentDescontoCondicional_rpd", Parameters.PercentDescontoCondicional_rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading any getter inside a loop adds one condition per pass; read it once, outside
			''' the loop, when only a single filter on NumMdr_Rpd is wanted.
			''' </summary>
			Public ReadOnly Property NumMdr_Rpd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumMdr_Rpd", Parameters.NumMdr_Rpd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


		End Class
	#End Region	

    End Class
#End Region	

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class AggregateClause

        ''' <summary>
        ''' The entity is stored as given. Nothing here checks it for Nothing, so a missing entity
        ''' is not caught at construction.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' The constructor does no other setup: _tearOff and every column cache start as
            ' Nothing, so the first read of each property does the work.
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' The tear-off is built on first read and then reused. Every column property below
		''' therefore draws from one TearOffAggregateParameter bound to this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' The null test makes creation lazy; a clause whose column properties are never
				' read never builds a tear-off.
				If _tearOff Is Nothing Then
					' The tear-off is handed this clause rather than the entity, and _tearOff is
					' an instance field, so two AggregateClause instances get two separate
					' tear-offs.
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				' After the first read this returns the stored instance, so every later caller,
				' the column properties included, shares one tear-off per clause.
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Aggregate properties cache, unlike the where getters. The first read asks the tear-off
		''' for the parameter, and later reads return the stored value without calling the tear-off
		''' again.
		''' </summary>
		Public ReadOnly Property Empresa_Rpd() As AggregateParameter 
			Get
				' If the tear-off hands back Nothing, the cache stays empty, and the next read
				' asks the tear-off again.
				If _Empresa_Rpd_W Is Nothing Then
					' This goes through the TearOff property rather than _tearOff, so asking for
					' Empresa_Rpd first also creates the tear-off; reading the field directly at
					' this point would find Nothing.
					_Empresa_Rpd_W = TearOff.Empresa_Rpd
				End If
				Return _Empresa_Rpd_W
			End Get
		End Property

		Public ReadOnly Property NumReceb_Rpd() As AggregateParameter 
			Get
				If _NumReceb_Rpd_W Is Nothing Then
					' Example: reading NumReceb_Rpd three times calls TearOff.NumReceb_Rpd once
					' and returns that one object all three times, as long as the first call did
					' not return Nothing.
					_NumReceb_Rpd_W = TearOff.NumReceb_Rpd
				End If
				Return _NumReceb_Rpd_W
			End Get
		End Property

		Public ReadOnly Property TipoRpg_Rpd() As AggregateParameter 
			Get
				If _TipoRpg_Rpd_W Is Nothing Then
					_TipoRpg_Rpd_W = TearOff.TipoRpg_Rpd
				End If
				Return _TipoRpg_Rpd_W
			End Get
		End Property

		Public ReadOnly Property NumCont_Rpd() As AggregateParameter 
			Get
				If _NumCont_Rpd_W Is Nothing Then
					_NumCont_Rpd_W = TearOff.NumCont_Rpd
				End If
				Return _NumCont_Rpd_W
			End Get
		End Property

		Public ReadOnly Property NumParc_Rpd() As AggregateParameter 
			Get
				If _NumParc_Rpd_W Is Nothing Then
					' Each cache is independent: filling _NumParc_Rpd_W leaves the other column
					' fields untouched, so the tear-off is asked once for each column that is
					' actually read.
					_NumParc_Rpd_W = TearOff.NumParc_Rpd
				End If
				Return _NumParc_Rpd_W
			End Get
		End Property

		Public ReadOnly Property NumVend_Rpd() As AggregateParameter 
			Get
				If _NumVend_Rpd_W Is Nothing Then
					_NumVend_Rpd_W = TearOff.NumVend_Rpd
				End If
				Return _NumVend_Rpd_W
			End Get
		End Property

		Public ReadOnly Property Obra_Rpd() As AggregateParameter 
			Get
				If _Obra_Rpd_W Is Nothing Then
					' AggregateParameter is tested with Is Nothing, so it is a reference type; the
					' cached object is handed out as is, and changes a caller makes to it are seen
					' by every later reader of Obra_Rpd on this clause.
					_Obra_Rpd_W = TearOff.Obra_Rpd
				End If
				Return _Obra_Rpd_W
			End Get
		End Property

		Public ReadOnly Property ParcType_Rpd() As AggregateParameter 
			Get
				If _ParcType_Rpd_W Is Nothing Then
					_ParcType_Rpd_W = TearOff.ParcType_Rpd
				End If
				Return _ParcType_Rpd_W
			End Get
		End Property

		Public ReadOnly Property Tipo_Rpd() As AggregateParameter 
			Get
				If _Tipo_Rpd_W Is Nothing Then
					_Tipo_Rpd_W = TearOff.Tipo_Rpd
				End If
				Return _Tipo_Rpd_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_Rpd() As AggregateParameter 
			Get
				If _NumParcGer_Rpd_W Is Nothing Then
					_NumParcGer_Rpd_W = TearOff.NumParcGer_Rpd
				End If
				Return _NumParcGer_Rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentValor_Rpd() As AggregateParameter 
			Get
				If _PercentValor_Rpd_W Is Nothing Then
					' Nothing in these properties clears a cache, so once filled, this field keeps
					' its object for the clause's lifetime; getting a fresh AggregateParameter for
					' the column takes a new clause.
					_PercentValor_Rpd_W = TearOff.PercentValor_Rpd
				End If
				Return _PercentValor_Rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentPrinc_Rpd() As AggregateParameter 
			Get
				If _PercentPrinc_Rpd_W Is Nothing Then
					_PercentPrinc_Rpd_W = TearOff.PercentPrinc_Rpd
				End If
				Return _PercentPrinc_Rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentCorr_Rpd() As AggregateParameter 
			Get
				If _PercentCorr_Rpd_W Is Nothing Then
					_PercentCorr_Rpd_W = TearOff.PercentCorr_Rpd
				End If
				Return _PercentCorr_Rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentJurComp_Rpd() As AggregateParameter 
			Get
				If _PercentJurComp_Rpd_W Is Nothing Then
					_PercentJurComp_Rpd_W = TearOff.PercentJurComp_Rpd
				End If
				Return _PercentJurComp_Rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentJurAtr_Rpd() As AggregateParameter 
			Get
				If _PercentJurAtr_Rpd_W Is Nothing Then
					' Two clauses built on the same entity each call TearOff for this column
					' separately, because the caches belong to the clause instance and not to the
					' entity.
					_PercentJurAtr_Rpd_W = TearOff.PercentJurAtr_Rpd
				End If
				Return _PercentJurAtr_Rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentMultaAtr_Rpd() As AggregateParameter 
			Get
				If _PercentMultaAtr_Rpd_W Is Nothing Then
					_PercentMultaAtr_Rpd_W = TearOff.PercentMultaAtr_Rpd
				End If
				Return _PercentMultaAtr_Rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentAcres_Rpd() As AggregateParameter 
			Get
				If _PercentAcres_Rpd_W Is Nothing Then
					' This line is all the work the aggregate property does; whatever the
					' tear-off's PercentAcres_Rpd does happens on the first read only, not on
					' every read as with the where getter of the same name.
					_PercentAcres_Rpd_W = TearOff.PercentAcres_Rpd
				End If
				Return _PercentAcres_Rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentDesc_Rpd() As AggregateParameter 
			Get
				If _PercentDesc_Rpd_W Is Nothing Then
					_PercentDesc_Rpd_W = TearOff.PercentDesc_Rpd
				End If
				Return _PercentDesc_Rpd_W
			End Get
		End Property

		Public ReadOnly Property Cap_Rpd() As AggregateParameter 
			Get
				If _Cap_Rpd_W Is Nothing Then
					_Cap_Rpd_W = TearOff.Cap_Rpd
				End If
				Return _Cap_Rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentCorrAtr_Rpd() As AggregateParameter 
			Get
				If _PercentCorrAtr_Rpd_W Is Nothing Then
					_PercentCorrAtr_Rpd_W = TearOff.PercentCorrAtr_Rpd
				End If
				Return _PercentCorrAtr_Rpd_W
			End Get
		End Property

		Public ReadOnly Property CapCorrecaoAtr_Rpd() As AggregateParameter 
			Get
				If _CapCorrecaoAtr_Rpd_W Is Nothing Then
					_CapCorrecaoAtr_Rpd_W = TearOff.CapCorrecaoAtr_Rpd
				End If
				Return _CapCorrecaoAtr_Rpd_W
			End Get
		End Property

		Public ReadOnly Property CapJuros_Rpd() As AggregateParameter 
			Get
				If _CapJuros_Rpd_W Is Nothing Then
					_CapJuros_Rpd_W = TearOff.CapJuros_Rpd
				End If
				Return _CapJuros_Rpd_W
			End Get
		End Property

		Public ReadOnly Property CapCorrecao_Rpd() As AggregateParameter 
			Get
				If _CapCorrecao_Rpd_W Is Nothing Then
					_CapCorrecao_Rpd_W = TearOff.CapCorrecao_Rpd
				End If
				Return _CapCorrecao_Rpd_W
			End Get
		End Property

		Public ReadOnly Property CapMulta_Rpd() As AggregateParameter 
			Get
				If _CapMulta_Rpd_W Is Nothing Then
					_CapMulta_Rpd_W = TearOff.CapMulta_Rpd
				End If
				Return _CapMulta_Rpd_W
			End Get
		End Property

		Public ReadOnly Property CapJurosAtr_Rpd() As AggregateParameter 
			Get
				If _CapJurosAtr_Rpd_W Is Nothing Then
					_CapJurosAtr_Rpd_W = TearOff.CapJurosAtr_Rpd
				End If
				Return _CapJurosAtr_Rpd_W
			End Get
		End Property

		Public ReadOnly Property CapAcrescimo_Rpd() As AggregateParameter 
			Get
				If _CapAcrescimo_Rpd_W Is Nothing Then
					_CapAcrescimo_Rpd_W = TearOff.CapAcrescimo_Rpd
				End If
				Return _CapAcrescimo_Rpd_W
			End Get
		End Property

		Public ReadOnly Property CapDesconto_Rpd() As AggregateParameter 
			Get
				If _CapDesconto_Rpd_W Is Nothing Then
					_CapDesconto_Rpd_W = TearOff.CapDesconto_Rpd
				End If
				Return _CapDesconto_Rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentDescAntec_Rpd() As AggregateParameter 
			Get
				If _PercentDescAntec_Rpd_W Is Nothing Then
					' Each property names its own field and tear-off member; when copying a block,
					' change both, or two properties would share one cache and return the same
					' object.
					_PercentDescAntec_Rpd_W = TearOff.PercentDescAntec_Rpd
				End If
				Return _PercentDescAntec_Rpd_W
			End Get
		End Property

		Public ReadOnly Property CapDescontoAntec_Rpd() As AggregateParameter 
			Get
				If _CapDescontoAntec_Rpd_W Is Nothing Then
					_CapDescontoAntec_Rpd_W = TearOff.CapDescontoAntec_Rpd
				End If
				Return _CapDescontoAntec_Rpd_W
			End Get
		End Property

		Public ReadOnly Property PercentJurCompEmb_Rpd() As AggregateParameter 
			Get
				If _PercentJurCompEmb_Rpd_W Is Nothing Then
					_PercentJurCompEmb_Rpd_W = TearOff.PercentJurCompEmb_Rpd
				End If
				Return _PercentJurCompEmb_Rpd_W
			End Get
		End Property


		''' <summary>
		''' These are the per-column caches behind the properties above. Nothing means the column
		''' has not been requested yet on this clause instance.
		''' </summary>
		Private _Empresa_Rpd_W As AggregateParameter = Nothing
		''' <summary>
		''' Each field name is the column name with _W appended, and a property compiles only if the
		''' field it names is declared here.
		''' </summary>
		Private _NumReceb_Rpd_W As AggregateParameter = Nothing
		Private _TipoRpg_Rpd_W As AggregateParameter = Nothing
		Private _NumCont_Rpd_W As AggregateParameter = Nothing
		Private _NumParc_Rpd_W As AggregateParameter = Nothing
		Private _NumVend_Rpd_W As AggregateParameter = Nothing
		Private _Obra_Rpd_W As AggregateParameter = Nothing
		Private _ParcType_Rpd_W As AggregateParameter = Nothing
		Private _Tipo_Rpd_W As AggregateParameter = Nothing
		Private _NumParcGer_Rpd_W As AggregateParameter = Nothing
		Private _PercentValor_Rpd_W As AggregateParameter = Nothing
		Private _PercentPrinc_Rpd_W As AggregateParameter = Nothing
		Private _PercentCorr_Rpd_W As AggregateParameter = Nothing
		Private _PercentJurComp_Rpd_W As AggregateParameter = Nothing
		Private _PercentJurAtr_Rpd_W As AggregateParameter = Nothing
		Private _PercentMultaAtr_Rpd_W As AggregateParameter = Nothing
		Private _PercentAcres_Rpd_W As AggregateParameter = Nothing
		Private _PercentDesc_Rpd_W As AggregateParameter = Nothing
		Private _Cap_Rpd_W As AggregateParameter = Nothing
		Private _PercentCorrAtr_Rpd_W As AggregateParameter = Nothing
		Private _CapCorrecaoAtr_Rpd_W As AggregateParameter = Nothing
		Private _CapJuros_Rpd_W As AggregateParameter = Nothing
		Private _CapCorrecao_Rpd_W As AggregateParameter = Nothing
		Private _CapMulta_Rpd_W As AggregateParameter = Nothing
		Private _CapJurosAtr_Rpd_W As AggregateParameter = Nothing
		Private _CapAcrescimo_Rpd_W As AggregateParameter = Nothing
		Private _CapDesconto_Rpd_W As AggregateParameter = Nothing
		Private _PercentDescAntec_Rpd_W As AggregateParameter = Nothing
		Private _CapDescontoAntec_Rpd_W As AggregateParameter = Nothing
		Private _PercentJurCompEmb_Rpd_W As AggregateParameter = Nothing
		''' <summary>
		''' These fields follow the same naming rule and start as Nothing like the rest, so a
		''' property added for any of these columns needs no further initialization.
		''' </summary>
		Private _PercentCorrEmb_Rpd_W As AggregateParameter = Nothing
		Private _PercentTaxaBol_Rpd_W As AggregateParameter = Nothing
		Private _CapTaxaBol_Rpd_W As AggregateParameter = Nothing
		Private _ObraFiscal_Rpd_W As AggregateParameter = Nothing
		Private _PercentDescontoCusta_Rpd_W As AggregateParameter = Nothing
		Private _CapDescontoCusta_Rpd_W As AggregateParameter = Nothing
		Private _PercentDescontoImposto_Rpd_W As AggregateParameter = Nothing
		Private _HistLancRec_Rpd_W As AggregateParameter = Nothing
		Private _CapRepasse_Rpd_W As AggregateParameter = Nothing
		Private _DataContabil_Rpd_W As AggregateParameter = Nothing
		''' <summary>
		''' The lowercase _rpd is kept in these field names, matching the spelling the where getters
		''' use for the same columns.
		''' </summary>
		Private _ValorPrincipalPrice_rpd_W As AggregateParameter = Nothing
		Private _ValorJurosPrice_rpd_W As AggregateParameter = Nothing
		Private _CapDescontoCondicional_rpd_W As AggregateParameter = Nothing
		Private _PercentDescontoCondicional_rpd_W As AggregateParameter = Nothing
		''' <summary>
		''' Nothing is the only initial value any of these fields gets, and the Is Nothing tests in
		''' the properties rely on it to know that a column has not been fetched yet.
		''' </summary>
		Private _NumMdr_Rpd_W As AggregateParameter = Nothing

		''' <summary>
		''' This is set only in the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' This is the backing field for TearOff. It stays Nothing until TearOff is first read.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter

    End Class

#End Region	

End Class
