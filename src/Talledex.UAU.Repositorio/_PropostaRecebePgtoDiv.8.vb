' Supplies, for the PropostaRecebePgtoDiv table, one join-condition accessor per column plus a
' proxy that finds a join by its alias. Each accessor in TearOffJoinParameter works on the
' JoinConditions dictionary of _clause. On first read it builds a JoinCondition for its column
' with the Equal operand, registers it through AddJoinCondition and returns it. On later reads it
' returns the entry stored under the column name instead of building another. JoinsProxy turns an
' alias into a new JoinClause wrapper, or into Nothing when the alias is not in its inherited
' list.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _PropostaRecebePgtoDiv
	Inherits SqlClientEntity

#Region "Joins Methods and Properties"

	Partial Public Class JoinClause

		Partial Public Class TearOffJoinParameter

#Region "JoinParameter TearOff's"

			''' <summary>
			''' Create-once accessor for NumPrpg_rpd. The first read finds no "NumPrpg_rpd" key, so
			''' it builds the condition, adds it to the clause and returns that new object. A second
			''' read takes the Else branch and returns whatever the dictionary holds under that key
			''' rather than constructing a second condition. Every accessor below repeats these
			''' steps for its own column.
			''' </summary>
			Public ReadOnly Property NumPrpg_rpd() As JoinCondition
				Get
					' The column name is written out separately in this check, in the constructor
					' call and in the Else lookup. A rename has to change all three together.
					If Not _clause.JoinConditions.ContainsKey("NumPrpg_rpd") Then
						' Arguments in order: column name, the outer class's parameter for that
						' column, an empty string, the Equal operand, False, Nothing and the table
						' name "PropostaRecebePgtoDiv", which has no leading underscore unlike the
						' class name. Every accessor in this region passes these same values
						' except the column name and its parameter.
						Dim where As JoinCondition = New JoinCondition("NumPrpg_rpd", _PropostaRecebePgtoDiv.Parameters.NumPrpg_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						' Registration comes before the return, so the clause already holds the
						' condition by the time the caller first touches the returned object.
						_clause.AddJoinCondition(where)
						Return where
					Else
						' No object is created on this path, so repeated reads cost only a
						' dictionary lookup.
						Return _clause.JoinConditions("NumPrpg_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' Same create-once steps, keyed by "PercentValor_rpd" and bound to
			''' Parameters.PercentValor_rpd.
			''' </summary>
			Public ReadOnly Property PercentValor_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("PercentValor_rpd") Then
						Dim where As JoinCondition = New JoinCondition("PercentValor_rpd", _PropostaRecebePgtoDiv.Parameters.PercentValor_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("PercentValor_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' Reading this property is enough to add the PercentPrinc_rpd condition to the clause,
			''' even if the caller then ignores the returned object.
			''' </summary>
			Public ReadOnly Property PercentPrinc_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("PercentPrinc_rpd") Then
						Dim where As JoinCondition = New JoinCondition("PercentPrinc_rpd", _PropostaRecebePgtoDiv.Parameters.PercentPrinc_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("PercentPrinc_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' PercentCorr_rpd and PercentCorrAtr_rpd further down use different key strings, so
			''' each gets its own condition.
			''' </summary>
			Public ReadOnly Property PercentCorr_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("PercentCorr_rpd") Then
						Dim where As JoinCondition = New JoinCondition("PercentCorr_rpd", _PropostaRecebePgtoDiv.Parameters.PercentCorr_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("PercentCorr_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' PercentJurComp_rpd and PercentJurCompEmb_rpd below are separate keys, and reading
			''' one never creates the other.
			''' </summary>
			Public ReadOnly Property PercentJurComp_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("PercentJurComp_rpd") Then
						Dim where As JoinCondition = New JoinCondition("PercentJurComp_rpd", _PropostaRecebePgtoDiv.Parameters.PercentJurComp_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("PercentJurComp_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' The PercentJurAtr_rpd condition always starts with WhereParameter.Operand.Equal.
			''' This getter offers no way to choose another operand.
			''' </summary>
			Public ReadOnly Property PercentJurAtr_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("PercentJurAtr_rpd") Then
						Dim where As JoinCondition = New JoinCondition("PercentJurAtr_rpd", _PropostaRecebePgtoDiv.Parameters.PercentJurAtr_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("PercentJurAtr_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' Being ReadOnly, the PercentMultaAtr_rpd property lets callers obtain the cached
			''' condition but never replace it through this member.
			''' </summary>
			Public ReadOnly Property PercentMultaAtr_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("PercentMultaAtr_rpd") Then
						Dim where As JoinCondition = New JoinCondition("PercentMultaAtr_rpd", _PropostaRecebePgtoDiv.Parameters.PercentMultaAtr_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("PercentMultaAtr_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' The cache for PercentAcres_rpd lives in _clause.JoinConditions, not in this
			''' tear-off. It lasts exactly as long as that dictionary does.
			''' </summary>
			Public ReadOnly Property PercentAcres_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("PercentAcres_rpd") Then
						Dim where As JoinCondition = New JoinCondition("PercentAcres_rpd", _PropostaRecebePgtoDiv.Parameters.PercentAcres_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("PercentAcres_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' Keyed by "PercentDesc_rpd", which is distinct from "PercentDescAntec_rpd",
			''' "PercentDescontoCusta_rpd" and the other discount keys.
			''' </summary>
			Public ReadOnly Property PercentDesc_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("PercentDesc_rpd") Then
						Dim where As JoinCondition = New JoinCondition("PercentDesc_rpd", _PropostaRecebePgtoDiv.Parameters.PercentDesc_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("PercentDesc_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' The PercentCorrAtr_rpd condition reaches AddJoinCondition at the moment of its first
			''' read. The order in which callers first read these properties is therefore the order
			''' in which conditions are added.
			''' </summary>
			Public ReadOnly Property PercentCorrAtr_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("PercentCorrAtr_rpd") Then
						Dim where As JoinCondition = New JoinCondition("PercentCorrAtr_rpd", _PropostaRecebePgtoDiv.Parameters.PercentCorrAtr_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("PercentCorrAtr_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' First of the Cap… accessors. As with the others, its parameter comes from the outer
			''' class's Parameters, not from this tear-off.
			''' </summary>
			Public ReadOnly Property Cap_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("Cap_rpd") Then
						Dim where As JoinCondition = New JoinCondition("Cap_rpd", _PropostaRecebePgtoDiv.Parameters.Cap_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("Cap_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' Create-once accessor for CapCorrecaoAtr_rpd, bound to Parameters.CapCorrecaoAtr_rpd.
			''' </summary>
			Public ReadOnly Property CapCorrecaoAtr_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("CapCorrecaoAtr_rpd") Then
						Dim where As JoinCondition = New JoinCondition("CapCorrecaoAtr_rpd", _PropostaRecebePgtoDiv.Parameters.CapCorrecaoAtr_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("CapCorrecaoAtr_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' CapJuros_rpd and CapJurosAtr_rpd below use different keys.
			''' </summary>
			Public ReadOnly Property CapJuros_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("CapJuros_rpd") Then
						Dim where As JoinCondition = New JoinCondition("CapJuros_rpd", _PropostaRecebePgtoDiv.Parameters.CapJuros_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("CapJuros_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' CapCorrecao_rpd is a separate entry from CapCorrecaoAtr_rpd above, even though one
			''' name is a prefix of the other.
			''' </summary>
			Public ReadOnly Property CapCorrecao_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("CapCorrecao_rpd") Then
						Dim where As JoinCondition = New JoinCondition("CapCorrecao_rpd", _PropostaRecebePgtoDiv.Parameters.CapCorrecao_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("CapCorrecao_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' On a repeat read, the CapMulta_rpd condition comes back from the Else branch without
			''' touching AddJoinCondition again.
			''' </summary>
			Public ReadOnly Property CapMulta_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("CapMulta_rpd") Then
						Dim where As JoinCondition = New JoinCondition("CapMulta_rpd", _PropostaRecebePgtoDiv.Parameters.CapMulta_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("CapMulta_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' Create-once accessor for CapJurosAtr_rpd, tied to the table name
			''' "PropostaRecebePgtoDiv" like the rest.
			''' </summary>
			Public ReadOnly Property CapJurosAtr_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("CapJurosAtr_rpd") Then
						Dim where As JoinCondition = New JoinCondition("CapJurosAtr_rpd", _PropostaRecebePgtoDiv.Parameters.CapJurosAtr_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("CapJurosAtr_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' CapAcrescimo_rpd follows the same lookup-then-create order. The ContainsKey test
			''' must run before construction, or every read would register another condition.
			''' </summary>
			Public ReadOnly Property CapAcrescimo_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("CapAcrescimo_rpd") Then
						Dim where As JoinCondition = New JoinCondition("CapAcrescimo_rpd", _PropostaRecebePgtoDiv.Parameters.CapAcrescimo_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("CapAcrescimo_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' Keyed by "CapDesconto_rpd"; the four CapDesconto… accessors that follow each use
			''' their own longer key.
			''' </summary>
			Public ReadOnly Property CapDesconto_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("CapDesconto_rpd") Then
						Dim where As JoinCondition = New JoinCondition("CapDesconto_rpd", _PropostaRecebePgtoDiv.Parameters.CapDesconto_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("CapDesconto_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' Create-once accessor for CapDescontoAntec_rpd, bound to
			''' Parameters.CapDescontoAntec_rpd.
			''' </summary>
			Public ReadOnly Property CapDescontoAntec_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("CapDescontoAntec_rpd") Then
						Dim where As JoinCondition = New JoinCondition("CapDescontoAntec_rpd", _PropostaRecebePgtoDiv.Parameters.CapDescontoAntec_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("CapDescontoAntec_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' CapTaxaBol_rpd has a Percent counterpart, PercentTaxaBol_rpd, further down with a
			''' different key and parameter.
			''' </summary>
			Public ReadOnly Property CapTaxaBol_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("CapTaxaBol_rpd") Then
						Dim where As JoinCondition = New JoinCondition("CapTaxaBol_rpd", _PropostaRecebePgtoDiv.Parameters.CapTaxaBol_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("CapTaxaBol_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' Create-once accessor for CapDescontoCusta_rpd. The column-specific part is only the
			''' key and Parameters.CapDescontoCusta_rpd.
			''' </summary>
			Public ReadOnly Property CapDescontoCusta_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("CapDescontoCusta_rpd") Then
						Dim where As JoinCondition = New JoinCondition("CapDescontoCusta_rpd", _PropostaRecebePgtoDiv.Parameters.CapDescontoCusta_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("CapDescontoCusta_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' Create-once accessor for CapDescontoCondicional_rpd. Its Percent counterpart appears
			''' near the end of the region.
			''' </summary>
			Public ReadOnly Property CapDescontoCondicional_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("CapDescontoCondicional_rpd") Then
						Dim where As JoinCondition = New JoinCondition("CapDescontoCondicional_rpd", _PropostaRecebePgtoDiv.Parameters.CapDescontoCondicional_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("CapDescontoCondicional_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' Last of the Cap… accessors, for CapRepasse_rpd.
			''' </summary>
			Public ReadOnly Property CapRepasse_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("CapRepasse_rpd") Then
						Dim where As JoinCondition = New JoinCondition("CapRepasse_rpd", _PropostaRecebePgtoDiv.Parameters.CapRepasse_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("CapRepasse_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' PercentDescAntec_rpd is read back from the dictionary on every access after the
			''' first.
			''' </summary>
			Public ReadOnly Property PercentDescAntec_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("PercentDescAntec_rpd") Then
						Dim where As JoinCondition = New JoinCondition("PercentDescAntec_rpd", _PropostaRecebePgtoDiv.Parameters.PercentDescAntec_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("PercentDescAntec_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' Create-once accessor for PercentJurCompEmb_rpd, bound to
			''' Parameters.PercentJurCompEmb_rpd.
			''' </summary>
			Public ReadOnly Property PercentJurCompEmb_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("PercentJurCompEmb_rpd") Then
						Dim where As JoinCondition = New JoinCondition("PercentJurCompEmb_rpd", _PropostaRecebePgtoDiv.Parameters.PercentJurCompEmb_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("PercentJurCompEmb_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' Create-once accessor for PercentCorrEmb_rpd, separate from PercentCorr_rpd and
			''' PercentCorrAtr_rpd.
			''' </summary>
			Public ReadOnly Property PercentCorrEmb_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("PercentCorrEmb_rpd") Then
						Dim where As JoinCondition = New JoinCondition("PercentCorrEmb_rpd", _PropostaRecebePgtoDiv.Parameters.PercentCorrEmb_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("PercentCorrEmb_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' Create-once accessor for PercentTaxaBol_rpd, registered on the first read.
			''' </summary>
			Public ReadOnly Property PercentTaxaBol_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("PercentTaxaBol_rpd") Then
						Dim where As JoinCondition = New JoinCondition("PercentTaxaBol_rpd", _PropostaRecebePgtoDiv.Parameters.PercentTaxaBol_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("PercentTaxaBol_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' ObraFiscal_rpd gets the same Equal-operand condition as the numeric-looking columns.
			''' This getter applies no type-specific setup.
			''' </summary>
			Public ReadOnly Property ObraFiscal_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("ObraFiscal_rpd") Then
						Dim where As JoinCondition = New JoinCondition("ObraFiscal_rpd", _PropostaRecebePgtoDiv.Parameters.ObraFiscal_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("ObraFiscal_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' Create-once accessor for PercentDescontoCusta_rpd, distinct from
			''' CapDescontoCusta_rpd.
			''' </summary>
			Public ReadOnly Property PercentDescontoCusta_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("PercentDescontoCusta_rpd") Then
						Dim where As JoinCondition = New JoinCondition("PercentDescontoCusta_rpd", _PropostaRecebePgtoDiv.Parameters.PercentDescontoCusta_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("PercentDescontoCusta_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' Create-once accessor for PercentDescontoImposto_rpd, bound to
			''' Parameters.PercentDescontoImposto_rpd.
			''' </summary>
			Public ReadOnly Property PercentDescontoImposto_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("PercentDescontoImposto_rpd") Then
						Dim where As JoinCondition = New JoinCondition("PercentDescontoImposto_rpd", _PropostaRecebePgtoDiv.Parameters.PercentDescontoImposto_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("PercentDescontoImposto_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' Create-once accessor for HistLancRec_rpd. The only arguments here that differ from
			''' the other accessors are the key and the parameter.
			''' </summary>
			Public ReadOnly Property HistLancRec_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("HistLancRec_rpd") Then
						Dim where As JoinCondition = New JoinCondition("HistLancRec_rpd", _PropostaRecebePgtoDiv.Parameters.HistLancRec_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("HistLancRec_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' DataContabil_rpd is built with exactly the same remaining arguments as every other
			''' column here, including the empty string and False.
			''' </summary>
			Public ReadOnly Property DataContabil_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("DataContabil_rpd") Then
						Dim where As JoinCondition = New JoinCondition("DataContabil_rpd", _PropostaRecebePgtoDiv.Parameters.DataContabil_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("DataContabil_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' Create-once accessor for ValorPrincipalPrice_rpd, keyed by its full name.
			''' </summary>
			Public ReadOnly Property ValorPrincipalPrice_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("ValorPrincipalPrice_rpd") Then
						Dim where As JoinCondition = New JoinCondition("ValorPrincipalPrice_rpd", _PropostaRecebePgtoDiv.Parameters.ValorPrincipalPrice_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("ValorPrincipalPrice_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' ValorJurosPrice_rpd and ValorPrincipalPrice_rpd above are independent entries, and
			''' reading one leaves the other absent.
			''' </summary>
			Public ReadOnly Property ValorJurosPrice_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("ValorJurosPrice_rpd") Then
						Dim where As JoinCondition = New JoinCondition("ValorJurosPrice_rpd", _PropostaRecebePgtoDiv.Parameters.ValorJurosPrice_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("ValorJurosPrice_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' Create-once accessor for PercentDescontoCondicional_rpd, distinct from
			''' CapDescontoCondicional_rpd.
			''' </summary>
			Public ReadOnly Property PercentDescontoCondicional_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("PercentDescontoCondicional_rpd") Then
						Dim where As JoinCondition = New JoinCondition("PercentDescontoCondicional_rpd", _PropostaRecebePgtoDiv.Parameters.PercentDescontoCondicional_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("PercentDescontoCondicional_rpd")
					End If
				End Get
			End Property

			''' <summary>
			''' Last accessor in the region, for NumMdr_rpd, following the same
			''' create-once-then-reuse steps as NumPrpg_rpd at the top.
			''' </summary>
			Public ReadOnly Property NumMdr_rpd() As JoinCondition
				Get
					If Not _clause.JoinConditions.ContainsKey("NumMdr_rpd") Then
						Dim where As JoinCondition = New JoinCondition("NumMdr_rpd", _PropostaRecebePgtoDiv.Parameters.NumMdr_rpd, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebePgtoDiv")
						_clause.AddJoinCondition(where)
						Return where
					Else
						Return _clause.JoinConditions("NumMdr_rpd")
					End If
				End Get
			End Property

#End Region

		End Class

	End Class

	''' <summary>
	''' ComVisible(False) keeps JoinsProxy out of the types exposed to COM, whatever the
	''' assembly-level setting.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Default indexer, so a proxy can be indexed directly with an alias. On a hit it wraps the
		''' stored item in a new JoinClause on every call, so two reads of the same alias give
		''' different wrapper objects that are not equal by reference. On a miss it returns Nothing
		''' instead of throwing, and callers must check for that before use.
		''' </summary>
		Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				' The Contains check decides between wrapping and Nothing, so MyBase.Item is only
				' read for an alias already known to be in the list.
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

#End Region

End Class
