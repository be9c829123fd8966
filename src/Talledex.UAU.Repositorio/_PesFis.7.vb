' Lets callers add equality join conditions on the columns of PesFis to a dynamic query.
' JoinsProxy looks up a stored join parameter by its alias and wraps it in a JoinClause.
' TearOffJoinParameter wraps one JoinParameter and has one read-only property per column. Each
' getter returns the JoinCondition stored under that column's key in the parameter's
' JoinConditions collection, or creates and registers one on first read. That collection is the
' only state the properties share, and reading a property changes it, so simply touching a column
' adds its condition to the join.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _PesFis
	Inherits SqlClientEntity
	
	#Region "JoinClause Class"	
	'<summary>
	' Represents the clause that is used to join myTable to another table or view.
	'</summary>	
	Partial Public Class JoinClause
		#Region "TearOffJoinParameter Class"
		
		''' <summary>
		''' ComVisible(False) keeps this nested type out of COM type libraries and interop, even if
		''' the assembly itself is marked COM-visible.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter
			''' <summary>
			''' Keeps the JoinParameter that every property reads from and adds to. Nothing here
			''' checks for Nothing, so a null clause surfaces as a NullReferenceException on the
			''' first property read, not at construction.
			''' </summary>
			Public Sub New(clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' First read with no "Cod_pf" entry builds a condition, registers it and returns it.
			''' JoinConditions grows from 0 to 1 entry. A second read finds the key and returns that
			''' same instance, so the count stays at 1.
			''' </summary>
			Public ReadOnly Property Cod_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' The lookup before creating is what makes repeated reads reuse one condition.
					' A value set on the condition through one read is therefore still there on
					' the next read, instead of a fresh condition being added each time.
					If Me._clause.JoinConditions.ContainsKey("Cod_pf") Then
						where = Me._clause.JoinConditions("Cod_pf")
					Else
						' The first argument must be the same literal used in the ContainsKey
						' lookup above. If the two ever differ, the lookup never matches and every
						' read appends another condition. The operand is fixed to Equal and the
						' literal "PesFis" is passed as the last argument.
						where = New JoinCondition("Cod_pf", Parameters.Cod_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						' Registration happens inside a getter, so even a read whose result is
						' discarded leaves this condition attached to the clause.
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same lookup-or-create steps as Cod_pf, keyed by "Lotacao_pf" and built from
			''' Parameters.Lotacao_pf; the key string and the Parameters member have to stay paired
			''' when either is renamed.
			''' </summary>
			Public ReadOnly Property Lotacao_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Lotacao_pf") Then
						where = Me._clause.JoinConditions("Lotacao_pf")
					Else
						where = New JoinCondition("Lotacao_pf", Parameters.Lotacao_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Cargo_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Cargo_pf") Then
						where = Me._clause.JoinConditions("Cargo_pf")
					Else
						where = New JoinCondition("Cargo_pf", Parameters.Cargo_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' If some other code already put a condition under "Dtadm_pf" in JoinConditions, it is
			''' returned unchanged whatever operand it holds. Equal applies only to a condition this
			''' getter creates itself.
			''' </summary>
			Public ReadOnly Property Dtadm_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Dtadm_pf") Then
						where = Me._clause.JoinConditions("Dtadm_pf")
					Else
						where = New JoinCondition("Dtadm_pf", Parameters.Dtadm_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Corresp_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Corresp_pf") Then
						where = Me._clause.JoinConditions("Corresp_pf")
					Else
						where = New JoinCondition("Corresp_pf", Parameters.Corresp_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Estciv_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Estciv_pf") Then
						where = Me._clause.JoinConditions("Estciv_pf")
					Else
						where = New JoinCondition("Estciv_pf", Parameters.Estciv_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' As with every column here, the three middle constructor arguments are the fixed
			''' values "", False and Nothing; only the key and the Parameters member vary per
			''' property.
			''' </summary>
			Public ReadOnly Property Doc_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Doc_pf") Then
						where = Me._clause.JoinConditions("Doc_pf")
					Else
						where = New JoinCondition("Doc_pf", Parameters.Doc_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Tdoc_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Tdoc_pf") Then
						where = Me._clause.JoinConditions("Tdoc_pf")
					Else
						where = New JoinCondition("Tdoc_pf", Parameters.Tdoc_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading Dtdoc_pf and then Tdoc_pf registers two separate entries, one per key.
			''' Properties never share or replace each other's conditions, so each column ends up
			''' with at most one condition created by these getters.
			''' </summary>
			Public ReadOnly Property Dtdoc_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Dtdoc_pf") Then
						where = Me._clause.JoinConditions("Dtdoc_pf")
					Else
						where = New JoinCondition("Dtdoc_pf", Parameters.Dtdoc_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Sexo_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Sexo_pf") Then
						where = Me._clause.JoinConditions("Sexo_pf")
					Else
						where = New JoinCondition("Sexo_pf", Parameters.Sexo_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Nacion_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Nacion_pf") Then
						where = Me._clause.JoinConditions("Nacion_pf")
					Else
						where = New JoinCondition("Nacion_pf", Parameters.Nacion_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Numdep_pf follows the same pattern: the key "Numdep_pf" decides both whether an
			''' existing condition is reused and under which key a new one is registered.
			''' </summary>
			Public ReadOnly Property Numdep_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Numdep_pf") Then
						where = Me._clause.JoinConditions("Numdep_pf")
					Else
						where = New JoinCondition("Numdep_pf", Parameters.Numdep_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Pai_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Pai_pf") Then
						where = Me._clause.JoinConditions("Pai_pf")
					Else
						where = New JoinCondition("Pai_pf", Parameters.Pai_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Dtpai_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Dtpai_pf") Then
						where = Me._clause.JoinConditions("Dtpai_pf")
					Else
						where = New JoinCondition("Dtpai_pf", Parameters.Dtpai_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Mae_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Mae_pf") Then
						where = Me._clause.JoinConditions("Mae_pf")
					Else
						where = New JoinCondition("Mae_pf", Parameters.Mae_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Dtmae_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Dtmae_pf") Then
						where = Me._clause.JoinConditions("Dtmae_pf")
					Else
						where = New JoinCondition("Dtmae_pf", Parameters.Dtmae_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The Naturalid_pf key is checked with ContainsKey and then read with the indexer, so
			''' the collection is searched twice when the condition already exists and once when it
			''' is created.
			''' </summary>
			Public ReadOnly Property Naturalid_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Naturalid_pf") Then
						where = Me._clause.JoinConditions("Naturalid_pf")
					Else
						where = New JoinCondition("Naturalid_pf", Parameters.Naturalid_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodNacao_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CodNacao_pf") Then
						where = Me._clause.JoinConditions("CodNacao_pf")
					Else
						where = New JoinCondition("CodNacao_pf", Parameters.CodNacao_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodGrau_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CodGrau_pf") Then
						where = Me._clause.JoinConditions("CodGrau_pf")
					Else
						where = New JoinCondition("CodGrau_pf", Parameters.CodGrau_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodRaca_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CodRaca_pf") Then
						where = Me._clause.JoinConditions("CodRaca_pf")
					Else
						where = New JoinCondition("CodRaca_pf", Parameters.CodRaca_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same lookup-or-create steps for "CodSMil_pf"; the returned object is the one held by
			''' the clause, not a copy made by this getter.
			''' </summary>
			Public ReadOnly Property CodSMil_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CodSMil_pf") Then
						where = Me._clause.JoinConditions("CodSMil_pf")
					Else
						where = New JoinCondition("CodSMil_pf", Parameters.CodSMil_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UfNasc_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("UfNasc_pf") Then
						where = Me._clause.JoinConditions("UfNasc_pf")
					Else
						where = New JoinCondition("UfNasc_pf", Parameters.UfNasc_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CidadeNat_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CidadeNat_pf") Then
						where = Me._clause.JoinConditions("CidadeNat_pf")
					Else
						where = New JoinCondition("CidadeNat_pf", Parameters.CidadeNat_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property FatorRH_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("FatorRH_pf") Then
						where = Me._clause.JoinConditions("FatorRH_pf")
					Else
						where = New JoinCondition("FatorRH_pf", Parameters.FatorRH_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' RegCasamento_pf, like the others, returns Nothing only if the JoinConditions indexer
			''' itself yields Nothing for a present key; a newly created condition is always
			''' returned non-null.
			''' </summary>
			Public ReadOnly Property RegCasamento_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("RegCasamento_pf") Then
						where = Me._clause.JoinConditions("RegCasamento_pf")
					Else
						where = New JoinCondition("RegCasamento_pf", Parameters.RegCasamento_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Cdi_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Cdi_pf") Then
						where = Me._clause.JoinConditions("Cdi_pf")
					Else
						where = New JoinCondition("Cdi_pf", Parameters.Cdi_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPro_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("NumPro_pf") Then
						where = Me._clause.JoinConditions("NumPro_pf")
					Else
						where = New JoinCondition("NumPro_pf", Parameters.NumPro_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UniaoEstavel_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("UniaoEstavel_pf") Then
						where = Me._clause.JoinConditions("UniaoEstavel_pf")
					Else
						where = New JoinCondition("UniaoEstavel_pf", Parameters.UniaoEstavel_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DetalhaNacao_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("DetalhaNacao_pf") Then
						where = Me._clause.JoinConditions("DetalhaNacao_pf")
					Else
						where = New JoinCondition("DetalhaNacao_pf", Parameters.DetalhaNacao_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' CodNacaoOrigem_pf and CodNacao_pf are distinct keys, so reading one never returns or
			''' registers the other's condition, even though one name contains the other.
			''' </summary>
			Public ReadOnly Property CodNacaoOrigem_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CodNacaoOrigem_pf") Then
						where = Me._clause.JoinConditions("CodNacaoOrigem_pf")
					Else
						where = New JoinCondition("CodNacaoOrigem_pf", Parameters.CodNacaoOrigem_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodMunicNasc_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CodMunicNasc_pf") Then
						where = Me._clause.JoinConditions("CodMunicNasc_pf")
					Else
						where = New JoinCondition("CodMunicNasc_pf", Parameters.CodMunicNasc_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property IndicativoFiscal_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("IndicativoFiscal_pf") Then
						where = Me._clause.JoinConditions("IndicativoFiscal_pf")
					Else
						where = New JoinCondition("IndicativoFiscal_pf", Parameters.IndicativoFiscal_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Last of the column properties; any column added later needs the same four steps:
			''' check the key, read it if present, else construct with the matching Parameters
			''' member and register it.
			''' </summary>
			Public ReadOnly Property FormaTributacao_pf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("FormaTributacao_pf") Then
						where = Me._clause.JoinConditions("FormaTributacao_pf")
					Else
						where = New JoinCondition("FormaTributacao_pf", Parameters.FormaTributacao_pf, "", WhereParameter.Operand.Equal, False, Nothing, "PesFis")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' The only field, assigned solely in the constructor. Conditions therefore pile up on
			''' one JoinParameter for the wrapper's whole life. Two TearOffJoinParameter instances
			''' built over the same JoinParameter see and reuse each other's conditions.
			''' </summary>
			Private _clause As JoinParameter
		End Class
		
		#End Region	

	End Class

	#End Region	

	#Region "Joins Class"
	
	''' <summary>
	''' Hidden from COM for the same reason as TearOffJoinParameter: the proxy is meant to be used
	''' from .NET code only.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter
	
		''' <summary>
		''' As the Default property, it allows proxy("alias") indexing. A new JoinClause is
		''' constructed on every successful read, so two reads of the same alias give different
		''' wrapper objects, and comparing them by reference yields False.
		''' </summary>
		Public Default ReadOnly Property Items(ByVal JoinedAlias As String) As JoinClause
			Get
		
				' The Contains test comes before MyBase.Item so that an unknown alias gives a
				' Nothing result rather than whatever the base indexer does for a missing key.
				If MyBase.Contains(JoinedAlias) Then
					' Wraps the base collection's stored entry for this alias; the JoinClause gets
					' that entry, not a value built here.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' Callers that chain straight onto the result, such as proxy("x").Something,
					' get a NullReferenceException when the alias was never added.
					Return Nothing
				End If
			End Get
		End Property	


	End Class
		
	#End Region

End Class
