' Supplies a read-only property for each of a further run of NotasFiscais columns on the nested
' TearOffJoinParameter class, returning that column's join condition and creating it on first use.
' Each getter looks the column name up in the JoinConditions dictionary of the shared _clause. If
' it is absent, the getter builds a JoinCondition from the matching Parameters entry, the Equal
' operand and the table name "NotasFiscais", registers it through AddJoinCondition and returns it.
' Later reads therefore return the stored object, so settings made on it build up in the clause.
' JoinsProxy separately turns an alias lookup in a join list into a JoinClause wrapper, or into
' Nothing when the alias is absent.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _NotasFiscais
	Inherits SqlClientEntity

	Partial Public Class JoinClause

		Partial Public Class TearOffJoinParameter

#Region "IndPag_nf"

			''' <summary>
			''' Appends JoinCondition for for "IndPag_nf" column.
			''' </summary>
			Public ReadOnly Property IndPag_nf() As JoinCondition
				Get
					' Holds either the condition already registered for IndPag_nf or a freshly
					' built one; both branches assign it before the Return, so it is never
					' returned unset.
					Dim where As JoinCondition
					' Get-or-create: the first read of IndPag_nf finds no key and builds a
					' condition, and a second read finds the key and hands back that same
					' instance, so repeated reads never add a duplicate.
					If _clause.JoinConditions.ContainsKey("IndPag_nf") Then
						where = _clause.JoinConditions("IndPag_nf")
					Else
						' Apart from the column name and its Parameters entry, the arguments are
						' the same for every column in this file: an empty string, the Equal
						' operand, False, Nothing and the table name "NotasFiscais".
						where = New JoinCondition("IndPag_nf", Parameters.IndPag_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						' Registering before returning is what makes the lookup above succeed next
						' time; skipped, each read would build a new, separate condition and
						' _clause would never hold any of them.
						_clause.AddJoinCondition(where)
					End If

					' Both branches reach this Return with the instance kept by _clause, so
					' chained calls on the result act on the condition the clause already holds.
					Return where

				End Get

			End Property

#End Region

#Region "CNAE_nf"

			''' <summary>
			''' Appends JoinCondition for for "CNAE_nf" column.
			''' </summary>
			Public ReadOnly Property CNAE_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' The lookup key, the first constructor argument below and the Parameters
					' member name are the same literal; renaming the column means changing all
					' three together.
					If _clause.JoinConditions.ContainsKey("CNAE_nf") Then
						where = _clause.JoinConditions("CNAE_nf")
					Else
						' Built only when CNAE_nf has no entry yet, so this constructor runs at
						' most once per clause for this column.
						where = New JoinCondition("CNAE_nf", Parameters.CNAE_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "RetiradaDif_nf"

			''' <summary>
			''' Appends JoinCondition for for "RetiradaDif_nf" column.
			''' </summary>
			Public ReadOnly Property RetiradaDif_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' Same get-or-create rule as IndPag_nf: only the first read of RetiradaDif_nf
					' adds a condition to _clause.
					If _clause.JoinConditions.ContainsKey("RetiradaDif_nf") Then
						where = _clause.JoinConditions("RetiradaDif_nf")
					Else
						' The Parameters entry passed here must be the RetiradaDif_nf one; pairing
						' a column name with another column's parameter would join on the wrong
						' field.
						where = New JoinCondition("RetiradaDif_nf", Parameters.RetiradaDif_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "EntregaDif_nf"

			''' <summary>
			''' Appends JoinCondition for for "EntregaDif_nf" column.
			''' </summary>
			Public ReadOnly Property EntregaDif_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' A repeated read of EntregaDif_nf returns the stored condition instead of
					' building another one.
					If _clause.JoinConditions.ContainsKey("EntregaDif_nf") Then
						where = _clause.JoinConditions("EntregaDif_nf")
					Else
						' First read only: the new EntregaDif_nf condition defaults to Equal
						' against the "NotasFiscais" table.
						where = New JoinCondition("EntregaDif_nf", Parameters.EntregaDif_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "EspecieAux_nf"

			''' <summary>
			''' Appends JoinCondition for for "EspecieAux_nf" column.
			''' </summary>
			Public ReadOnly Property EspecieAux_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' An existing EspecieAux_nf entry takes precedence, so values already set on
					' it are kept across reads.
					If _clause.JoinConditions.ContainsKey("EspecieAux_nf") Then
						where = _clause.JoinConditions("EspecieAux_nf")
					Else
						where = New JoinCondition("EspecieAux_nf", Parameters.EspecieAux_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "SerieAux_nf"

			''' <summary>
			''' Appends JoinCondition for for "SerieAux_nf" column.
			''' </summary>
			Public ReadOnly Property SerieAux_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' Looks up SerieAux_nf by its exact column-name key, since the dictionary is
					' keyed by the literal string.
					If _clause.JoinConditions.ContainsKey("SerieAux_nf") Then
						where = _clause.JoinConditions("SerieAux_nf")
					Else
						where = New JoinCondition("SerieAux_nf", Parameters.SerieAux_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						' Adding the new SerieAux_nf condition to _clause is what makes it part of
						' that clause; the local variable alone would be lost after the Return.
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "SituacaoAux_nf"

			''' <summary>
			''' Appends JoinCondition for for "SituacaoAux_nf" column.
			''' </summary>
			Public ReadOnly Property SituacaoAux_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' The SituacaoAux_nf condition is reused once present, so reading the property
					' in a loop costs one dictionary lookup per pass.
					If _clause.JoinConditions.ContainsKey("SituacaoAux_nf") Then
						where = _clause.JoinConditions("SituacaoAux_nf")
					Else
						where = New JoinCondition("SituacaoAux_nf", Parameters.SituacaoAux_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "NumFinalAux_nf"

			''' <summary>
			''' Appends JoinCondition for for "NumFinalAux_nf" column.
			''' </summary>
			Public ReadOnly Property NumFinalAux_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' For NumFinalAux_nf, the Else branch runs exactly once per clause, on the
					' first read.
					If _clause.JoinConditions.ContainsKey("NumFinalAux_nf") Then
						where = _clause.JoinConditions("NumFinalAux_nf")
					Else
						where = New JoinCondition("NumFinalAux_nf", Parameters.NumFinalAux_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "NumPagLivroAux_nf"

			''' <summary>
			''' Appends JoinCondition for for "NumPagLivroAux_nf" column.
			''' </summary>
			Public ReadOnly Property NumPagLivroAux_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' The NumPagLivroAux_nf lookup and creation use the same literal, keeping the
					' stored key and the created condition in step.
					If _clause.JoinConditions.ContainsKey("NumPagLivroAux_nf") Then
						where = _clause.JoinConditions("NumPagLivroAux_nf")
					Else
						where = New JoinCondition("NumPagLivroAux_nf", Parameters.NumPagLivroAux_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "ObejtoIsentoAux_nf"

			''' <summary>
			''' Appends JoinCondition for for "ObejtoIsentoAux_nf" column.
			''' </summary>
			Public ReadOnly Property ObejtoIsentoAux_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' The column name ObejtoIsentoAux_nf is spelled this way in the key, the
					' constructor and the Parameters member alike, so all three must match if it
					' is ever changed.
					If _clause.JoinConditions.ContainsKey("ObejtoIsentoAux_nf") Then
						where = _clause.JoinConditions("ObejtoIsentoAux_nf")
					Else
						where = New JoinCondition("ObejtoIsentoAux_nf", Parameters.ObejtoIsentoAux_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "NumMnf_nf"

			''' <summary>
			''' Appends JoinCondition for for "NumMnf_nf" column.
			''' </summary>
			Public ReadOnly Property NumMnf_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' NumMnf_nf follows the shared pattern: lookup first, build and register only
					' on a miss.
					If _clause.JoinConditions.ContainsKey("NumMnf_nf") Then
						where = _clause.JoinConditions("NumMnf_nf")
					Else
						where = New JoinCondition("NumMnf_nf", Parameters.NumMnf_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "NaturezaOperacaoAux_nf"

			''' <summary>
			''' Appends JoinCondition for for "NaturezaOperacaoAux_nf" column.
			''' </summary>
			Public ReadOnly Property NaturezaOperacaoAux_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' Reuses the NaturezaOperacaoAux_nf condition if a previous read already
					' created it.
					If _clause.JoinConditions.ContainsKey("NaturezaOperacaoAux_nf") Then
						where = _clause.JoinConditions("NaturezaOperacaoAux_nf")
					Else
						where = New JoinCondition("NaturezaOperacaoAux_nf", Parameters.NaturezaOperacaoAux_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "NumRPS_nf"

			''' <summary>
			''' Appends JoinCondition for for "NumRPS_nf" column.
			''' </summary>
			Public ReadOnly Property NumRPS_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' A first read of NumRPS_nf with nothing else set still leaves a registered
					' Equal condition in _clause.
					If _clause.JoinConditions.ContainsKey("NumRPS_nf") Then
						where = _clause.JoinConditions("NumRPS_nf")
					Else
						where = New JoinCondition("NumRPS_nf", Parameters.NumRPS_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "Estrangeiro_nf"

			''' <summary>
			''' Appends JoinCondition for for "Estrangeiro_nf" column.
			''' </summary>
			Public ReadOnly Property Estrangeiro_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' Estrangeiro_nf is checked before any object is built, so no throwaway
					' condition is created on repeat reads.
					If _clause.JoinConditions.ContainsKey("Estrangeiro_nf") Then
						where = _clause.JoinConditions("Estrangeiro_nf")
					Else
						where = New JoinCondition("Estrangeiro_nf", Parameters.Estrangeiro_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "SPEDPisCofins_nf"

			''' <summary>
			''' Appends JoinCondition for for "SPEDPisCofins_nf" column.
			''' </summary>
			Public ReadOnly Property SPEDPisCofins_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' The SPEDPisCofins_nf key lookup is case- and spelling-exact for the literal
					' used here.
					If _clause.JoinConditions.ContainsKey("SPEDPisCofins_nf") Then
						where = _clause.JoinConditions("SPEDPisCofins_nf")
					Else
						where = New JoinCondition("SPEDPisCofins_nf", Parameters.SPEDPisCofins_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "NumNfle_nf"

			''' <summary>
			''' Appends JoinCondition for for "NumNfle_nf" column.
			''' </summary>
			Public ReadOnly Property NumNfle_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' Returns the NumNfle_nf condition already held by _clause when one exists.
					If _clause.JoinConditions.ContainsKey("NumNfle_nf") Then
						where = _clause.JoinConditions("NumNfle_nf")
					Else
						where = New JoinCondition("NumNfle_nf", Parameters.NumNfle_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "IncidenciaTributaria_nf"

			''' <summary>
			''' Appends JoinCondition for for "IncidenciaTributaria_nf" column.
			''' </summary>
			Public ReadOnly Property IncidenciaTributaria_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' Creates the IncidenciaTributaria_nf condition lazily, only when first asked
					' for.
					If _clause.JoinConditions.ContainsKey("IncidenciaTributaria_nf") Then
						where = _clause.JoinConditions("IncidenciaTributaria_nf")
					Else
						where = New JoinCondition("IncidenciaTributaria_nf", Parameters.IncidenciaTributaria_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "NumRPSPrefeitura_nf"

			''' <summary>
			''' Appends JoinCondition for for "NumRPSPrefeitura_nf" column.
			''' </summary>
			Public ReadOnly Property NumRPSPrefeitura_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' NumRPSPrefeitura_nf is a separate key from NumRPS_nf, so each gets its own
					' condition.
					If _clause.JoinConditions.ContainsKey("NumRPSPrefeitura_nf") Then
						where = _clause.JoinConditions("NumRPSPrefeitura_nf")
					Else
						where = New JoinCondition("NumRPSPrefeitura_nf", Parameters.NumRPSPrefeitura_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "NumCsf_nf"

			''' <summary>
			''' Appends JoinCondition for for "NumCsf_nf" column.
			''' </summary>
			Public ReadOnly Property NumCsf_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' Same get-or-create flow for NumCsf_nf; the returned object is the one stored
					' in _clause.
					If _clause.JoinConditions.ContainsKey("NumCsf_nf") Then
						where = _clause.JoinConditions("NumCsf_nf")
					Else
						where = New JoinCondition("NumCsf_nf", Parameters.NumCsf_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "EnviarSPEDReinf_nf"

			''' <summary>
			''' Appends JoinCondition for for "EnviarSPEDReinf_nf" column.
			''' </summary>
			Public ReadOnly Property EnviarSPEDReinf_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' The EnviarSPEDReinf_nf condition is shared by every later read of this
					' property on the same clause.
					If _clause.JoinConditions.ContainsKey("EnviarSPEDReinf_nf") Then
						where = _clause.JoinConditions("EnviarSPEDReinf_nf")
					Else
						where = New JoinCondition("EnviarSPEDReinf_nf", Parameters.EnviarSPEDReinf_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "CodigoTtsr_nf"

			''' <summary>
			''' Appends JoinCondition for for "CodigoTtsr_nf" column.
			''' </summary>
			Public ReadOnly Property CodigoTtsr_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' A miss for CodigoTtsr_nf falls through to construction and registration
					' below.
					If _clause.JoinConditions.ContainsKey("CodigoTtsr_nf") Then
						where = _clause.JoinConditions("CodigoTtsr_nf")
					Else
						where = New JoinCondition("CodigoTtsr_nf", Parameters.CodigoTtsr_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "Obra_nf"

			''' <summary>
			''' Appends JoinCondition for for "Obra_nf" column.
			''' </summary>
			Public ReadOnly Property Obra_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' Obra_nf reuses any condition already registered under that name.
					If _clause.JoinConditions.ContainsKey("Obra_nf") Then
						where = _clause.JoinConditions("Obra_nf")
					Else
						where = New JoinCondition("Obra_nf", Parameters.Obra_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "MeioPagamento_nf"

			''' <summary>
			''' Appends JoinCondition for for "MeioPagamento_nf" column.
			''' </summary>
			Public ReadOnly Property MeioPagamento_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' MeioPagamento_nf and DescrMeioPagamento_nf are distinct keys, so they never
					' share a condition.
					If _clause.JoinConditions.ContainsKey("MeioPagamento_nf") Then
						where = _clause.JoinConditions("MeioPagamento_nf")
					Else
						where = New JoinCondition("MeioPagamento_nf", Parameters.MeioPagamento_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "TipoContribuinteICMS_nf"

			''' <summary>
			''' Appends JoinCondition for for "TipoContribuinteICMS_nf" column.
			''' </summary>
			Public ReadOnly Property TipoContribuinteICMS_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' TipoContribuinteICMS_nf follows the same lookup-then-create order as the
					' others; reversing it would register duplicates.
					If _clause.JoinConditions.ContainsKey("TipoContribuinteICMS_nf") Then
						where = _clause.JoinConditions("TipoContribuinteICMS_nf")
					Else
						where = New JoinCondition("TipoContribuinteICMS_nf", Parameters.TipoContribuinteICMS_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "ConsumidorFinal_nf"

			''' <summary>
			''' Appends JoinCondition for for "ConsumidorFinal_nf" column.
			''' </summary>
			Public ReadOnly Property ConsumidorFinal_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' Returns the existing ConsumidorFinal_nf condition if present, leaving
					' _clause unchanged.
					If _clause.JoinConditions.ContainsKey("ConsumidorFinal_nf") Then
						where = _clause.JoinConditions("ConsumidorFinal_nf")
					Else
						where = New JoinCondition("ConsumidorFinal_nf", Parameters.ConsumidorFinal_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "DescrMeioPagamento_nf"

			''' <summary>
			''' Appends JoinCondition for for "DescrMeioPagamento_nf" column.
			''' </summary>
			Public ReadOnly Property DescrMeioPagamento_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' DescrMeioPagamento_nf gets its own entry, separate from MeioPagamento_nf.
					If _clause.JoinConditions.ContainsKey("DescrMeioPagamento_nf") Then
						where = _clause.JoinConditions("DescrMeioPagamento_nf")
					Else
						where = New JoinCondition("DescrMeioPagamento_nf", Parameters.DescrMeioPagamento_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "Origem_nf"

			''' <summary>
			''' Appends JoinCondition for for "Origem_nf" column.
			''' </summary>
			Public ReadOnly Property Origem_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' Origem_nf is created at most once per clause through this property.
					If _clause.JoinConditions.ContainsKey("Origem_nf") Then
						where = _clause.JoinConditions("Origem_nf")
					Else
						where = New JoinCondition("Origem_nf", Parameters.Origem_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "CodigoNbs_nf"

			''' <summary>
			''' Appends JoinCondition for for "CodigoNbs_nf" column.
			''' </summary>
			Public ReadOnly Property CodigoNbs_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' The CodigoNbs_nf lookup key must keep exactly this spelling to find the
					' stored entry.
					If _clause.JoinConditions.ContainsKey("CodigoNbs_nf") Then
						where = _clause.JoinConditions("CodigoNbs_nf")
					Else
						where = New JoinCondition("CodigoNbs_nf", Parameters.CodigoNbs_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "CodigoTctn_nf"

			''' <summary>
			''' Appends JoinCondition for for "CodigoTctn_nf" column.
			''' </summary>
			Public ReadOnly Property CodigoTctn_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' A CodigoTctn_nf condition already in the clause is returned as is, not
					' rebuilt.
					If _clause.JoinConditions.ContainsKey("CodigoTctn_nf") Then
						where = _clause.JoinConditions("CodigoTctn_nf")
					Else
						where = New JoinCondition("CodigoTctn_nf", Parameters.CodigoTctn_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region

#Region "CodPesIntermediario_nf"

			''' <summary>
			''' Appends JoinCondition for for "CodPesIntermediario_nf" column.
			''' </summary>
			Public ReadOnly Property CodPesIntermediario_nf() As JoinCondition
				Get
					Dim where As JoinCondition
					' CodPesIntermediario_nf, the last column here, uses the same pattern; further
					' columns added to this class would copy the whole Get body with their own
					' name and Parameters member.
					If _clause.JoinConditions.ContainsKey("CodPesIntermediario_nf") Then
						where = _clause.JoinConditions("CodPesIntermediario_nf")
					Else
						where = New JoinCondition("CodPesIntermediario_nf", Parameters.CodPesIntermediario_nf, "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscais")
						_clause.AddJoinCondition(where)
					End If

					Return where

				End Get

			End Property

#End Region


		End Class

	End Class


	''' <summary>
	''' Keeps this proxy type out of what COM clients can see, even if the assembly itself is
	''' COM-visible.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Default indexer keyed by the join alias, so callers can write proxy("alias") and receive
		''' a JoinClause instead of the base list's own item type.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Contains is checked first, so an unknown alias never reaches the base indexer;
				' callers must test the result for Nothing before using it.
				If Contains(JoinedAlias) Then
					' A new JoinClause wrapper is built on every read, so two reads of the same
					' alias give two different wrapper objects around what the base indexer
					' returns.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' An unmatched alias produces Nothing rather than an exception.
					Return Nothing
				End If

			End Get
		End Property

	End Class

End Class
