' Lets query code add equality join conditions on columns of the EmpFiscal table by reading
' properties instead of building conditions by hand. JoinsProxy takes an alias, looks up the
' stored JoinParameter through its ListJoinsParameter base, and wraps it in a new JoinClause.
' JoinClause properties cache the JoinCondition they get from their TearOff member in a private
' field. TearOffJoinParameter gets or creates each condition in the JoinParameter's JoinConditions
' dictionary, keyed by column name, and that dictionary is the state they share. Reading a
' property is what adds a condition, so a column's property must be read before the clause's
' conditions are used.
Imports System
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _EmpFiscal
	Inherits SqlClientEntity

	Partial Public Class JoinClause

   		#Region "TearOff's"
		''' <summary>
		''' This type is marked not visible to COM, so COM clients cannot see it even if the
		''' assembly as a whole is COM-visible.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			''' <summary>
			''' All properties below read from and add to this parameter's JoinConditions
			''' dictionary, and the tear-off keeps no conditions of its own. There is no check for
			''' Nothing, so a Nothing clause fails on the first property read.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				' The constructor only keeps the clause and reads nothing from it, so each
				' property checks JoinConditions when it is read. Conditions that other code added
				' to the clause before or after this point are therefore seen too.
				_clause = clause
			End Sub

			''' <summary>
			''' Every property in this class follows the same get-or-create pattern. They differ
			''' only in the column name and the matching Parameters entry.
			''' </summary>
			Public ReadOnly Property Empresa_efisc() As JoinCondition
				Get
					' Reading any of these properties has a side effect. A lookup that misses adds
					' a condition to the clause, so just touching a column here puts it into the
					' join.
					If _clause.JoinConditions.ContainsKey("Empresa_efisc") Then
						' A hit adds nothing and leaves the clause's condition count as it was.
						' The dictionary is read twice on this path, once by ContainsKey and once
						' by the indexer, with the same literal key.
						Return _clause.JoinConditions("Empresa_efisc")
					Else
						' Only the first read of a column builds its condition, with Equal as the
						' operand and "EmpFiscal" as the table. The name string here, the
						' ContainsKey key and the indexer key must stay identical. If they differ,
						' the lookup always misses and every read registers one more condition on
						' the clause.
						Dim where As JoinCondition = New JoinCondition("Empresa_efisc", _EmpFiscal.Parameters.Empresa_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						' Registering before returning lets the next read find and return this
						' same object instead of building a second one. That holds for this
						' tear-off and for any other tear-off over the same JoinParameter.
						Me._clause.AddJoinCondition(where)
						' The first read returns the condition it has just built, and that is the
						' same object AddJoinCondition received.
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Traced on an empty JoinConditions: the first read of RegTributario_efisc misses,
			''' builds one condition around _EmpFiscal.Parameters.RegTributario_efisc and registers
			''' it. A second read takes the ContainsKey branch and adds nothing, so the clause ends
			''' with one condition for this column, not two.
			''' </summary>
			Public ReadOnly Property RegTributario_efisc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("RegTributario_efisc") Then
						Return _clause.JoinConditions("RegTributario_efisc")
					Else
						' Apart from the column name and the Parameters entry, the arguments here
						' (the empty string, Equal, False, Nothing and "EmpFiscal") are the same
						' in every property of this tear-off.
						Dim where As JoinCondition = New JoinCondition("RegTributario_efisc", _EmpFiscal.Parameters.RegTributario_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Each column has its own key. Reading IdentificadorSCP_efisc and then Empresa_efisc
			''' leaves two separate conditions in the clause, and reads of different columns never
			''' replace one another.
			''' </summary>
			Public ReadOnly Property IdentificadorSCP_efisc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("IdentificadorSCP_efisc") Then
						Return _clause.JoinConditions("IdentificadorSCP_efisc")
					Else
						' Renaming a column means changing three string literals together with the
						' matching Parameters member. The compiler checks only the Parameters
						' member, never the strings.
						Dim where As JoinCondition = New JoinCondition("IdentificadorSCP_efisc", _EmpFiscal.Parameters.IdentificadorSCP_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Nothing in this class removes or replaces a condition once it has been added. A
			''' column touched here stays registered on the clause as far as this tear-off is
			''' concerned.
			''' </summary>
			Public ReadOnly Property TipoEscrituracao_efisc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("TipoEscrituracao_efisc") Then
						Return _clause.JoinConditions("TipoEscrituracao_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("TipoEscrituracao_efisc", _EmpFiscal.Parameters.TipoEscrituracao_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' The getter takes no arguments and the operand is fixed at Equal when the condition
			''' is built, so each condition it creates compares for equality.
			''' </summary>
			Public ReadOnly Property BuscaReceitaSPED_efisc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("BuscaReceitaSPED_efisc") Then
						Return _clause.JoinConditions("BuscaReceitaSPED_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("BuscaReceitaSPED_efisc", _EmpFiscal.Parameters.BuscaReceitaSPED_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Follows the same get-or-create steps. The only per-column inputs are the literal
			''' name and _EmpFiscal.Parameters.ReceitaValFuturoSPED_efisc.
			''' </summary>
			Public ReadOnly Property ReceitaValFuturoSPED_efisc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ReceitaValFuturoSPED_efisc") Then
						Return _clause.JoinConditions("ReceitaValFuturoSPED_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("ReceitaValFuturoSPED_efisc", _EmpFiscal.Parameters.ReceitaValFuturoSPED_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Reading this property only to inspect the condition still registers it. Code that
			''' needs to check whether CodigoArb_efisc is already joined, without adding it, has to
			''' ask JoinConditions directly.
			''' </summary>
			Public ReadOnly Property CodigoArb_efisc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CodigoArb_efisc") Then
						Return _clause.JoinConditions("CodigoArb_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("CodigoArb_efisc", _EmpFiscal.Parameters.CodigoArb_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property CodigoCMC_efisc() As JoinCondition
				Get
					' A miss here and a hit on a later read return objects of the same
					' JoinCondition type, so callers cannot tell from the result whether this read
					' added the condition.
					If _clause.JoinConditions.ContainsKey("CodigoCMC_efisc") Then
						Return _clause.JoinConditions("CodigoCMC_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("CodigoCMC_efisc", _EmpFiscal.Parameters.CodigoCMC_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property NumApiEntrada_efisc() As JoinCondition
				Get
					' NumApiEntrada_efisc and NumApiEntradaServ_efisc are different keys. The
					' lookup uses the whole string, so one column's condition never answers for
					' the other.
					If _clause.JoinConditions.ContainsKey("NumApiEntrada_efisc") Then
						Return _clause.JoinConditions("NumApiEntrada_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("NumApiEntrada_efisc", _EmpFiscal.Parameters.NumApiEntrada_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property NumApiSaida_efisc() As JoinCondition
				Get
					' As with the entrada column above, NumApiSaida_efisc and
					' NumApiSaidaServ_efisc are registered separately and can both be present in
					' one clause.
					If _clause.JoinConditions.ContainsKey("NumApiSaida_efisc") Then
						Return _clause.JoinConditions("NumApiSaida_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("NumApiSaida_efisc", _EmpFiscal.Parameters.NumApiSaida_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' The getter's code does not depend on what the column holds. Only the name string and
			''' the Parameters entry change from one property to the next.
			''' </summary>
			Public ReadOnly Property PorcCreditoSimplesNacional_efisc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("PorcCreditoSimplesNacional_efisc") Then
						Return _clause.JoinConditions("PorcCreditoSimplesNacional_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("PorcCreditoSimplesNacional_efisc", _EmpFiscal.Parameters.PorcCreditoSimplesNacional_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' The outer JoinClause caches this property's result. On a given JoinClause, this
			''' getter is normally reached once, on the first read through that cache.
			''' </summary>
			Public ReadOnly Property IndObrigatoriedadeECD_efisc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("IndObrigatoriedadeECD_efisc") Then
						Return _clause.JoinConditions("IndObrigatoriedadeECD_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("IndObrigatoriedadeECD_efisc", _EmpFiscal.Parameters.IndObrigatoriedadeECD_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Reached from JoinClause.EnviarEFDReinf_efisc on that property's first read, and from
			''' direct tear-off callers on every read.
			''' </summary>
			Public ReadOnly Property EnviarEFDReinf_efisc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("EnviarEFDReinf_efisc") Then
						Return _clause.JoinConditions("EnviarEFDReinf_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("EnviarEFDReinf_efisc", _EmpFiscal.Parameters.EnviarEFDReinf_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' A miss registers the condition before it is returned. An exception thrown from
			''' AddJoinCondition would therefore escape before the caller gets a condition.
			''' </summary>
			Public ReadOnly Property DataInicioValidadeReinf_efisc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DataInicioValidadeReinf_efisc") Then
						Return _clause.JoinConditions("DataInicioValidadeReinf_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("DataInicioValidadeReinf_efisc", _EmpFiscal.Parameters.DataInicioValidadeReinf_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Same pattern. The key, the constructor's name argument and the indexer key are all
			''' "TipoAmbienteReinf_efisc" and must remain equal.
			''' </summary>
			Public ReadOnly Property TipoAmbienteReinf_efisc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("TipoAmbienteReinf_efisc") Then
						Return _clause.JoinConditions("TipoAmbienteReinf_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("TipoAmbienteReinf_efisc", _EmpFiscal.Parameters.TipoAmbienteReinf_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Reading ContabilizaPagadora_efisc once through the JoinClause cache and once
			''' directly on the tear-off goes to the same JoinConditions entry. The dictionary is
			''' the shared state, not the cache.
			''' </summary>
			Public ReadOnly Property ContabilizaPagadora_efisc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ContabilizaPagadora_efisc") Then
						Return _clause.JoinConditions("ContabilizaPagadora_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("ContabilizaPagadora_efisc", _EmpFiscal.Parameters.ContabilizaPagadora_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Table name "EmpFiscal" is passed as the last argument here as in every other
			''' property. The table is not taken from the JoinParameter.
			''' </summary>
			Public ReadOnly Property TipoContribuinteICMS_efisc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("TipoContribuinteICMS_efisc") Then
						Return _clause.JoinConditions("TipoContribuinteICMS_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("TipoContribuinteICMS_efisc", _EmpFiscal.Parameters.TipoContribuinteICMS_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property NumApiEntradaServ_efisc() As JoinCondition
				Get
					' Keyed on the full name, so registering NumApiEntradaServ_efisc has no effect
					' on the NumApiEntrada_efisc entry, and the reverse holds as well.
					If _clause.JoinConditions.ContainsKey("NumApiEntradaServ_efisc") Then
						Return _clause.JoinConditions("NumApiEntradaServ_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("NumApiEntradaServ_efisc", _EmpFiscal.Parameters.NumApiEntradaServ_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property NumApiSaidaServ_efisc() As JoinCondition
				Get
					' Follows the get-or-create steps with
					' _EmpFiscal.Parameters.NumApiSaidaServ_efisc as the per-column parameter.
					If _clause.JoinConditions.ContainsKey("NumApiSaidaServ_efisc") Then
						Return _clause.JoinConditions("NumApiSaidaServ_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("NumApiSaidaServ_efisc", _EmpFiscal.Parameters.NumApiSaidaServ_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property SerieNFSaidaServ_efisc() As JoinCondition
				Get
					' SerieNFSaidaServ_efisc and SerieNFEntradaServ_efisc further down are
					' independent entries. The order in which the properties appear here has no
					' effect on the dictionary.
					If _clause.JoinConditions.ContainsKey("SerieNFSaidaServ_efisc") Then
						Return _clause.JoinConditions("SerieNFSaidaServ_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("SerieNFSaidaServ_efisc", _EmpFiscal.Parameters.SerieNFSaidaServ_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property CriarDocFiscalProcApuracao_efisc() As JoinCondition
				Get
					' Same pattern. A first read on a clause that already holds other columns adds
					' exactly one more entry, so two existing entries become three.
					If _clause.JoinConditions.ContainsKey("CriarDocFiscalProcApuracao_efisc") Then
						Return _clause.JoinConditions("CriarDocFiscalProcApuracao_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("CriarDocFiscalProcApuracao_efisc", _EmpFiscal.Parameters.CriarDocFiscalProcApuracao_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property EspecieDocFiscalProcApuracao_efisc() As JoinCondition
				Get
					' Passes _EmpFiscal.Parameters.EspecieDocFiscalProcApuracao_efisc, which must
					' be the entry for this column. Pairing it with another column's name would
					' join on the wrong parameter without any error here.
					If _clause.JoinConditions.ContainsKey("EspecieDocFiscalProcApuracao_efisc") Then
						Return _clause.JoinConditions("EspecieDocFiscalProcApuracao_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("EspecieDocFiscalProcApuracao_efisc", _EmpFiscal.Parameters.EspecieDocFiscalProcApuracao_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property GerarGuiaTributoApuracao_efisc() As JoinCondition
				Get
					' Same get-or-create logic, reached from
					' JoinClause.GerarGuiaTributoApuracao_efisc on that property's first read.
					If _clause.JoinConditions.ContainsKey("GerarGuiaTributoApuracao_efisc") Then
						Return _clause.JoinConditions("GerarGuiaTributoApuracao_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("GerarGuiaTributoApuracao_efisc", _EmpFiscal.Parameters.GerarGuiaTributoApuracao_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property ParcelarPagamentoApuracao_efisc() As JoinCondition
				Get
					' Reading ParcelarPagamentoApuracao_efisc and QtdeParcelasPgtoApuracao_efisc
					' adds two independent equality conditions. The getters do not link them.
					If _clause.JoinConditions.ContainsKey("ParcelarPagamentoApuracao_efisc") Then
						Return _clause.JoinConditions("ParcelarPagamentoApuracao_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("ParcelarPagamentoApuracao_efisc", _EmpFiscal.Parameters.ParcelarPagamentoApuracao_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property QtdeParcelasPgtoApuracao_efisc() As JoinCondition
				Get
					' Same pattern, keyed on "QtdeParcelasPgtoApuracao_efisc".
					If _clause.JoinConditions.ContainsKey("QtdeParcelasPgtoApuracao_efisc") Then
						Return _clause.JoinConditions("QtdeParcelasPgtoApuracao_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("QtdeParcelasPgtoApuracao_efisc", _EmpFiscal.Parameters.QtdeParcelasPgtoApuracao_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property ValorMinimoPgtoApuracao_efisc() As JoinCondition
				Get
					' ValorMinimoPgtoApuracao_efisc and ValorMinimoPgtoRET_efisc share a prefix
					' but are different keys, each with its own Parameters entry.
					If _clause.JoinConditions.ContainsKey("ValorMinimoPgtoApuracao_efisc") Then
						Return _clause.JoinConditions("ValorMinimoPgtoApuracao_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("ValorMinimoPgtoApuracao_efisc", _EmpFiscal.Parameters.ValorMinimoPgtoApuracao_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property SerieNFEntradaServ_efisc() As JoinCondition
				Get
					' Same steps. Only the literal and
					' _EmpFiscal.Parameters.SerieNFEntradaServ_efisc distinguish this property
					' from SerieNFSaidaServ_efisc.
					If _clause.JoinConditions.ContainsKey("SerieNFEntradaServ_efisc") Then
						Return _clause.JoinConditions("SerieNFEntradaServ_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("SerieNFEntradaServ_efisc", _EmpFiscal.Parameters.SerieNFEntradaServ_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property ValorMinimoPgtoRET_efisc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("ValorMinimoPgtoRET_efisc") Then
						Return _clause.JoinConditions("ValorMinimoPgtoRET_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("ValorMinimoPgtoRET_efisc", _EmpFiscal.Parameters.ValorMinimoPgtoRET_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property CalculoICMSDesonerado_efisc() As JoinCondition
				Get
					' The last column in this tear-off follows the same rules. Adding a new column
					' means copying this block with all three literals and the Parameters member
					' changed together.
					If _clause.JoinConditions.ContainsKey("CalculoICMSDesonerado_efisc") Then
						Return _clause.JoinConditions("CalculoICMSDesonerado_efisc")
					Else
						Dim where As JoinCondition = New JoinCondition("CalculoICMSDesonerado_efisc", _EmpFiscal.Parameters.CalculoICMSDesonerado_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscal")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' This is the tear-off's only state. Every property reads and writes this parameter's
			''' JoinConditions.
			''' </summary>
			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' This is a cached front for the tear-off property of the same name. Repeated reads on one
		''' JoinClause return the same condition without another dictionary lookup.
		''' </summary>
		Public ReadOnly Property IndObrigatoriedadeECD_efisc() As JoinCondition
			Get
				' The first read stores the tear-off's condition in this field. Every later read
				' on this JoinClause returns that stored object, even if the JoinParameter's
				' dictionary changes afterwards.
				If _IndObrigatoriedadeECD_efisc_J Is Nothing Then
					' TearOff is reached only on this first read. If its getter registers a new
					' condition on the clause, that happens here and not on later reads.
					_IndObrigatoriedadeECD_efisc_J = TearOff.IndObrigatoriedadeECD_efisc
				End If
				' A stored value is returned as is. If the tear-off returned Nothing, the field
				' would stay empty and the next read would call the tear-off again.
				Return _IndObrigatoriedadeECD_efisc_J
			End Get
		End Property

		''' <summary>
		''' Traced on a new JoinClause: the field is Nothing, so the tear-off supplies the condition
		''' for EnviarEFDReinf_efisc and it is stored. A second read returns the field without
		''' touching TearOff.
		''' </summary>
		Public ReadOnly Property EnviarEFDReinf_efisc() As JoinCondition
			Get
				If _EnviarEFDReinf_efisc_J Is Nothing Then
					_EnviarEFDReinf_efisc_J = TearOff.EnviarEFDReinf_efisc
				End If
				Return _EnviarEFDReinf_efisc_J
			End Get
		End Property

		''' <summary>
		''' The cache field belongs to this JoinClause instance. Two JoinClause objects from two
		''' JoinsProxy lookups keep separate caches even for the same alias.
		''' </summary>
		Public ReadOnly Property DataInicioValidadeReinf_efisc() As JoinCondition
			Get
				If _DataInicioValidadeReinf_efisc_J Is Nothing Then
					_DataInicioValidadeReinf_efisc_J = TearOff.DataInicioValidadeReinf_efisc
				End If
				Return _DataInicioValidadeReinf_efisc_J
			End Get
		End Property

		''' <summary>
		''' Only reading a property reaches the tear-off, so columns in this group whose properties
		''' are never read never pass through it.
		''' </summary>
		Public ReadOnly Property TipoAmbienteReinf_efisc() As JoinCondition
			Get
				If _TipoAmbienteReinf_efisc_J Is Nothing Then
					_TipoAmbienteReinf_efisc_J = TearOff.TipoAmbienteReinf_efisc
				End If
				Return _TipoAmbienteReinf_efisc_J
			End Get
		End Property

		''' <summary>
		''' Same caching as the properties above. The field is filled once and then returned
		''' unchanged.
		''' </summary>
		Public ReadOnly Property ContabilizaPagadora_efisc() As JoinCondition
			Get
				If _ContabilizaPagadora_efisc_J Is Nothing Then
					_ContabilizaPagadora_efisc_J = TearOff.ContabilizaPagadora_efisc
				End If
				Return _ContabilizaPagadora_efisc_J
			End Get
		End Property

		Public ReadOnly Property TipoContribuinteICMS_efisc() As JoinCondition
			Get
				' The Is Nothing test is the only guard. Nothing else in this getter fills or
				' resets _TipoContribuinteICMS_efisc_J.
				If _TipoContribuinteICMS_efisc_J Is Nothing Then
					_TipoContribuinteICMS_efisc_J = TearOff.TipoContribuinteICMS_efisc
				End If
				Return _TipoContribuinteICMS_efisc_J
			End Get
		End Property

		Public ReadOnly Property NumApiEntradaServ_efisc() As JoinCondition
			Get
				' Same caching. The tear-off's lookup and any registration happen only on the
				' first read on this instance.
				If _NumApiEntradaServ_efisc_J Is Nothing Then
					_NumApiEntradaServ_efisc_J = TearOff.NumApiEntradaServ_efisc
				End If
				Return _NumApiEntradaServ_efisc_J
			End Get
		End Property

		Public ReadOnly Property NumApiSaidaServ_efisc() As JoinCondition
			Get
				' Caches TearOff.NumApiSaidaServ_efisc. NumApiSaida_efisc has no cached property
				' among those shown in this class.
				If _NumApiSaidaServ_efisc_J Is Nothing Then
					_NumApiSaidaServ_efisc_J = TearOff.NumApiSaidaServ_efisc
				End If
				Return _NumApiSaidaServ_efisc_J
			End Get
		End Property

		Public ReadOnly Property SerieNFSaidaServ_efisc() As JoinCondition
			Get
				' Same caching. A condition swapped in the dictionary after the first read is not
				' seen here.
				If _SerieNFSaidaServ_efisc_J Is Nothing Then
					_SerieNFSaidaServ_efisc_J = TearOff.SerieNFSaidaServ_efisc
				End If
				Return _SerieNFSaidaServ_efisc_J
			End Get
		End Property

		Public ReadOnly Property CriarDocFiscalProcApuracao_efisc() As JoinCondition
			Get
				' Same lazy fill, once per JoinClause instance.
				If _CriarDocFiscalProcApuracao_efisc_J Is Nothing Then
					_CriarDocFiscalProcApuracao_efisc_J = TearOff.CriarDocFiscalProcApuracao_efisc
				End If
				Return _CriarDocFiscalProcApuracao_efisc_J
			End Get
		End Property

		Public ReadOnly Property EspecieDocFiscalProcApuracao_efisc() As JoinCondition
			Get
				' Same caching of the tear-off's result in _EspecieDocFiscalProcApuracao_efisc_J.
				If _EspecieDocFiscalProcApuracao_efisc_J Is Nothing Then
					_EspecieDocFiscalProcApuracao_efisc_J = TearOff.EspecieDocFiscalProcApuracao_efisc
				End If
				Return _EspecieDocFiscalProcApuracao_efisc_J
			End Get
		End Property

		Public ReadOnly Property GerarGuiaTributoApuracao_efisc() As JoinCondition
			Get
				' No property in this class clears the cache field, so the result is never fetched
				' again after the first read.
				If _GerarGuiaTributoApuracao_efisc_J Is Nothing Then
					_GerarGuiaTributoApuracao_efisc_J = TearOff.GerarGuiaTributoApuracao_efisc
				End If
				Return _GerarGuiaTributoApuracao_efisc_J
			End Get
		End Property

		Public ReadOnly Property ParcelarPagamentoApuracao_efisc() As JoinCondition
			Get
				' Same caching. The first read may add the column's condition through the
				' tear-off.
				If _ParcelarPagamentoApuracao_efisc_J Is Nothing Then
					_ParcelarPagamentoApuracao_efisc_J = TearOff.ParcelarPagamentoApuracao_efisc
				End If
				Return _ParcelarPagamentoApuracao_efisc_J
			End Get
		End Property

		Public ReadOnly Property QtdeParcelasPgtoApuracao_efisc() As JoinCondition
			Get
				' Same caching, filled once from TearOff.QtdeParcelasPgtoApuracao_efisc.
				If _QtdeParcelasPgtoApuracao_efisc_J Is Nothing Then
					_QtdeParcelasPgtoApuracao_efisc_J = TearOff.QtdeParcelasPgtoApuracao_efisc
				End If
				Return _QtdeParcelasPgtoApuracao_efisc_J
			End Get
		End Property

		Public ReadOnly Property ValorMinimoPgtoApuracao_efisc() As JoinCondition
			Get
				' Same caching. This field is separate from the one for ValorMinimoPgtoRET_efisc.
				If _ValorMinimoPgtoApuracao_efisc_J Is Nothing Then
					_ValorMinimoPgtoApuracao_efisc_J = TearOff.ValorMinimoPgtoApuracao_efisc
				End If
				Return _ValorMinimoPgtoApuracao_efisc_J
			End Get
		End Property

		Public ReadOnly Property SerieNFEntradaServ_efisc() As JoinCondition
			Get
				' Same caching of the tear-off's condition.
				If _SerieNFEntradaServ_efisc_J Is Nothing Then
					_SerieNFEntradaServ_efisc_J = TearOff.SerieNFEntradaServ_efisc
				End If
				Return _SerieNFEntradaServ_efisc_J
			End Get
		End Property

		Public ReadOnly Property ValorMinimoPgtoRET_efisc() As JoinCondition
			Get
				' Same caching, filled from TearOff.ValorMinimoPgtoRET_efisc.
				If _ValorMinimoPgtoRET_efisc_J Is Nothing Then
					_ValorMinimoPgtoRET_efisc_J = TearOff.ValorMinimoPgtoRET_efisc
				End If
				Return _ValorMinimoPgtoRET_efisc_J
			End Get
		End Property

		Public ReadOnly Property CalculoICMSDesonerado_efisc() As JoinCondition
			Get
				' Same caching. On its first read this property goes through the tear-off's last
				' getter.
				If _CalculoICMSDesonerado_efisc_J Is Nothing Then
					_CalculoICMSDesonerado_efisc_J = TearOff.CalculoICMSDesonerado_efisc
				End If
				Return _CalculoICMSDesonerado_efisc_J
			End Get
		End Property

	End Class
	
    ''' <summary>
    ''' Like the tear-off, this proxy is not visible to COM clients.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy 
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Each call wraps the stored parameter in a new JoinClause, so that clause's cached
        ''' condition fields start empty every time. Keep the returned clause if repeated reads must
        ''' hit its cache rather than go back through the tear-off.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first so an unknown alias yields Nothing rather than
                ' whatever the base indexer does for a missing key.
                If (MyBase.Contains(JoinedAlias)) Then
                    ' MyBase.Item is reached only after Contains succeeds. Traced: reading
                    ' proxy("x") twice gives two different JoinClause objects, each with empty
                    ' cache fields, both built from what MyBase.Item returns for "x".
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                ' Callers must test the result for Nothing before reading a column from it.
                ' Chaining a property straight off an unknown alias raises a
                ' NullReferenceException.
                Return Nothing
            End Get
        End Property
    End Class
    
End Class
