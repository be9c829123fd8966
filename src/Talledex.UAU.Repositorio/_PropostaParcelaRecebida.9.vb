' Builds equality filters for the entity's query, one column at a time, and controls how often
' each one is registered. The nested tear-off class is hidden from COM. On every getter read it
' makes a fresh WhereParameter with the Equal operand and adds it to the owning entity's Query
' through the clause it was given. WhereClause's read-only properties sit in front of it and keep
' each column's first parameter in a _W field, so repeated reads share one registration.
' WhereClauseReset ends a filter set by setting those fields to Nothing and flushing the query's
' where list, and the reads after it start a new set.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _PropostaParcelaRecebida
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
		<ComVisible(False)> _
		Partial Public Class TearOffWhereParameter

			''' <summary>
			''' Every property of this tear-off builds a new WhereParameter and registers it on the
			''' owning entity's query each time it is read. Reading the same property twice
			''' therefore adds two filters on one column. WhereClause's properties read each one
			''' once and cache the result until WhereClauseReset.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				' The clause is kept so the getters can reach its entity's Query and QuerySource.
				' A Nothing clause makes every getter throw NullReferenceException on its first
				' read.
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_ppr() As WhereParameter
				Get
					' This is the pattern for every getter below. The string is the column name
					' and Parameters.Num_ppr is its parameter definition. The two are paired by
					' hand in each getter, so renaming a column means changing both. The operand
					' always starts as Equal.
					Dim where As WhereParameter = New WhereParameter("Num_ppr", Parameters.Num_ppr, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so the read itself is the side
					' effect. A read from a debugger watch or a logging call also adds a filter to
					' the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The caller gets the object that was just passed to AddWhereParemeter. A
					' caller who wants a comparison other than Equal has to change the operand on
					' that object after this read, because the constructor above fixes Equal.
					Return where
				End Get
			End Property

			''' <summary>
			''' Worked example of reading the tear-off directly. Reading User_ppr twice calls
			''' AddWhereParemeter twice, so two Equal conditions on User_ppr are registered, where
			''' the cached WhereClause property would register one.
			''' </summary>
			Public ReadOnly Property User_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("User_ppr", Parameters.User_ppr, WhereParameter.Operand.Equal)
					' The entity and its Query are looked up through the clause on every read, not
					' captured when the tear-off is built. A filter therefore goes to whatever
					' query the entity holds at the moment of the read.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' A parameter taken straight from the tear-off has no cache field. WhereClauseReset
			''' cannot set such a reference to Nothing, and only its flush removes the parameter
			''' from the query.
			''' </summary>
			Public ReadOnly Property NumParcGer_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumParcGer_ppr", Parameters.NumParcGer_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Tipo_ppr", Parameters.Tipo_ppr, WhereParameter.Operand.Equal)
					' Registration comes before Return. If AddWhereParemeter throws, no parameter
					' reaches the caller, and a WhereClause property that called this getter
					' leaves its cache field at Nothing, so a later read tries again.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumParc_ppr", Parameters.NumParc_ppr, WhereParameter.Operand.Equal)
					' The column name is an ordinary String argument, so a misspelling still
					' compiles. Only the Parameters member next to it is checked by the compiler.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProp_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumProp_ppr", Parameters.NumProp_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumReceb_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumReceb_ppr", Parameters.NumReceb_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Data_ppr", Parameters.Data_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read constructs a new WhereParameter. Two reads of PorcentVl_ppr give two
			''' distinct objects that compare unequal by reference, even though they name the same
			''' column.
			''' </summary>
			Public ReadOnly Property PorcentVl_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcentVl_ppr", Parameters.PorcentVl_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Valor_ppr", Parameters.Valor_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Valor_ppr and ValorConf_ppr are separate columns with separate Parameters members. A
			''' filter on one adds no condition on the other.
			''' </summary>
			Public ReadOnly Property ValorConf_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorConf_ppr", Parameters.ValorConf_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlCorrecao_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlCorrecao_ppr", Parameters.VlCorrecao_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlCorrecaoConf_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlCorrecaoConf_ppr", Parameters.VlCorrecaoConf_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlMulta_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlMulta_ppr", Parameters.VlMulta_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlMultaConf_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlMultaConf_ppr", Parameters.VlMultaConf_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlJurosParc_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlJurosParc_ppr", Parameters.VlJurosParc_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlJurosParcConf_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlJurosParcConf_ppr", Parameters.VlJurosParcConf_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlJuros_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlJuros_ppr", Parameters.VlJuros_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlJurosConf_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlJurosConf_ppr", Parameters.VlJurosConf_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The tear-off keeps no state for any column, and its only field is the clause. A
			''' second tear-off built over the same clause would register on the same entity query.
			''' </summary>
			Public ReadOnly Property VlDesconto_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlDesconto_ppr", Parameters.VlDesconto_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlDescontoConf_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlDescontoConf_ppr", Parameters.VlDescontoConf_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlAcresConf_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlAcresConf_ppr", Parameters.VlAcresConf_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlAcres_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlAcres_ppr", Parameters.VlAcres_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The constructor receives a name, a parameter definition and an operand, but no
			''' comparison value. Nothing in this getter supplies what Status_ppr is compared
			''' against.
			''' </summary>
			Public ReadOnly Property Status_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Status_ppr", Parameters.Status_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UserDesc_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UserDesc_ppr", Parameters.UserDesc_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EParte_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EParte_ppr", Parameters.EParte_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Cap_ppr", Parameters.Cap_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorResiduo_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorResiduo_ppr", Parameters.ValorResiduo_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCalReaj_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DtCalReaj_ppr", Parameters.DtCalReaj_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlrDescAdiant_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlrDescAdiant_ppr", Parameters.VlrDescAdiant_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlCorrecaoAtrConf_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("VlCorrecaoAtrConf_ppr", Parameters.VlCorrecaoAtrConf_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VlCorrecaoAtr_ppr() As WhereParameter
				Get
					' Similarly named columns are independent. Reading VlCorrecaoAtr_ppr registers
					' nothing for VlCorrecaoAtrConf_ppr or CapCorrecaoAtr_ppr, each of which is
					' filtered only when its own getter runs.
					Dim where As WhereParameter = New WhereParameter("VlCorrecaoAtr_ppr", Parameters.VlCorrecaoAtr_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapCorrecaoAtr_ppr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapCorrecaoAtr_ppr", Parameters.CapCorrecaoAtr_ppr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The cached WhereClause property of the same name reaches this getter through
					' TearOff and calls it only when its field is Nothing.
					Return where
				End Get
			End Property


			''' <summary>
			''' This is set only in the constructor, and every getter dereferences it.
			''' </summary>
			Private _clause As WhereClause
		End Class
