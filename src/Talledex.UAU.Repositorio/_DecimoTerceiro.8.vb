' Exposes the columns of the DecimoTerceiro table as join conditions that callers pick up one
' property at a time while building a dynamic query. A caller asks JoinsProxy for a joined alias
' and gets a JoinClause built around the stored join item. The caller then reads column properties
' through that clause's TearOffJoinParameter. Each property looks up its column in the clause's
' JoinConditions, and on a miss it creates an Equal condition for that column and hands it to
' AddJoinCondition. The clause's JoinConditions is the only state these properties share, and no
' property depends on another being read first.
Partial Public MustInherit Class _DecimoTerceiro
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Join Functions"
	#Region "JoinClause"

	Partial Public Class JoinClause
		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' All column properties follow one pattern: return the condition already registered
			''' under the column name, or build an Equal condition on the DecimoTerceiro table and
			''' register it. Repeated reads of the same column therefore return the instance held in
			''' JoinConditions.
			''' </summary>
			Public ReadOnly Property QtdeRemuneracao_Dter() As Talledex.UAU.DAL.JoinCondition
				Get
					' The Nothing here is not what gets returned, because both branches of the If
					' assign where before the Return.
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					' Without this check, every read would build and register another condition
					' for the same column. Settings made through an earlier read would then be
					' missing from later reads.
					If _clause.JoinConditions.ContainsKey("QtdeRemuneracao_Dter") Then
						' The stored instance comes back unchanged, so whatever was set on it
						' after an earlier read is still there rather than rebuilt with a fresh
						' Equal condition.
						where = _clause.JoinConditions("QtdeRemuneracao_Dter")
					Else
						' The lookup key, the first constructor argument and the Parameters member
						' all use the same column name. Keep all three identical when adding or
						' renaming a column, or the lookup will never find the condition
						' registered here.
						where = New Talledex.UAU.DAL.JoinCondition("QtdeRemuneracao_Dter", Parameters.QtdeRemuneracao_Dter, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
						' Through these properties, registration happens only on the first read of
						' a column. A column that is never read adds no condition to the clause.
						_clause.AddJoinCondition(where)
					End If
					' On the hit branch this is the object held in JoinConditions, so changes made
					' through the returned reference need no separate write-back to the clause.
					Return where
				End Get
			End Property
			''' <summary>
			''' Same lookup-or-create sequence as QtdeRemuneracao_Dter; only the key string and the
			''' Parameters member change.
			''' </summary>
			Public ReadOnly Property UsrCad_Dter() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("UsrCad_Dter") Then
						where = _clause.JoinConditions("UsrCad_Dter")
					Else
						' Apart from the column name and its Parameters member, the constructor
						' arguments are the same in every property here: an empty third argument,
						' Operand.Equal, False, Nothing and the table literal.
						where = New Talledex.UAU.DAL.JoinCondition("UsrCad_Dter", Parameters.UsrCad_Dter, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
						' Worked case: reading UsrCad_Dter twice on a fresh clause runs this line
						' once, because the second read takes the ContainsKey branch, so
						' JoinConditions gains one entry, not two.
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property DataCad_Dter() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("DataCad_Dter") Then
						where = _clause.JoinConditions("DataCad_Dter")
					Else
						' The table name is a literal repeated in each constructor call, so
						' pointing these conditions at another table means editing every property,
						' not one shared value.
						where = New Talledex.UAU.DAL.JoinCondition("DataCad_Dter", Parameters.DataCad_Dter, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property NumProc_Dter() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("NumProc_Dter") Then
						where = _clause.JoinConditions("NumProc_Dter")
					Else
						' Creation sets Equal as the starting operand, and nothing in this getter
						' touches the operand again on later reads of NumProc_Dter.
						where = New Talledex.UAU.DAL.JoinCondition("NumProc_Dter", Parameters.NumProc_Dter, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			''' <summary>
			''' This column and several below are spelled with "DTer" rather than "Dter". The string
			''' literals keep that exact spelling to match the Parameters member and conditions
			''' registered earlier under that key.
			''' </summary>
			Public ReadOnly Property LancManual_DTer() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("LancManual_DTer") Then
						where = _clause.JoinConditions("LancManual_DTer")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("LancManual_DTer", Parameters.LancManual_DTer, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property EmpresaProc_Dter() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("EmpresaProc_Dter") Then
						where = _clause.JoinConditions("EmpresaProc_Dter")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("EmpresaProc_Dter", Parameters.EmpresaProc_Dter, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property ObraProc_Dter() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("ObraProc_Dter") Then
						where = _clause.JoinConditions("ObraProc_Dter")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("ObraProc_Dter", Parameters.ObraProc_Dter, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property DataPgto_Dter() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("DataPgto_Dter") Then
						where = _clause.JoinConditions("DataPgto_Dter")
					Else
						' DataPgto_Dter and DataPrevistaPgto_Dter use separate keys, so reading
						' both registers two independent conditions even though their names share
						' a stem.
						where = New Talledex.UAU.DAL.JoinCondition("DataPgto_Dter", Parameters.DataPgto_Dter, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property CAP_Dter() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("CAP_Dter") Then
						where = _clause.JoinConditions("CAP_Dter")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("CAP_Dter", Parameters.CAP_Dter, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property DataPrevistaPgto_Dter() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("DataPrevistaPgto_Dter") Then
						where = _clause.JoinConditions("DataPrevistaPgto_Dter")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("DataPrevistaPgto_Dter", Parameters.DataPrevistaPgto_Dter, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			''' <summary>
			''' Another column spelled with DTer, so when adding a similar column, copy the key from
			''' the Parameters member name rather than from a neighbouring Dter property.
			''' </summary>
			Public ReadOnly Property ValSalBase_DTer() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("ValSalBase_DTer") Then
						where = _clause.JoinConditions("ValSalBase_DTer")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("ValSalBase_DTer", Parameters.ValSalBase_DTer, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property DescontaFaltas_DTer() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("DescontaFaltas_DTer") Then
						where = _clause.JoinConditions("DescontaFaltas_DTer")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("DescontaFaltas_DTer", Parameters.DescontaFaltas_DTer, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property CodCargo_DTer() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("CodCargo_DTer") Then
						where = _clause.JoinConditions("CodCargo_DTer")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("CodCargo_DTer", Parameters.CodCargo_DTer, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property NumFunc_DTer() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("NumFunc_DTer") Then
						where = _clause.JoinConditions("NumFunc_DTer")
					Else
						' Which conditions exist in the clause depends on which properties were
						' read, not on the order the properties appear in this file.
						where = New Talledex.UAU.DAL.JoinCondition("NumFunc_DTer", Parameters.NumFunc_DTer, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property CodDep_DTer() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("CodDep_DTer") Then
						where = _clause.JoinConditions("CodDep_DTer")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("CodDep_DTer", Parameters.CodDep_DTer, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property Reintegrado_DTer() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("Reintegrado_DTer") Then
						where = _clause.JoinConditions("Reintegrado_DTer")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("Reintegrado_DTer", Parameters.Reintegrado_DTer, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property BaseBrutaIRRF_Dter() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("BaseBrutaIRRF_Dter") Then
						where = _clause.JoinConditions("BaseBrutaIRRF_Dter")
					Else
						' Like every other column here, this one is compared with Equal when first
						' created, whatever kind of value the column holds.
						where = New Talledex.UAU.DAL.JoinCondition("BaseBrutaIRRF_Dter", Parameters.BaseBrutaIRRF_Dter, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property VlrDedIRRFPensao_Dter() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("VlrDedIRRFPensao_Dter") Then
						where = _clause.JoinConditions("VlrDedIRRFPensao_Dter")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("VlrDedIRRFPensao_Dter", Parameters.VlrDedIRRFPensao_Dter, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property IndicaCalculoIRRF_Dter() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey("IndicaCalculoIRRF_Dter") Then
						where = _clause.JoinConditions("IndicaCalculoIRRF_Dter")
					Else
						' New columns follow the same three steps: test the key, construct with
						' the column name, Parameters member and table literal, then call
						' AddJoinCondition.
						where = New Talledex.UAU.DAL.JoinCondition("IndicaCalculoIRRF_Dter", Parameters.IndicaCalculoIRRF_Dter, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DecimoTerceiro")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		End Class

	End Class


#End Region	'JoinClause

	<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Partial Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an alias not in the list, so callers must check the result before
		''' reading column conditions from it. Each read wraps the stored item in a new JoinClause,
		''' so two reads with the same alias never give the same object reference.
		''' </summary>
		Default Public ReadOnly Property Join(ByVal JoinedAlias as String) As JoinClause
			Get
				' Testing Contains first means an unknown alias never reaches MyBase.Item.
				If Me.Contains(JoinedAlias) = True Then
					' A new JoinClause is built on every read, so code that reads several columns
					' of one alias can keep the result in a local instead of repeating the
					' Contains and Item lookups.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' An unknown alias produces Nothing without raising an error, so chaining a
					' column property straight onto Join(alias) fails with a
					' NullReferenceException at the property access rather than here.
					Return Nothing
				End If
			End Get
		End Property
	End Class

#End Region	

End Class
