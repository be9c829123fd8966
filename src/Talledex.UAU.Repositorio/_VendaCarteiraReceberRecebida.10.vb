' Gives callers per-column join conditions for the VendaCarteiraReceberRecebida table, through
' classes nested inside an abstract entity. JoinsProxy finds a stored join by alias and wraps it
' in a JoinClause. Each read-only property of TearOffJoinParameter looks up a JoinCondition in
' _clause.JoinConditions under its column name, and when none is there it builds one and hands it
' to AddJoinCondition. All properties in an instance share that one _clause, so the conditions
' they create collect in a single dictionary. The columns that end up in the join therefore depend
' on which properties callers read, and in what order.
Imports Microsoft.VisualBasic
Imports System.Data.Common
Imports System.Runtime.InteropServices


Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


Partial Public MustInherit Class _VendaCarteiraReceberRecebida
	Inherits SqlClientEntity
	
	
		
	Partial Public Class JoinClause

		
		Partial Public Class TearOffJoinParameter
		
			''' <summary>
			''' Each property in this class uses the same get-or-create pattern keyed by the column
			''' name. Only the name literal and the Parameters member it binds differ, and both must
			''' refer to the same column.
			''' </summary>
			Public ReadOnly Property PadraoCobrancaOriginal_vcr() As JoinCondition			
				Get
					' e is assigned on both branches before Return: either the entry already in
					' the dictionary or a newly built condition.
					Dim e As JoinCondition
					' Reading a column property changes state. The first read registers a new
					' condition in _clause, so just touching the property adds that column to the
					' join. Later reads return the registered entry instead of creating another,
					' so each column name is registered at most once through these properties.
					If _clause.JoinConditions.ContainsKey("PadraoCobrancaOriginal_vcr") Then
						' No JoinCondition is built on this branch, so
						' Parameters.PadraoCobrancaOriginal_vcr is read only on the miss branch
						' below.
						e = _clause.JoinConditions("PadraoCobrancaOriginal_vcr")
					Else
						' A new condition starts with Operand.Equal and carries the table name
						' VendaCarteiraReceberRecebida. An entry that already exists keeps
						' whatever settings it was registered with. The default is applied only on
						' the first read.
						e = New JoinCondition("PadraoCobrancaOriginal_vcr", Parameters.PadraoCobrancaOriginal_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						' The lookup above only hits if the condition is found again under the
						' same key. Keep the key that is tested, the key that is read and the name
						' passed to the constructor as the same literal.
						_clause.AddJoinCondition(e)
					End If
					' On the miss branch, e is the same object that was just passed to
					' AddJoinCondition, not a second instance.
					Return e
				End Get	
			End Property
	
			''' <summary>
			''' Worked trace: with _clause.JoinConditions empty, the first read finds no UsrCad_vcr
			''' key, so it builds a condition and adds it. A second read finds the key and returns
			''' that entry without building another.
			''' </summary>
			Public ReadOnly Property UsrCad_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					' ContainsKey and the indexer on the next line are two lookups on the same
					' key. Nothing between them changes _clause within this getter.
					If _clause.JoinConditions.ContainsKey("UsrCad_vcr") Then
						e = _clause.JoinConditions("UsrCad_vcr")
					Else
						' Apart from the name literal, Parameters.UsrCad_vcr is the only argument
						' that varies by column. The remaining arguments are the same in every
						' property of this class.
						e = New JoinCondition("UsrCad_vcr", Parameters.UsrCad_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						' Registration happens before Return, so by the time the caller holds e,
						' _clause already contains it.
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			''' <summary>
			''' DataCad_vcr follows the same path. A read meant only to inspect the condition still
			''' adds it to the join on first access.
			''' </summary>
			Public ReadOnly Property DataCad_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataCad_vcr") Then
						e = _clause.JoinConditions("DataCad_vcr")
					Else
						e = New JoinCondition("DataCad_vcr", Parameters.DataCad_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			''' <summary>
			''' Reading UsrExclusao_vcr adds only its own key on a miss. Entries that other
			''' properties created in _clause are neither read nor altered.
			''' </summary>
			Public ReadOnly Property UsrExclusao_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("UsrExclusao_vcr") Then
						e = _clause.JoinConditions("UsrExclusao_vcr")
					Else
						e = New JoinCondition("UsrExclusao_vcr", Parameters.UsrExclusao_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			''' <summary>
			''' The table-name argument is the same literal in every property, so each condition
			''' made here names VendaCarteiraReceberRecebida, whatever alias the join was found
			''' under.
			''' </summary>
			Public ReadOnly Property TipoExclusao_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("TipoExclusao_vcr") Then
						e = _clause.JoinConditions("TipoExclusao_vcr")
					Else
						e = New JoinCondition("TipoExclusao_vcr", Parameters.TipoExclusao_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			''' <summary>
			''' If a condition named Valor_vcr reached _clause.JoinConditions by some other route
			''' before this read, that entry is returned and this getter creates nothing.
			''' </summary>
			Public ReadOnly Property Valor_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("Valor_vcr") Then
						e = _clause.JoinConditions("Valor_vcr")
					Else
						e = New JoinCondition("Valor_vcr", Parameters.Valor_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			''' <summary>
			''' The order of reads sets the order of AddJoinCondition calls. Reading Valor_vcr and
			''' then ValorPrincipalPrice_vcr on an empty clause adds two conditions, with Valor_vcr
			''' first.
			''' </summary>
			Public ReadOnly Property ValorPrincipalPrice_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValorPrincipalPrice_vcr") Then
						e = _clause.JoinConditions("ValorPrincipalPrice_vcr")
					Else
						e = New JoinCondition("ValorPrincipalPrice_vcr", Parameters.ValorPrincipalPrice_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			''' <summary>
			''' The getter takes no input. Its column is fixed by the literal, so there is no empty
			''' or null argument to handle, only the state of _clause.
			''' </summary>
			Public ReadOnly Property CapJuros_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("CapJuros_vcr") Then
						e = _clause.JoinConditions("CapJuros_vcr")
					Else
						e = New JoinCondition("CapJuros_vcr", Parameters.CapJuros_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			''' <summary>
			''' VlJurosParc_vcr and VlJurosParcEmb_vcr differ only by a suffix. Keys are compared as
			''' whole strings, so each column keeps its own entry and its own Parameters binding.
			''' </summary>
			Public ReadOnly Property VlJurosParc_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlJurosParc_vcr") Then
						e = _clause.JoinConditions("VlJurosParc_vcr")
					Else
						e = New JoinCondition("VlJurosParc_vcr", Parameters.VlJurosParc_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			''' <summary>
			''' Count example: reading ValorJurosPrice_vcr three times builds one condition on the
			''' first read. The other two reads take the ContainsKey branch.
			''' </summary>
			Public ReadOnly Property ValorJurosPrice_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValorJurosPrice_vcr") Then
						e = _clause.JoinConditions("ValorJurosPrice_vcr")
					Else
						e = New JoinCondition("ValorJurosPrice_vcr", Parameters.ValorJurosPrice_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			Public ReadOnly Property VlJurosParcEmb_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlJurosParcEmb_vcr") Then
						e = _clause.JoinConditions("VlJurosParcEmb_vcr")
					Else
						e = New JoinCondition("VlJurosParcEmb_vcr", Parameters.VlJurosParcEmb_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			''' <summary>
			''' Nothing in this getter resets or removes a condition. Once CapCorrecao_vcr is in
			''' _clause, later reads here keep returning that entry.
			''' </summary>
			Public ReadOnly Property CapCorrecao_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("CapCorrecao_vcr") Then
						e = _clause.JoinConditions("CapCorrecao_vcr")
					Else
						e = New JoinCondition("CapCorrecao_vcr", Parameters.CapCorrecao_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			Public ReadOnly Property VlCorrecao_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlCorrecao_vcr") Then
						e = _clause.JoinConditions("VlCorrecao_vcr")
					Else
						e = New JoinCondition("VlCorrecao_vcr", Parameters.VlCorrecao_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			Public ReadOnly Property VlCorrecaoEmb_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlCorrecaoEmb_vcr") Then
						e = _clause.JoinConditions("VlCorrecaoEmb_vcr")
					Else
						e = New JoinCondition("VlCorrecaoEmb_vcr", Parameters.VlCorrecaoEmb_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			''' <summary>
			''' Operand.Equal is passed as a fixed argument, so this getter offers no way to choose
			''' another comparison for CapMulta_vcr.
			''' </summary>
			Public ReadOnly Property CapMulta_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("CapMulta_vcr") Then
						e = _clause.JoinConditions("CapMulta_vcr")
					Else
						e = New JoinCondition("CapMulta_vcr", Parameters.CapMulta_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			Public ReadOnly Property VlMulta_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlMulta_vcr") Then
						e = _clause.JoinConditions("VlMulta_vcr")
					Else
						e = New JoinCondition("VlMulta_vcr", Parameters.VlMulta_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			''' <summary>
			''' CapJuros_vcr and CapJurosAtr_vcr register under different keys and bind different
			''' Parameters members, so reading one does not satisfy the lookup for the other.
			''' </summary>
			Public ReadOnly Property CapJurosAtr_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("CapJurosAtr_vcr") Then
						e = _clause.JoinConditions("CapJurosAtr_vcr")
					Else
						e = New JoinCondition("CapJurosAtr_vcr", Parameters.CapJurosAtr_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			''' <summary>
			''' VlJuros_vcr is looked up by its exact key. It does not read or alter the
			''' VlJurosParc_vcr or VlJurosParcEmb_vcr entries that share its prefix.
			''' </summary>
			Public ReadOnly Property VlJuros_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlJuros_vcr") Then
						e = _clause.JoinConditions("VlJuros_vcr")
					Else
						e = New JoinCondition("VlJuros_vcr", Parameters.VlJuros_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			Public ReadOnly Property CapCorrecaoAtr_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("CapCorrecaoAtr_vcr") Then
						e = _clause.JoinConditions("CapCorrecaoAtr_vcr")
					Else
						e = New JoinCondition("CapCorrecaoAtr_vcr", Parameters.CapCorrecaoAtr_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			Public ReadOnly Property VlCorrecaoAtr_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlCorrecaoAtr_vcr") Then
						e = _clause.JoinConditions("VlCorrecaoAtr_vcr")
					Else
						e = New JoinCondition("VlCorrecaoAtr_vcr", Parameters.VlCorrecaoAtr_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			''' <summary>
			''' Parameters.CapDescontoAntec_vcr is evaluated only when the key is missing. A read
			''' after registration does not touch Parameters at all.
			''' </summary>
			Public ReadOnly Property CapDescontoAntec_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("CapDescontoAntec_vcr") Then
						e = _clause.JoinConditions("CapDescontoAntec_vcr")
					Else
						e = New JoinCondition("CapDescontoAntec_vcr", Parameters.CapDescontoAntec_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			''' <summary>
			''' The literals are used exactly as written. The Vlr prefix here and the Val prefix in
			''' ValDescontoCusta_vcr are both part of their keys.
			''' </summary>
			Public ReadOnly Property VlrDescAdiant_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlrDescAdiant_vcr") Then
						e = _clause.JoinConditions("VlrDescAdiant_vcr")
					Else
						e = New JoinCondition("VlrDescAdiant_vcr", Parameters.VlrDescAdiant_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			Public ReadOnly Property CapTaxaBol_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("CapTaxaBol_vcr") Then
						e = _clause.JoinConditions("CapTaxaBol_vcr")
					Else
						e = New JoinCondition("CapTaxaBol_vcr", Parameters.CapTaxaBol_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			Public ReadOnly Property VlTaxaBol_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("VlTaxaBol_vcr") Then
						e = _clause.JoinConditions("VlTaxaBol_vcr")
					Else
						e = New JoinCondition("VlTaxaBol_vcr", Parameters.VlTaxaBol_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			''' <summary>
			''' CapDescontoCusta_vcr and ValDescontoCusta_vcr differ only in their prefix and
			''' register as two separate conditions.
			''' </summary>
			Public ReadOnly Property CapDescontoCusta_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("CapDescontoCusta_vcr") Then
						e = _clause.JoinConditions("CapDescontoCusta_vcr")
					Else
						e = New JoinCondition("CapDescontoCusta_vcr", Parameters.CapDescontoCusta_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			Public ReadOnly Property ValDescontoCusta_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValDescontoCusta_vcr") Then
						e = _clause.JoinConditions("ValDescontoCusta_vcr")
					Else
						e = New JoinCondition("ValDescontoCusta_vcr", Parameters.ValDescontoCusta_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			Public ReadOnly Property ValDescontoImposto_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValDescontoImposto_vcr") Then
						e = _clause.JoinConditions("ValDescontoImposto_vcr")
					Else
						e = New JoinCondition("ValDescontoImposto_vcr", Parameters.ValDescontoImposto_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			''' <summary>
			''' Like every other column property, CapRepasse_vcr builds its condition with the fixed
			''' arguments and keeps whatever entry is already stored under its key.
			''' </summary>
			Public ReadOnly Property CapRepasse_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("CapRepasse_vcr") Then
						e = _clause.JoinConditions("CapRepasse_vcr")
					Else
						e = New JoinCondition("CapRepasse_vcr", Parameters.CapRepasse_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			Public ReadOnly Property CapAcrescimo_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("CapAcrescimo_vcr") Then
						e = _clause.JoinConditions("CapAcrescimo_vcr")
					Else
						e = New JoinCondition("CapAcrescimo_vcr", Parameters.CapAcrescimo_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			Public ReadOnly Property CapDesconto_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("CapDesconto_vcr") Then
						e = _clause.JoinConditions("CapDesconto_vcr")
					Else
						e = New JoinCondition("CapDesconto_vcr", Parameters.CapDesconto_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			''' <summary>
			''' CapDescontoCondicional_vcr and CapDesconto_vcr are separate keys. The longer name
			''' never matches the shorter one's entry, in either direction.
			''' </summary>
			Public ReadOnly Property CapDescontoCondicional_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("CapDescontoCondicional_vcr") Then
						e = _clause.JoinConditions("CapDescontoCondicional_vcr")
					Else
						e = New JoinCondition("CapDescontoCondicional_vcr", Parameters.CapDescontoCondicional_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			''' <summary>
			''' Data_vcr and DataCad_vcr are distinct keys, because the dictionary lookup does not
			''' match partial names.
			''' </summary>
			Public ReadOnly Property Data_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					If _clause.JoinConditions.ContainsKey("Data_vcr") Then
						e = _clause.JoinConditions("Data_vcr")
					Else
						e = New JoinCondition("Data_vcr", Parameters.Data_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
			''' <summary>
			''' A new column in the table needs a property of this same shape, with its own name
			''' literal and matching Parameters member. The literal must also be unique among the
			''' properties here, so that two columns never share one registered condition.
			''' </summary>
			Public ReadOnly Property StatusEnvioParcelaFidc_vcr() As JoinCondition			
				Get
					Dim e As JoinCondition
					' Reading StatusEnvioParcelaFidc_vcr registers it on first access, in the same
					' way as the columns above.
					If _clause.JoinConditions.ContainsKey("StatusEnvioParcelaFidc_vcr") Then
						e = _clause.JoinConditions("StatusEnvioParcelaFidc_vcr")
					Else
						e = New JoinCondition("StatusEnvioParcelaFidc_vcr", Parameters.StatusEnvioParcelaFidc_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteiraReceberRecebida")
						_clause.AddJoinCondition(e)
					End If
					Return e
				End Get	
			End Property
	
		End Class
		
	End Class
	
	''' <summary>
	''' This setting hides the proxy from COM clients even when the rest of the assembly is exposed
	''' to COM.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		
		''' <summary>
		''' The proxy declares no fields. All alias entries live in the ListJoinsParameter base, so
		''' a new proxy starts with whatever the base constructor sets up.
		''' </summary>
		Public Sub New()
		End Sub
		
		''' <summary>
		''' If JoinedAlias was never registered, this returns Nothing instead of throwing. Callers
		''' must check the result before reading any column property from it.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Contains is checked first, so an unknown alias yields Nothing rather than
				' depending on how MyBase.Item handles a missing key.
				If MyBase.Contains(JoinedAlias) Then
					' A fresh JoinClause is built around the stored join on every lookup. The
					' proxy keeps no wrapper of its own between calls.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' Unlike the column properties, which add an entry on a miss, a miss here
					' leaves the base list unchanged.
					Return Nothing
				End If
			End Get
		End Property
		
		
	End Class
	
	
End Class
