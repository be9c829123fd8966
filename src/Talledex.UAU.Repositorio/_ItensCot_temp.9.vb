' Gives query-building code one JoinCondition per column of the ItensCot_temp table, reached
' through typed properties rather than string keys. JoinClause fetches each condition from its
' TearOff member on the first read and keeps it in a per-instance field, so later reads on that
' JoinClause skip TearOff. The nested TearOffJoinParameter wraps a JoinParameter and, per column,
' either returns the condition already filed under the column name in that parameter's
' JoinConditions or builds an Equal condition bound to the matching _ItensCot_temp.Parameters
' member and adds it there. Shared state therefore lives in two places: the JoinClause fields and
' the JoinParameter collection. The one ordering need is that a TearOffJoinParameter is given a
' JoinParameter before any of its properties is read. System.Runtime.InteropServices is imported
' for the ComVisible(False) attribute on the nested class.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _ItensCot_temp
	Inherits SqlClientEntity

	#Region "Join Clause"
    Partial Public Class JoinClause

		''' <summary>
		''' Each property here hands out one JoinCondition per JoinClause instance. The first read
		''' takes it from TearOff and keeps it in the backing field. Every later read returns that
		''' same object, so changes made on it carry over between reads.
		''' </summary>
		Public ReadOnly Property Categ_temp() As JoinCondition
			Get
				' The Nothing check is the only gate. Once the field holds a condition, TearOff is
				' not read again for this column, so later changes to what TearOff would return
				' are not seen through this property.
				If _Categ_temp_J Is Nothing Then
					' If TearOff.Categ_temp yields Nothing, the field stays Nothing, the If stays
					' true, and the next read goes back to TearOff. Caching only takes hold once a
					' non-Nothing condition has been stored.
					_Categ_temp_J = TearOff.Categ_temp
				End If
				' Both paths return the stored field, so two reads of the same property on one
				' JoinClause give the same reference.
				Return _Categ_temp_J
			End Get
		End Property

		''' <summary>
		''' Cotada_temp has its own field, so reading Categ_temp first does not fill it. The first
		''' read of Cotada_temp itself is the one that reaches TearOff.Cotada_temp for this
		''' JoinClause.
		''' </summary>
		Public ReadOnly Property Cotada_temp() As JoinCondition
			Get
				If _Cotada_temp_J Is Nothing Then
					_Cotada_temp_J = TearOff.Cotada_temp
				End If
				Return _Cotada_temp_J
			End Get
		End Property

		''' <summary>
		''' Trace: the first read finds _Capins_temp_J Nothing, copies TearOff.Capins_temp into it
		''' and returns it. A second read skips the If and returns that same reference.
		''' </summary>
		Public ReadOnly Property Capins_temp() As JoinCondition
			Get
				If _Capins_temp_J Is Nothing Then
					_Capins_temp_J = TearOff.Capins_temp
				End If
				Return _Capins_temp_J
			End Get
		End Property

		''' <summary>
		''' Qtde_temp and QtdeCot_temp use separate fields, so each caches its own condition.
		''' Editing one returned object leaves the other untouched.
		''' </summary>
		Public ReadOnly Property Qtde_temp() As JoinCondition
			Get
				If _Qtde_temp_J Is Nothing Then
					_Qtde_temp_J = TearOff.Qtde_temp
				End If
				Return _Qtde_temp_J
			End Get
		End Property

		Public ReadOnly Property QtdeCot_temp() As JoinCondition
			Get
				If _QtdeCot_temp_J Is Nothing Then
					_QtdeCot_temp_J = TearOff.QtdeCot_temp
				End If
				Return _QtdeCot_temp_J
			End Get
		End Property

		''' <summary>
		''' The check and the assignment run without a lock. Two threads making the first read at
		''' once can both evaluate TearOff.Estagio_temp, and the field keeps whichever assignment
		''' lands last.
		''' </summary>
		Public ReadOnly Property Estagio_temp() As JoinCondition
			Get
				If _Estagio_temp_J Is Nothing Then
					_Estagio_temp_J = TearOff.Estagio_temp
				End If
				Return _Estagio_temp_J
			End Get
		End Property

		''' <summary>
		''' A JoinClause that never reads Confirmado_temp leaves its field Nothing.
		''' TearOff.Confirmado_temp is evaluated only for columns a caller actually reads.
		''' </summary>
		Public ReadOnly Property Confirmado_temp() As JoinCondition
			Get
				If _Confirmado_temp_J Is Nothing Then
					_Confirmado_temp_J = TearOff.Confirmado_temp
				End If
				Return _Confirmado_temp_J
			End Get
		End Property

		Public ReadOnly Property QuemConf_temp() As JoinCondition
			Get
				If _QuemConf_temp_J Is Nothing Then
					_QuemConf_temp_J = TearOff.QuemConf_temp
				End If
				Return _QuemConf_temp_J
			End Get
		End Property

		''' <summary>
		''' Preco_temp and PrecoOrc_temp are distinct columns with distinct fields. Picking the
		''' wrong one attaches the edit to the other column's condition.
		''' </summary>
		Public ReadOnly Property Preco_temp() As JoinCondition
			Get
				If _Preco_temp_J Is Nothing Then
					_Preco_temp_J = TearOff.Preco_temp
				End If
				Return _Preco_temp_J
			End Get
		End Property

		Public ReadOnly Property DataConf_temp() As JoinCondition
			Get
				If _DataConf_temp_J Is Nothing Then
					_DataConf_temp_J = TearOff.DataConf_temp
				End If
				Return _DataConf_temp_J
			End Get
		End Property

		''' <summary>
		''' OBS is upper case in the property, the backing field and the TearOff member alike. A
		''' rename must change all three together.
		''' </summary>
		Public ReadOnly Property OBS_temp() As JoinCondition
			Get
				If _OBS_temp_J Is Nothing Then
					_OBS_temp_J = TearOff.OBS_temp
				End If
				Return _OBS_temp_J
			End Get
		End Property

		Public ReadOnly Property Data_temp() As JoinCondition
			Get
				If _Data_temp_J Is Nothing Then
					_Data_temp_J = TearOff.Data_temp
				End If
				Return _Data_temp_J
			End Get
		End Property

		''' <summary>
		''' DtEntrega_temp and DtEntregaOrig_temp each cache separately. Reading one never fills the
		''' other's field.
		''' </summary>
		Public ReadOnly Property DtEntrega_temp() As JoinCondition
			Get
				If _DtEntrega_temp_J Is Nothing Then
					_DtEntrega_temp_J = TearOff.DtEntrega_temp
				End If
				Return _DtEntrega_temp_J
			End Get
		End Property

		''' <summary>
		''' Estoque_temp and EstoqueOrig_temp follow the same split: two fields and two TearOff
		''' members, one per column.
		''' </summary>
		Public ReadOnly Property Estoque_temp() As JoinCondition
			Get
				If _Estoque_temp_J Is Nothing Then
					_Estoque_temp_J = TearOff.Estoque_temp
				End If
				Return _Estoque_temp_J
			End Get
		End Property

		Public ReadOnly Property Unid_temp() As JoinCondition
			Get
				If _Unid_temp_J Is Nothing Then
					_Unid_temp_J = TearOff.Unid_temp
				End If
				Return _Unid_temp_J
			End Get
		End Property

		Public ReadOnly Property ObraFisc_temp() As JoinCondition
			Get
				If _ObraFisc_temp_J Is Nothing Then
					_ObraFisc_temp_J = TearOff.ObraFisc_temp
				End If
				Return _ObraFisc_temp_J
			End Get
		End Property

		''' <summary>
		''' Returning the field instead of TearOff.NumPedido_temp directly means an edit made on the
		''' returned condition is seen on the next read. This holds even if TearOff.NumPedido_temp
		''' would give a different object by then.
		''' </summary>
		Public ReadOnly Property NumPedido_temp() As JoinCondition
			Get
				If _NumPedido_temp_J Is Nothing Then
					_NumPedido_temp_J = TearOff.NumPedido_temp
				End If
				Return _NumPedido_temp_J
			End Get
		End Property

		Public ReadOnly Property PrecoOrc_temp() As JoinCondition
			Get
				If _PrecoOrc_temp_J Is Nothing Then
					_PrecoOrc_temp_J = TearOff.PrecoOrc_temp
				End If
				Return _PrecoOrc_temp_J
			End Get
		End Property

		''' <summary>
		''' QuemAlt_temp and DataAlt_temp are separate columns with separate caches. Reading both
		''' costs two TearOff reads, one per column, on first use.
		''' </summary>
		Public ReadOnly Property QuemAlt_temp() As JoinCondition
			Get
				If _QuemAlt_temp_J Is Nothing Then
					_QuemAlt_temp_J = TearOff.QuemAlt_temp
				End If
				Return _QuemAlt_temp_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_temp() As JoinCondition
			Get
				If _DataAlt_temp_J Is Nothing Then
					_DataAlt_temp_J = TearOff.DataAlt_temp
				End If
				Return _DataAlt_temp_J
			End Get
		End Property

		''' <summary>
		''' The name keeps the capital T of ItemPed_Temp. The backing field and the TearOff member
		''' use the same spelling, so write it the same way in all three places.
		''' </summary>
		Public ReadOnly Property ItemPed_Temp() As JoinCondition
			Get
				If _ItemPed_Temp_J Is Nothing Then
					_ItemPed_Temp_J = TearOff.ItemPed_Temp
				End If
				Return _ItemPed_Temp_J
			End Get
		End Property

		Public ReadOnly Property DtEntregaOrig_temp() As JoinCondition
			Get
				If _DtEntregaOrig_temp_J Is Nothing Then
					_DtEntregaOrig_temp_J = TearOff.DtEntregaOrig_temp
				End If
				Return _DtEntregaOrig_temp_J
			End Get
		End Property

		Public ReadOnly Property EstoqueOrig_temp() As JoinCondition
			Get
				If _EstoqueOrig_temp_J Is Nothing Then
					_EstoqueOrig_temp_J = TearOff.EstoqueOrig_temp
				End If
				Return _EstoqueOrig_temp_J
			End Get
		End Property

		Public ReadOnly Property NumContServico_temp() As JoinCondition
			Get
				If _NumContServico_temp_J Is Nothing Then
					_NumContServico_temp_J = TearOff.NumContServico_temp
				End If
				Return _NumContServico_temp_J
			End Get
		End Property

		''' <summary>
		''' UsrDel_temp, DataDel_temp and Excluido_temp below are three independent properties. Each
		''' fills only its own field on first read.
		''' </summary>
		Public ReadOnly Property UsrDel_temp() As JoinCondition
			Get
				If _UsrDel_temp_J Is Nothing Then
					_UsrDel_temp_J = TearOff.UsrDel_temp
				End If
				Return _UsrDel_temp_J
			End Get
		End Property

		Public ReadOnly Property DataDel_temp() As JoinCondition
			Get
				If _DataDel_temp_J Is Nothing Then
					_DataDel_temp_J = TearOff.DataDel_temp
				End If
				Return _DataDel_temp_J
			End Get
		End Property

		Public ReadOnly Property Excluido_temp() As JoinCondition
			Get
				If _Excluido_temp_J Is Nothing Then
					_Excluido_temp_J = TearOff.Excluido_temp
				End If
				Return _Excluido_temp_J
			End Get
		End Property

		Public ReadOnly Property CodDeprec_Temp() As JoinCondition
			Get
				' CodDeprec_Temp spells Temp with a capital T in the property, the field and the
				' TearOff member. Keep that spelling in all three when editing.
				If _CodDeprec_Temp_J Is Nothing Then
					_CodDeprec_Temp_J = TearOff.CodDeprec_Temp
				End If
				Return _CodDeprec_Temp_J
			End Get
		End Property

		Public ReadOnly Property Anexos_temp() As JoinCondition
			Get
				If _Anexos_temp_J Is Nothing Then
					_Anexos_temp_J = TearOff.Anexos_temp
				End If
				Return _Anexos_temp_J
			End Get
		End Property

		''' <summary>
		''' Anexo_temp differs from Anexos_temp by one letter and has its own field. Reading the
		''' wrong one returns the other column's cached condition.
		''' </summary>
		Public ReadOnly Property Anexo_temp() As JoinCondition
			Get
				If _Anexo_temp_J Is Nothing Then
					_Anexo_temp_J = TearOff.Anexo_temp
				End If
				Return _Anexo_temp_J
			End Get
		End Property

		Public ReadOnly Property NumAditivo_Temp() As JoinCondition
			Get
				' NumAditivo_Temp also uses a capital T across the property, the field and the
				' TearOff member.
				If _NumAditivo_Temp_J Is Nothing Then
					_NumAditivo_Temp_J = TearOff.NumAditivo_Temp
				End If
				Return _NumAditivo_Temp_J
			End Get
		End Property

		Public ReadOnly Property Marca_Temp() As JoinCondition
			Get
				' Marca_Temp keeps the capital T in all three names, like CodDeprec_Temp and
				' NumAditivo_Temp.
				If _Marca_Temp_J Is Nothing Then
					_Marca_Temp_J = TearOff.Marca_Temp
				End If
				Return _Marca_Temp_J
			End Get
		End Property

		Public ReadOnly Property Especificacao_temp() As JoinCondition
			Get
				If _Especificacao_temp_J Is Nothing Then
					_Especificacao_temp_J = TearOff.Especificacao_temp
				End If
				Return _Especificacao_temp_J
			End Get
		End Property

		Public ReadOnly Property PercExtrapolado_temp() As JoinCondition
			Get
				If _PercExtrapolado_temp_J Is Nothing Then
					_PercExtrapolado_temp_J = TearOff.PercExtrapolado_temp
				End If
				Return _PercExtrapolado_temp_J
			End Get
		End Property

		''' <summary>
		''' PercExtrapolado_temp and ValorExtrapolado_temp are cached independently, one field each.
		''' </summary>
		Public ReadOnly Property ValorExtrapolado_temp() As JoinCondition
			Get
				If _ValorExtrapolado_temp_J Is Nothing Then
					_ValorExtrapolado_temp_J = TearOff.ValorExtrapolado_temp
				End If
				Return _ValorExtrapolado_temp_J
			End Get
		End Property

		Public ReadOnly Property JustificativaExt_temp() As JoinCondition
			Get
				If _JustificativaExt_temp_J Is Nothing Then
					_JustificativaExt_temp_J = TearOff.JustificativaExt_temp
				End If
				Return _JustificativaExt_temp_J
			End Get
		End Property

		Public ReadOnly Property CategMovFin_temp() As JoinCondition
			Get
				If _CategMovFin_temp_J Is Nothing Then
					_CategMovFin_temp_J = TearOff.CategMovFin_temp
				End If
				Return _CategMovFin_temp_J
			End Get
		End Property

		''' <summary>
		''' PorcIPI_temp and ValorIPI_temp are separate conditions. The same holds for the ICMS
		''' pairs that follow.
		''' </summary>
		Public ReadOnly Property PorcIPI_temp() As JoinCondition
			Get
				If _PorcIPI_temp_J Is Nothing Then
					_PorcIPI_temp_J = TearOff.PorcIPI_temp
				End If
				Return _PorcIPI_temp_J
			End Get
		End Property

		Public ReadOnly Property ValorIPI_temp() As JoinCondition
			Get
				If _ValorIPI_temp_J Is Nothing Then
					_ValorIPI_temp_J = TearOff.ValorIPI_temp
				End If
				Return _ValorIPI_temp_J
			End Get
		End Property

		Public ReadOnly Property PorcICMS_temp() As JoinCondition
			Get
				If _PorcICMS_temp_J Is Nothing Then
					_PorcICMS_temp_J = TearOff.PorcICMS_temp
				End If
				Return _PorcICMS_temp_J
			End Get
		End Property

		Public ReadOnly Property ValorICMS_temp() As JoinCondition
			Get
				If _ValorICMS_temp_J Is Nothing Then
					_ValorICMS_temp_J = TearOff.ValorICMS_temp
				End If
				Return _ValorICMS_temp_J
			End Get
		End Property

		''' <summary>
		''' PorcDifICMS_temp is a different column from PorcICMS_temp, with its own field and
		''' TearOff member.
		''' </summary>
		Public ReadOnly Property PorcDifICMS_temp() As JoinCondition
			Get
				If _PorcDifICMS_temp_J Is Nothing Then
					_PorcDifICMS_temp_J = TearOff.PorcDifICMS_temp
				End If
				Return _PorcDifICMS_temp_J
			End Get
		End Property

		Public ReadOnly Property ValorDifICMS_temp() As JoinCondition
			Get
				If _ValorDifICMS_temp_J Is Nothing Then
					_ValorDifICMS_temp_J = TearOff.ValorDifICMS_temp
				End If
				Return _ValorDifICMS_temp_J
			End Get
		End Property

		Public ReadOnly Property TipoFrete_temp() As JoinCondition
			Get
				' TipoFrete_temp uses the same gate: the field is assigned only while it is
				' Nothing.
				If _TipoFrete_temp_J Is Nothing Then
					_TipoFrete_temp_J = TearOff.TipoFrete_temp
				End If
				Return _TipoFrete_temp_J
			End Get
		End Property

#Region "JoinParameter TearOff's"
    <ComVisible(False)>
    Partial Public Class TearOffJoinParameter

			''' <summary>
			''' The JoinParameter whose JoinConditions collection every property below reads and
			''' adds to. Conditions created here are stored in that collection, not in this wrapper,
			''' so anything else holding the same JoinParameter sees them too.
			''' </summary>
			Private _clause As JoinParameter

			''' <summary>
			''' clause is stored without a check. If it is Nothing, the first property read fails
			''' with a NullReferenceException on _clause.JoinConditions.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				' Nothing is copied out of clause here. Every getter below goes back to
				' clause.JoinConditions on each read, so entries added to that collection by other
				' code are seen at once.
				Me._clause = clause
			End Sub

			''' <summary>
			''' Get-or-create. The property returns the condition already registered under this
			''' column's name, or builds one and adds it to the clause. Repeated reads against one
			''' JoinParameter therefore share one condition.
			''' </summary>
			Public ReadOnly Property Empresa_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					' The lookup key is the same text passed as the condition's name below. Keep
					' both in step when renaming a column, or this check will miss the condition
					' that was added.
					If _clause.JoinConditions.ContainsKey("Empresa_temp") Then
						e = _clause.JoinConditions("Empresa_temp")
					Else
						' Builds an equality condition on this entity's Empresa_temp parameter.
						' The last argument is the table name ItensCot_temp, which every condition
						' in this class uses. The other literal arguments are the same for every
						' column below, so only the name and the parameter vary.
						e = New JoinCondition("Empresa_temp", _ItensCot_temp.Parameters.Empresa_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						' Adding the condition before returning it is what sends the next read
						' down the ContainsKey branch.
						_clause.AddJoinCondition(e)
					End If
					' Both branches return the object now held by the clause. Callers may change
					' it, and later reads of this property return the changed object.
					Return e
				End Get
			End Property

			''' <summary>
			''' Trace: wrapper A reads Obra_temp, finds no key, builds the condition and adds it.
			''' Wrapper B, built on the same JoinParameter, then reads Obra_temp, takes the
			''' ContainsKey branch and returns A's object.
			''' </summary>
			Public ReadOnly Property Obra_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("Obra_temp") Then
						e = _clause.JoinConditions("Obra_temp")
					Else
						e = New JoinCondition("Obra_temp", _ItensCot_temp.Parameters.Obra_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' If some other code filed a condition under "Cotacao_temp" first, for example with
			''' another operand, this getter returns that one unchanged. Equal is applied only when
			''' this getter builds the condition itself.
			''' </summary>
			Public ReadOnly Property Cotacao_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("Cotacao_temp") Then
						e = _clause.JoinConditions("Cotacao_temp")
					Else
						e = New JoinCondition("Cotacao_temp", _ItensCot_temp.Parameters.Cotacao_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' The bound value is _ItensCot_temp.Parameters.Insumo_temp, reached through the type
			''' name and not through an instance. Conditions built for this column by any wrapper
			''' refer to that same member.
			''' </summary>
			Public ReadOnly Property Insumo_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					' ContainsKey and the indexer look up the same literal key twice. This getter
					' changes nothing in the collection between the two lookups.
					If _clause.JoinConditions.ContainsKey("Insumo_temp") Then
						e = _clause.JoinConditions("Insumo_temp")
					Else
						e = New JoinCondition("Insumo_temp", _ItensCot_temp.Parameters.Insumo_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' This Categ_temp differs from JoinClause.Categ_temp: it consults the JoinParameter on
			''' every read, while the JoinClause one keeps its own copy in a field after the first
			''' read.
			''' </summary>
			Public ReadOnly Property Categ_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("Categ_temp") Then
						e = _clause.JoinConditions("Categ_temp")
					Else
						e = New JoinCondition("Categ_temp", _ItensCot_temp.Parameters.Categ_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' Trace: reading Cotada_temp three times on one wrapper adds one entry to
			''' JoinConditions, on the first read. The second and third reads return that entry.
			''' </summary>
			Public ReadOnly Property Cotada_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("Cotada_temp") Then
						e = _clause.JoinConditions("Cotada_temp")
					Else
						e = New JoinCondition("Cotada_temp", _ItensCot_temp.Parameters.Cotada_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property Capins_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("Capins_temp") Then
						e = _clause.JoinConditions("Capins_temp")
					Else
						e = New JoinCondition("Capins_temp", _ItensCot_temp.Parameters.Capins_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' The keys "Qtde_temp" and "QtdeCot_temp" are distinct, so reading both properties
			''' adds two entries, one per column.
			''' </summary>
			Public ReadOnly Property Qtde_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("Qtde_temp") Then
						e = _clause.JoinConditions("Qtde_temp")
					Else
						e = New JoinCondition("Qtde_temp", _ItensCot_temp.Parameters.Qtde_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property QtdeCot_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("QtdeCot_temp") Then
						e = _clause.JoinConditions("QtdeCot_temp")
					Else
						e = New JoinCondition("QtdeCot_temp", _ItensCot_temp.Parameters.QtdeCot_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' The key passed to ContainsKey and the indexer is the same literal used as the
			''' condition name. Changing one of the three strings alone breaks the match.
			''' </summary>
			Public ReadOnly Property Estagio_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("Estagio_temp") Then
						e = _clause.JoinConditions("Estagio_temp")
					Else
						e = New JoinCondition("Estagio_temp", _ItensCot_temp.Parameters.Estagio_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property Confirmado_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("Confirmado_temp") Then
						e = _clause.JoinConditions("Confirmado_temp")
					Else
						e = New JoinCondition("Confirmado_temp", _ItensCot_temp.Parameters.Confirmado_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property QuemConf_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("QuemConf_temp") Then
						e = _clause.JoinConditions("QuemConf_temp")
					Else
						e = New JoinCondition("QuemConf_temp", _ItensCot_temp.Parameters.QuemConf_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' Preco_temp and PrecoOrc_temp use different keys, so each gets its own entry in the
			''' collection.
			''' </summary>
			Public ReadOnly Property Preco_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("Preco_temp") Then
						e = _clause.JoinConditions("Preco_temp")
					Else
						e = New JoinCondition("Preco_temp", _ItensCot_temp.Parameters.Preco_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property DataConf_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataConf_temp") Then
						e = _clause.JoinConditions("DataConf_temp")
					Else
						e = New JoinCondition("DataConf_temp", _ItensCot_temp.Parameters.DataConf_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' The key is "OBS_temp" with OBS in upper case, matching the property name exactly.
			''' </summary>
			Public ReadOnly Property OBS_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("OBS_temp") Then
						e = _clause.JoinConditions("OBS_temp")
					Else
						e = New JoinCondition("OBS_temp", _ItensCot_temp.Parameters.OBS_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' Data_temp, DataConf_temp and DataAlt_temp are three separate keys. Reading all three
			''' adds three conditions to the clause.
			''' </summary>
			Public ReadOnly Property Data_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("Data_temp") Then
						e = _clause.JoinConditions("Data_temp")
					Else
						e = New JoinCondition("Data_temp", _ItensCot_temp.Parameters.Data_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' The condition built here binds _ItensCot_temp.Parameters.DtEntrega_temp.
			''' DtEntregaOrig_temp below binds a different member under a different key.
			''' </summary>
			Public ReadOnly Property DtEntrega_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("DtEntrega_temp") Then
						e = _clause.JoinConditions("DtEntrega_temp")
					Else
						e = New JoinCondition("DtEntrega_temp", _ItensCot_temp.Parameters.DtEntrega_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property Estoque_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("Estoque_temp") Then
						e = _clause.JoinConditions("Estoque_temp")
					Else
						e = New JoinCondition("Estoque_temp", _ItensCot_temp.Parameters.Estoque_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property Unid_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("Unid_temp") Then
						e = _clause.JoinConditions("Unid_temp")
					Else
						e = New JoinCondition("Unid_temp", _ItensCot_temp.Parameters.Unid_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' ObraFisc_temp and Obra_temp are distinct keys. Reading both adds two conditions,
			''' although both name the ItensCot_temp table.
			''' </summary>
			Public ReadOnly Property ObraFisc_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("ObraFisc_temp") Then
						e = _clause.JoinConditions("ObraFisc_temp")
					Else
						e = New JoinCondition("ObraFisc_temp", _ItensCot_temp.Parameters.ObraFisc_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' Once "NumPedido_temp" is in the collection, this getter never builds a new condition
			''' for it on that JoinParameter.
			''' </summary>
			Public ReadOnly Property NumPedido_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumPedido_temp") Then
						e = _clause.JoinConditions("NumPedido_temp")
					Else
						e = New JoinCondition("NumPedido_temp", _ItensCot_temp.Parameters.NumPedido_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property PrecoOrc_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("PrecoOrc_temp") Then
						e = _clause.JoinConditions("PrecoOrc_temp")
					Else
						e = New JoinCondition("PrecoOrc_temp", _ItensCot_temp.Parameters.PrecoOrc_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' QuemAlt_temp follows the same get-or-create rule: the first read on a JoinParameter
			''' adds the entry, and later reads return it.
			''' </summary>
			Public ReadOnly Property QuemAlt_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("QuemAlt_temp") Then
						e = _clause.JoinConditions("QuemAlt_temp")
					Else
						e = New JoinCondition("QuemAlt_temp", _ItensCot_temp.Parameters.QuemAlt_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property DataAlt_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataAlt_temp") Then
						e = _clause.JoinConditions("DataAlt_temp")
					Else
						e = New JoinCondition("DataAlt_temp", _ItensCot_temp.Parameters.DataAlt_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' The key and the name use the capital T exactly as the property does. Write it the
			''' same way in both strings, or the lookup and the added condition will not line up.
			''' </summary>
			Public ReadOnly Property ItemPed_Temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("ItemPed_Temp") Then
						e = _clause.JoinConditions("ItemPed_Temp")
					Else
						e = New JoinCondition("ItemPed_Temp", _ItensCot_temp.Parameters.ItemPed_Temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' DtEntregaOrig_temp is keyed separately from DtEntrega_temp. A condition added for
			''' one is never returned for the other.
			''' </summary>
			Public ReadOnly Property DtEntregaOrig_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("DtEntregaOrig_temp") Then
						e = _clause.JoinConditions("DtEntregaOrig_temp")
					Else
						e = New JoinCondition("DtEntregaOrig_temp", _ItensCot_temp.Parameters.DtEntregaOrig_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			Public ReadOnly Property EstoqueOrig_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("EstoqueOrig_temp") Then
						e = _clause.JoinConditions("EstoqueOrig_temp")
					Else
						e = New JoinCondition("EstoqueOrig_temp", _ItensCot_temp.Parameters.EstoqueOrig_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' As in every getter here, e is assigned on both branches before the Return. The
			''' caller receives either the stored condition or the one just added.
			''' </summary>
			Public ReadOnly Property NumContServico_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumContServico_temp") Then
						e = _clause.JoinConditions("NumContServico_temp")
					Else
						e = New JoinCondition("NumContServico_temp", _ItensCot_temp.Parameters.NumContServico_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

			''' <summary>
			''' Reading UsrDel_temp on a JoinParameter that already holds a "UsrDel_temp" entry
			''' leaves the collection's size unchanged.
			''' </summary>
			Public ReadOnly Property UsrDel_temp() As JoinCondition
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("UsrDel_temp") Then
						e = _clause.JoinConditions("UsrDel_temp")
					Else
						e = New JoinCondition("UsrDel_temp", _ItensCot_temp.Parameters.UsrDel_temp, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCot_temp")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get
			End Property

    End Class
#End Region

	End Class
	#End Region

End Class