#End Region	

		''' <summary>
		''' This is a lazy cache. The first read asks the tear-off, which registers a new parameter
		''' on the query. Later reads return the same instance without registering again, so one
		''' column yields at most one filter between resets.
		''' </summary>
		Public ReadOnly Property VlCorrecaoAtrConf_ppr() As WhereParameter 
			Get
				' Nothing here means the property was never read or was cleared by
				' WhereClauseReset. Either way, the next read registers a fresh parameter.
				If _VlCorrecaoAtrConf_ppr_W Is Nothing Then
					_VlCorrecaoAtrConf_ppr_W = TearOff.VlCorrecaoAtrConf_ppr
				End If
				' The same object is returned on every read. Whatever one caller sets on it is
				' seen by every later caller until WhereClauseReset runs.
				Return _VlCorrecaoAtrConf_ppr_W
			End Get
		End Property

		''' <summary>
		''' This uses the same cache pattern as VlCorrecaoAtrConf_ppr. The backing field is the
		''' property name with a leading underscore and a _W suffix, which is the naming
		''' WhereClauseReset's list follows.
		''' </summary>
		Public ReadOnly Property VlCorrecaoAtr_ppr() As WhereParameter 
			Get
				If _VlCorrecaoAtr_ppr_W Is Nothing Then
					_VlCorrecaoAtr_ppr_W = TearOff.VlCorrecaoAtr_ppr
				End If
				Return _VlCorrecaoAtr_ppr_W
			End Get
		End Property

		Public ReadOnly Property CapCorrecaoAtr_ppr() As WhereParameter 
			Get
				If _CapCorrecaoAtr_ppr_W Is Nothing Then
					_CapCorrecaoAtr_ppr_W = TearOff.CapCorrecaoAtr_ppr
				End If
				Return _CapCorrecaoAtr_ppr_W
			End Get
		End Property

		''' <summary>
		''' Worked example. The first read registers one parameter, so the query holds 1. A second
		''' read finds the field set and the query still holds 1. WhereClauseReset leaves 0, and the
		''' next read registers a new object, giving 1 again.
		''' </summary>
		Public ReadOnly Property CapJuros_ppr() As WhereParameter 
			Get
				If _CapJuros_ppr_W Is Nothing Then
					' Each cache miss reads the tear-off getter exactly once, so each miss adds
					' exactly one parameter to the query.
					_CapJuros_ppr_W = TearOff.CapJuros_ppr
				End If
				Return _CapJuros_ppr_W
			End Get
		End Property

		Public ReadOnly Property CapCorrecao_ppr() As WhereParameter 
			Get
				' If the tear-off getter throws, this assignment never happens and the field stays
				' Nothing. The exception reaches the caller, and the next read repeats the
				' registration attempt.
				If _CapCorrecao_ppr_W Is Nothing Then
					_CapCorrecao_ppr_W = TearOff.CapCorrecao_ppr
				End If
				Return _CapCorrecao_ppr_W
			End Get
		End Property

		''' <summary>
		''' The property is read-only, so a caller cannot put a parameter of its own in the cache.
		''' The cached one can only be modified in place or dropped by WhereClauseReset.
		''' </summary>
		Public ReadOnly Property CapMulta_ppr() As WhereParameter 
			Get
				If _CapMulta_ppr_W Is Nothing Then
					_CapMulta_ppr_W = TearOff.CapMulta_ppr
				End If
				Return _CapMulta_ppr_W
			End Get
		End Property

		Public ReadOnly Property CapJurosAtr_ppr() As WhereParameter 
			Get
				If _CapJurosAtr_ppr_W Is Nothing Then
					_CapJurosAtr_ppr_W = TearOff.CapJurosAtr_ppr
				End If
				Return _CapJurosAtr_ppr_W
			End Get
		End Property

		Public ReadOnly Property CapAcrescimo_ppr() As WhereParameter 
			Get
				' Caching is kept per property. Reading CapAcrescimo_ppr and then CapDesconto_ppr
				' registers two parameters, one for each column, and both stay in the query until
				' the reset.
				If _CapAcrescimo_ppr_W Is Nothing Then
					_CapAcrescimo_ppr_W = TearOff.CapAcrescimo_ppr
				End If
				Return _CapAcrescimo_ppr_W
			End Get
		End Property

		Public ReadOnly Property CapDesconto_ppr() As WhereParameter 
			Get
				If _CapDesconto_ppr_W Is Nothing Then
					_CapDesconto_ppr_W = TearOff.CapDesconto_ppr
				End If
				Return _CapDesconto_ppr_W
			End Get
		End Property

		Public ReadOnly Property Anexos_ppr() As WhereParameter 
			Get
				' This cache is not consulted by the tear-off. Reading Anexos_ppr here and then
				' TearOff.Anexos_ppr directly leaves two Anexos_ppr filters in the query.
				If _Anexos_ppr_W Is Nothing Then
					_Anexos_ppr_W = TearOff.Anexos_ppr
				End If
				Return _Anexos_ppr_W
			End Get
		End Property

		Public ReadOnly Property CapDescontoAntec_ppr() As WhereParameter 
			Get
				If _CapDescontoAntec_ppr_W Is Nothing Then
					_CapDescontoAntec_ppr_W = TearOff.CapDescontoAntec_ppr
				End If
				Return _CapDescontoAntec_ppr_W
			End Get
		End Property

		Public ReadOnly Property VlJurosParcEmb_ppr() As WhereParameter 
			Get
				If _VlJurosParcEmb_ppr_W Is Nothing Then
					_VlJurosParcEmb_ppr_W = TearOff.VlJurosParcEmb_ppr
				End If
				Return _VlJurosParcEmb_ppr_W
			End Get
		End Property

		Public ReadOnly Property VlJurosParcEmbConf_ppr() As WhereParameter 
			Get
				' VlJurosParcEmbConf_ppr has its own field and its own registration, apart from
				' VlJurosParcEmb_ppr, so a reset has to clear both.
				If _VlJurosParcEmbConf_ppr_W Is Nothing Then
					_VlJurosParcEmbConf_ppr_W = TearOff.VlJurosParcEmbConf_ppr
				End If
				Return _VlJurosParcEmbConf_ppr_W
			End Get
		End Property

		Public ReadOnly Property VlCorrecaoEmb_ppr() As WhereParameter 
			Get
				If _VlCorrecaoEmb_ppr_W Is Nothing Then
					_VlCorrecaoEmb_ppr_W = TearOff.VlCorrecaoEmb_ppr
				End If
				Return _VlCorrecaoEmb_ppr_W
			End Get
		End Property

		Public ReadOnly Property VlCorrecaoEmbConf_ppr() As WhereParameter 
			Get
				If _VlCorrecaoEmbConf_ppr_W Is Nothing Then
					_VlCorrecaoEmbConf_ppr_W = TearOff.VlCorrecaoEmbConf_ppr
				End If
				Return _VlCorrecaoEmbConf_ppr_W
			End Get
		End Property

		Public ReadOnly Property CapTaxaBol_ppr() As WhereParameter 
			Get
				If _CapTaxaBol_ppr_W Is Nothing Then
					_CapTaxaBol_ppr_W = TearOff.CapTaxaBol_ppr
				End If
				Return _CapTaxaBol_ppr_W
			End Get
		End Property

		Public ReadOnly Property VlTaxaBol_ppr() As WhereParameter 
			Get
				' A caller that keeps this reference past WhereClauseReset holds a parameter the
				' query has flushed. The next read of the property returns a different, newly
				' registered object.
				If _VlTaxaBol_ppr_W Is Nothing Then
					_VlTaxaBol_ppr_W = TearOff.VlTaxaBol_ppr
				End If
				Return _VlTaxaBol_ppr_W
			End Get
		End Property

		Public ReadOnly Property VlTaxaBolConf_ppr() As WhereParameter 
			Get
				If _VlTaxaBolConf_ppr_W Is Nothing Then
					_VlTaxaBolConf_ppr_W = TearOff.VlTaxaBolConf_ppr
				End If
				Return _VlTaxaBolConf_ppr_W
			End Get
		End Property

		Public ReadOnly Property ValDescontoCusta_ppr() As WhereParameter 
			Get
				If _ValDescontoCusta_ppr_W Is Nothing Then
					_ValDescontoCusta_ppr_W = TearOff.ValDescontoCusta_ppr
				End If
				Return _ValDescontoCusta_ppr_W
			End Get
		End Property

		Public ReadOnly Property ValDescontoCustaConf_ppr() As WhereParameter 
			Get
				If _ValDescontoCustaConf_ppr_W Is Nothing Then
					_ValDescontoCustaConf_ppr_W = TearOff.ValDescontoCustaConf_ppr
				End If
				Return _ValDescontoCustaConf_ppr_W
			End Get
		End Property

		Public ReadOnly Property CapDescontoCusta_ppr() As WhereParameter 
			Get
				If _CapDescontoCusta_ppr_W Is Nothing Then
					_CapDescontoCusta_ppr_W = TearOff.CapDescontoCusta_ppr
				End If
				Return _CapDescontoCusta_ppr_W
			End Get
		End Property

		Public ReadOnly Property ValDescontoImposto_ppr() As WhereParameter 
			Get
				If _ValDescontoImposto_ppr_W Is Nothing Then
					_ValDescontoImposto_ppr_W = TearOff.ValDescontoImposto_ppr
				End If
				Return _ValDescontoImposto_ppr_W
			End Get
		End Property

		Public ReadOnly Property ValDescontoImpostoConf_ppr() As WhereParameter 
			Get
				If _ValDescontoImpostoConf_ppr_W Is Nothing Then
					_ValDescontoImpostoConf_ppr_W = TearOff.ValDescontoImpostoConf_ppr
				End If
				Return _ValDescontoImpostoConf_ppr_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ppr() As WhereParameter 
			Get
				If _DataCad_ppr_W Is Nothing Then
					' In this file the field is assigned only here and cleared only by
					' WhereClauseReset.
					_DataCad_ppr_W = TearOff.DataCad_ppr
				End If
				Return _DataCad_ppr_W
			End Get
		End Property

		Public ReadOnly Property CapRepasse_ppr() As WhereParameter 
			Get
				If _CapRepasse_ppr_W Is Nothing Then
					_CapRepasse_ppr_W = TearOff.CapRepasse_ppr
				End If
				Return _CapRepasse_ppr_W
			End Get
		End Property

		Public ReadOnly Property NumeroBanco_ppr() As WhereParameter 
			Get
				If _NumeroBanco_ppr_W Is Nothing Then
					_NumeroBanco_ppr_W = TearOff.NumeroBanco_ppr
				End If
				Return _NumeroBanco_ppr_W
			End Get
		End Property

		Public ReadOnly Property ContaBanco_ppr() As WhereParameter 
			Get
				If _ContaBanco_ppr_W Is Nothing Then
					' NumeroBanco_ppr and ContaBanco_ppr are filtered separately. When both are
					' read before a query runs, two conditions are registered, one for each
					' column.
					_ContaBanco_ppr_W = TearOff.ContaBanco_ppr
				End If
				Return _ContaBanco_ppr_W
			End Get
		End Property

		Public ReadOnly Property TipoSeguro_ppr() As WhereParameter 
			Get
				If _TipoSeguro_ppr_W Is Nothing Then
					_TipoSeguro_ppr_W = TearOff.TipoSeguro_ppr
				End If
				Return _TipoSeguro_ppr_W
			End Get
		End Property

		Public ReadOnly Property ValorPrincipalPrice_ppr() As WhereParameter 
			Get
				If _ValorPrincipalPrice_ppr_W Is Nothing Then
					_ValorPrincipalPrice_ppr_W = TearOff.ValorPrincipalPrice_ppr
				End If
				Return _ValorPrincipalPrice_ppr_W
			End Get
		End Property

		Public ReadOnly Property ValorJurosPrice_ppr() As WhereParameter 
			Get
				If _ValorJurosPrice_ppr_W Is Nothing Then
					_ValorJurosPrice_ppr_W = TearOff.ValorJurosPrice_ppr
				End If
				Return _ValorJurosPrice_ppr_W
			End Get
		End Property

		Public ReadOnly Property CobrarJurosProRataPrimeiroMes_ppr() As WhereParameter 
			Get
				If _CobrarJurosProRataPrimeiroMes_ppr_W Is Nothing Then
					_CobrarJurosProRataPrimeiroMes_ppr_W = TearOff.CobrarJurosProRataPrimeiroMes_ppr
				End If
				Return _CobrarJurosProRataPrimeiroMes_ppr_W
			End Get
		End Property

		Public ReadOnly Property CapDescontoCondicional_ppr() As WhereParameter 
			Get
				If _CapDescontoCondicional_ppr_W Is Nothing Then
					_CapDescontoCondicional_ppr_W = TearOff.CapDescontoCondicional_ppr
				End If
				Return _CapDescontoCondicional_ppr_W
			End Get
		End Property

		Public ReadOnly Property ValDescontoCondicional_ppr() As WhereParameter 
			Get
				If _ValDescontoCondicional_ppr_W Is Nothing Then
					' CapDescontoCondicional_ppr, ValDescontoCondicional_ppr and
					' ValDescontoCondicionalConf_ppr each cache on their own. Reading one never
					' fills another's field.
					_ValDescontoCondicional_ppr_W = TearOff.ValDescontoCondicional_ppr
				End If
				Return _ValDescontoCondicional_ppr_W
			End Get
		End Property

		Public ReadOnly Property ValDescontoCondicionalConf_ppr() As WhereParameter 
			Get
				If _ValDescontoCondicionalConf_ppr_W Is Nothing Then
					_ValDescontoCondicionalConf_ppr_W = TearOff.ValDescontoCondicionalConf_ppr
				End If
				Return _ValDescontoCondicionalConf_ppr_W
			End Get
		End Property

		Public ReadOnly Property NumMdrPreferencial_ppr() As WhereParameter 
			Get
				If _NumMdrPreferencial_ppr_W Is Nothing Then
					' The property and its tear-off getter are bound by name at compile time, so a
					' missing tear-off getter fails the build. A line missing from
					' WhereClauseReset still compiles.
					_NumMdrPreferencial_ppr_W = TearOff.NumMdrPreferencial_ppr
				End If
				Return _NumMdrPreferencial_ppr_W
			End Get
		End Property

		''' <summary>
		''' This clears every cached filter field and also the query's registered where parameters.
		''' Both halves are needed. Flushing alone would leave the cached fields holding parameters
		''' the query no longer has, and since the fields are not Nothing, no new registration would
		''' happen on later reads. Clearing the fields alone would leave the old filters in the
		''' query, and the next reads would add new ones beside them.
		''' </summary>
		Public Sub WhereClauseReset()

			' This list must name every cached _W field, including any field added with a new
			' column. A field left out survives the reset. It would keep returning a parameter
			' that the flush below has removed from the query.
			_Num_ppr_W = Nothing
			' The assignments are independent, so their order has no effect. Clearing a field that
			' was never read is harmless because it already holds Nothing.
			_User_ppr_W = Nothing
			_NumParcGer_ppr_W = Nothing
			_Tipo_ppr_W = Nothing
			_NumParc_ppr_W = Nothing
			_NumProp_ppr_W = Nothing
			_NumReceb_ppr_W = Nothing
			_Data_ppr_W = Nothing
			_PorcentVl_ppr_W = Nothing
			_Valor_ppr_W = Nothing
			_ValorConf_ppr_W = Nothing
			_VlCorrecao_ppr_W = Nothing
			_VlCorrecaoConf_ppr_W = Nothing
			_VlMulta_ppr_W = Nothing
			_VlMultaConf_ppr_W = Nothing
			_VlJurosParc_ppr_W = Nothing
			_VlJurosParcConf_ppr_W = Nothing
			_VlJuros_ppr_W = Nothing
			_VlJurosConf_ppr_W = Nothing
			_VlDesconto_ppr_W = Nothing
			_VlDescontoConf_ppr_W = Nothing
			_VlAcresConf_ppr_W = Nothing
			_VlAcres_ppr_W = Nothing
			_Status_ppr_W = Nothing
			_UserDesc_ppr_W = Nothing
			_EParte_ppr_W = Nothing
			_Cap_ppr_W = Nothing
			_ValorResiduo_ppr_W = Nothing
			_DtCalReaj_ppr_W = Nothing
			_VlrDescAdiant_ppr_W = Nothing
			' These fields back the cached properties shown above. Each one, once cleared, makes
			' its property call the tear-off and register again on its next read.
			_VlCorrecaoAtrConf_ppr_W = Nothing
			_VlCorrecaoAtr_ppr_W = Nothing
			_CapCorrecaoAtr_ppr_W = Nothing
			_CapJuros_ppr_W = Nothing
			_CapCorrecao_ppr_W = Nothing
			_CapMulta_ppr_W = Nothing
			_CapJurosAtr_ppr_W = Nothing
			_CapAcrescimo_ppr_W = Nothing
			_CapDesconto_ppr_W = Nothing
			_Anexos_ppr_W = Nothing
			_CapDescontoAntec_ppr_W = Nothing
			_VlJurosParcEmb_ppr_W = Nothing
			_VlJurosParcEmbConf_ppr_W = Nothing
			_VlCorrecaoEmb_ppr_W = Nothing
			_VlCorrecaoEmbConf_ppr_W = Nothing
			_CapTaxaBol_ppr_W = Nothing
			_VlTaxaBol_ppr_W = Nothing
			_VlTaxaBolConf_ppr_W = Nothing
			_ValDescontoCusta_ppr_W = Nothing
			_ValDescontoCustaConf_ppr_W = Nothing
			_CapDescontoCusta_ppr_W = Nothing
			_ValDescontoImposto_ppr_W = Nothing
			_ValDescontoImpostoConf_ppr_W = Nothing
			_DataCad_ppr_W = Nothing
			_CapRepasse_ppr_W = Nothing
			_NumeroBanco_ppr_W = Nothing
			_ContaBanco_ppr_W = Nothing
			_TipoSeguro_ppr_W = Nothing
			_ValorPrincipalPrice_ppr_W = Nothing
			_ValorJurosPrice_ppr_W = Nothing
			_CobrarJurosProRataPrimeiroMes_ppr_W = Nothing
			_CapDescontoCondicional_ppr_W = Nothing
			_ValDescontoCondicional_ppr_W = Nothing
			_ValDescontoCondicionalConf_ppr_W = Nothing
			' Worked example. If VlTaxaBol_ppr and Status_ppr were read before the reset, the
			' query held two where parameters. After the flush below it holds none, and reading
			' VlTaxaBol_ppr again brings it back to one.
			_NumMdrPreferencial_ppr_W = Nothing
			' This flushes the query's whole where list, not just the cached ones. That includes
			' parameters registered by reading the tear-off directly, which have no field here. It
			' runs after the fields are cleared, and nothing reads a property in between.
			Me._entity.Query.FlushWhereParameters()

		End Sub
    End Class
#End Region	
	
End Class
