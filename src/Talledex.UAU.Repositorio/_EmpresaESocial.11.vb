' Adds named, lazily created join conditions for EmpresaESocial columns, and an alias-indexed
' accessor that wraps stored join entries in JoinClause objects. Each TearOffJoinParameter
' property reads or extends the JoinConditions dictionary of the shared _clause. On first read, a
' property builds a JoinCondition from the matching _EmpresaESocial.Parameters entry, registers it
' on _clause, and returns it. Later reads return that registered object, so callers can set it up
' across several accesses. JoinsProxy is the entry point by alias: it returns Nothing for an
' unknown alias and otherwise a fresh JoinClause around the stored entry.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _EmpresaESocial
    Inherits Talledex.UAU.DAL.SqlClientEntity


#Region " JoinClause "

	#Region "JoinClause"
	#Region "JoinClause"
	''' <summary>
	''' Represents a JoinClause object.
	''' </summary>
    Partial Public Class JoinClause

		Partial Public Class TearOffJoinParameter

#If False Then
			''' <summary>
			''' The #If False block keeps this declaration out of the build, so it only records the
			''' type every property below expects _clause to have. Each getter dereferences _clause
			''' directly, so a Nothing value there makes any property read throw a
			''' NullReferenceException.
			''' </summary>
			Private _clause As Talledex.UAU.DAL.JoinParameter
#End If

			''' <summary>
			''' Returns a JoinCondition object with the condition IndSocioOstensivo_empes.
			''' </summary>
			Public ReadOnly Property IndSocioOstensivo_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' Get-or-create by name. If the dictionary already holds this key, the
					' existing condition is returned and nothing is added. Otherwise a new
					' condition is built and registered before it is returned. Reading the
					' property therefore changes _clause, even a read whose result is thrown away.
					' Example: on a clause with no conditions, the first read adds one condition
					' and the second read finds the key and returns that same object.
					If _clause.JoinConditions.ContainsKey("IndSocioOstensivo_empes") Then
						Return _clause.JoinConditions("IndSocioOstensivo_empes")
					Else
						' The first argument repeats the dictionary key exactly, and the second is
						' the Parameters member with the same identifier. The last argument names
						' the EmpresaESocial table. The empty string, Equal operand, False and
						' Nothing are the fixed values used by every property in this class, so
						' all conditions start out as equality comparisons.
						Dim where As JoinCondition = New JoinCondition("IndSocioOstensivo_empes", _EmpresaESocial.Parameters.IndSocioOstensivo_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						' The condition is registered before it is returned so the next read of
						' this property takes the ContainsKey branch. Skipping this step would
						' hand out a detached condition, and any changes a caller made to it would
						' be lost.
						_clause.AddJoinCondition(where)
						' The caller gets the live registered instance, not a copy, so edits to it
						' show up in later reads of the same property.
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Returns a JoinCondition object with the condition IndSituacaoEspecial_empes.
			''' </summary>
			Public ReadOnly Property IndSituacaoEspecial_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' This uses the same get-or-create pattern. The key literal, the constructor's
					' name argument and the Parameters member must change together. If only one is
					' renamed, lookups miss and each read builds another condition.
					If _clause.JoinConditions.ContainsKey("IndSituacaoEspecial_empes") Then
						Return _clause.JoinConditions("IndSituacaoEspecial_empes")
					Else
						Dim where As JoinCondition = New JoinCondition("IndSituacaoEspecial_empes", _EmpresaESocial.Parameters.IndSituacaoEspecial_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Returns a JoinCondition object with the condition IndSitucaoPesFis_empes.
			''' </summary>
			Public ReadOnly Property IndSitucaoPesFis_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' The key is spelled exactly as the Parameters member IndSitucaoPesFis_empes.
					' A lookup written with any other spelling would miss the stored condition.
					If _clause.JoinConditions.ContainsKey("IndSitucaoPesFis_empes") Then
						Return _clause.JoinConditions("IndSitucaoPesFis_empes")
					Else
						Dim where As JoinCondition = New JoinCondition("IndSitucaoPesFis_empes", _EmpresaESocial.Parameters.IndSitucaoPesFis_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Returns a JoinCondition object with the condition ProcMenorAprendiz_empes.
			''' </summary>
			Public ReadOnly Property ProcMenorAprendiz_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' The first read of ProcMenorAprendiz_empes on a clause without it adds one
					' condition. Any later read returns that same object without adding another.
					If _clause.JoinConditions.ContainsKey("ProcMenorAprendiz_empes") Then
						Return _clause.JoinConditions("ProcMenorAprendiz_empes")
					Else
						Dim where As JoinCondition = New JoinCondition("ProcMenorAprendiz_empes", _EmpresaESocial.Parameters.ProcMenorAprendiz_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Returns a JoinCondition object with the condition ProcJudTerceiro_empes.
			''' </summary>
			Public ReadOnly Property ProcJudTerceiro_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' Lookup and creation use the same literal, so a condition added here is found
					' on the next read of this property.
					If _clause.JoinConditions.ContainsKey("ProcJudTerceiro_empes") Then
						Return _clause.JoinConditions("ProcJudTerceiro_empes")
					Else
						Dim where As JoinCondition = New JoinCondition("ProcJudTerceiro_empes", _EmpresaESocial.Parameters.ProcJudTerceiro_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Returns a JoinCondition object with the condition RegistroPonto_empes.
			''' </summary>
			Public ReadOnly Property RegistroPonto_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' Each property only touches its own key. Reading RegistroPonto_empes never
					' creates or changes conditions for other columns.
					If _clause.JoinConditions.ContainsKey("RegistroPonto_empes") Then
						Return _clause.JoinConditions("RegistroPonto_empes")
					Else
						Dim where As JoinCondition = New JoinCondition("RegistroPonto_empes", _EmpresaESocial.Parameters.RegistroPonto_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Returns a JoinCondition object with the condition IndContratoAprendiz_empes.
			''' </summary>
			Public ReadOnly Property IndContratoAprendiz_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' A condition exists on _clause only from the moment its property is first
					' read. Columns whose properties are never read get no condition from this
					' class.
					If _clause.JoinConditions.ContainsKey("IndContratoAprendiz_empes") Then
						Return _clause.JoinConditions("IndContratoAprendiz_empes")
					Else
						Dim where As JoinCondition = New JoinCondition("IndContratoAprendiz_empes", _EmpresaESocial.Parameters.IndContratoAprendiz_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Returns a JoinCondition object with the condition IndEntidadeEducativa_empes.
			''' </summary>
			Public ReadOnly Property IndEntidadeEducativa_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' This is the same get-or-create step. The dictionary lookup is what keeps
					' repeated reads from adding duplicate entries.
					If _clause.JoinConditions.ContainsKey("IndEntidadeEducativa_empes") Then
						Return _clause.JoinConditions("IndEntidadeEducativa_empes")
					Else
						Dim where As JoinCondition = New JoinCondition("IndEntidadeEducativa_empes", _EmpresaESocial.Parameters.IndEntidadeEducativa_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Returns a JoinCondition object with the condition IndContDeficiencia_empes.
			''' </summary>
			Public ReadOnly Property IndContDeficiencia_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' If this key was added to _clause's dictionary by other means before the
					' first read, that existing condition is returned as is. The Equal operand and
					' fixed defaults are then not applied.
					If _clause.JoinConditions.ContainsKey("IndContDeficiencia_empes") Then
						Return _clause.JoinConditions("IndContDeficiencia_empes")
					Else
						Dim where As JoinCondition = New JoinCondition("IndContDeficiencia_empes", _EmpresaESocial.Parameters.IndContDeficiencia_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Returns a JoinCondition object with the condition IndTrabalhoTemporario_empes.
			''' </summary>
			Public ReadOnly Property IndTrabalhoTemporario_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' The existing-key branch returns the stored condition unchanged. Whatever a
					' caller set on it earlier is kept.
					If _clause.JoinConditions.ContainsKey("IndTrabalhoTemporario_empes") Then
						Return _clause.JoinConditions("IndTrabalhoTemporario_empes")
					Else
						Dim where As JoinCondition = New JoinCondition("IndTrabalhoTemporario_empes", _EmpresaESocial.Parameters.IndTrabalhoTemporario_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Returns a JoinCondition object with the condition NumRegTrabalhoTemporario_empes.
			''' </summary>
			Public ReadOnly Property NumRegTrabalhoTemporario_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' The key is checked with ContainsKey before the indexer is used, so the
					' indexer runs only for a key known to be present.
					If _clause.JoinConditions.ContainsKey("NumRegTrabalhoTemporario_empes") Then
						Return _clause.JoinConditions("NumRegTrabalhoTemporario_empes")
					Else
						Dim where As JoinCondition = New JoinCondition("NumRegTrabalhoTemporario_empes", _EmpresaESocial.Parameters.NumRegTrabalhoTemporario_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Returns a JoinCondition object with the condition NumProcDeficiencia_empes.
			''' </summary>
			Public ReadOnly Property NumProcDeficiencia_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' This follows the same rules as the other properties. Creation happens at
					' most once per key while the entry stays in the dictionary.
					If _clause.JoinConditions.ContainsKey("NumProcDeficiencia_empes") Then
						Return _clause.JoinConditions("NumProcDeficiencia_empes")
					Else
						Dim where As JoinCondition = New JoinCondition("NumProcDeficiencia_empes", _EmpresaESocial.Parameters.NumProcDeficiencia_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Returns a JoinCondition object with the condition IndContrSubstituida_empes.
			''' </summary>
			Public ReadOnly Property IndContrSubstituida_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' Only the first read builds a JoinCondition for this column. Later reads
					' allocate nothing.
					If _clause.JoinConditions.ContainsKey("IndContrSubstituida_empes") Then
						Return _clause.JoinConditions("IndContrSubstituida_empes")
					Else
						Dim where As JoinCondition = New JoinCondition("IndContrSubstituida_empes", _EmpresaESocial.Parameters.IndContrSubstituida_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Returns a JoinCondition object with the condition IndDesFolha_empes.
			''' </summary>
			Public ReadOnly Property IndDesFolha_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' Reading the property, for example to inspect it, registers the condition as
					' a side effect. Read it only where that condition is wanted on the join.
					If _clause.JoinConditions.ContainsKey("IndDesFolha_empes") Then
						Return _clause.JoinConditions("IndDesFolha_empes")
					Else
						Dim where As JoinCondition = New JoinCondition("IndDesFolha_empes", _EmpresaESocial.Parameters.IndDesFolha_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Returns a JoinCondition object with the condition DtInicioF1_empes.
			''' </summary>
			Public ReadOnly Property DtInicioF1_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' DtInicioF1_empes through DtInicioF4_empes each have their own key. The four
					' start-date conditions are independent entries, not one shared condition.
					If _clause.JoinConditions.ContainsKey("DtInicioF1_empes") Then
						Return _clause.JoinConditions("DtInicioF1_empes")
					Else
						Dim where As JoinCondition = New JoinCondition("DtInicioF1_empes", _EmpresaESocial.Parameters.DtInicioF1_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Returns a JoinCondition object with the condition TipoAmbF1_empes.
			''' </summary>
			Public ReadOnly Property TipoAmbF1_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' TipoAmbF1_empes is a separate key from the DtInicio entries. Reading one of
					' them does not create the other.
					If _clause.JoinConditions.ContainsKey("TipoAmbF1_empes") Then
						Return _clause.JoinConditions("TipoAmbF1_empes")
					Else
						Dim where As JoinCondition = New JoinCondition("TipoAmbF1_empes", _EmpresaESocial.Parameters.TipoAmbF1_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Returns a JoinCondition object with the condition DtInicioF2_empes.
			''' </summary>
			Public ReadOnly Property DtInicioF2_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' The check-then-add is not guarded. If two threads read this property at
					' once, both can see the key missing and both call AddJoinCondition.
					If _clause.JoinConditions.ContainsKey("DtInicioF2_empes") Then
						Return _clause.JoinConditions("DtInicioF2_empes")
					Else
						Dim where As JoinCondition = New JoinCondition("DtInicioF2_empes", _EmpresaESocial.Parameters.DtInicioF2_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Returns a JoinCondition object with the condition TipoAmbF2_empes.
			''' </summary>
			Public ReadOnly Property TipoAmbF2_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' This follows the same get-or-create flow, keyed by the literal
					' TipoAmbF2_empes.
					If _clause.JoinConditions.ContainsKey("TipoAmbF2_empes") Then
						Return _clause.JoinConditions("TipoAmbF2_empes")
					Else
						Dim where As JoinCondition = New JoinCondition("TipoAmbF2_empes", _EmpresaESocial.Parameters.TipoAmbF2_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Returns a JoinCondition object with the condition DtInicioF3_empes.
			''' </summary>
			Public ReadOnly Property DtInicioF3_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' Returns the stored DtInicioF3_empes condition when present. Otherwise it
					' creates and registers one, as with the other properties.
					If _clause.JoinConditions.ContainsKey("DtInicioF3_empes") Then
						Return _clause.JoinConditions("DtInicioF3_empes")
					Else
						Dim where As JoinCondition = New JoinCondition("DtInicioF3_empes", _EmpresaESocial.Parameters.DtInicioF3_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Returns a JoinCondition object with the condition TipoAmbF3_empes.
			''' </summary>
			Public ReadOnly Property TipoAmbF3_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' Returns the stored TipoAmbF3_empes condition when present. Otherwise it
					' creates and registers one, as with the other properties.
					If _clause.JoinConditions.ContainsKey("TipoAmbF3_empes") Then
						Return _clause.JoinConditions("TipoAmbF3_empes")
					Else
						Dim where As JoinCondition = New JoinCondition("TipoAmbF3_empes", _EmpresaESocial.Parameters.TipoAmbF3_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Returns a JoinCondition object with the condition DtInicioF4_empes.
			''' </summary>
			Public ReadOnly Property DtInicioF4_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' Returns the stored DtInicioF4_empes condition when present. Otherwise it
					' creates and registers one, as with the other properties.
					If _clause.JoinConditions.ContainsKey("DtInicioF4_empes") Then
						Return _clause.JoinConditions("DtInicioF4_empes")
					Else
						Dim where As JoinCondition = New JoinCondition("DtInicioF4_empes", _EmpresaESocial.Parameters.DtInicioF4_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Returns a JoinCondition object with the condition TipoAmbF4_empes.
			''' </summary>
			Public ReadOnly Property TipoAmbF4_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' Returns the stored TipoAmbF4_empes condition when present. Otherwise it
					' creates and registers one, as with the other properties.
					If _clause.JoinConditions.ContainsKey("TipoAmbF4_empes") Then
						Return _clause.JoinConditions("TipoAmbF4_empes")
					Else
						Dim where As JoinCondition = New JoinCondition("TipoAmbF4_empes", _EmpresaESocial.Parameters.TipoAmbF4_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Returns a JoinCondition object with the condition DtSEFIPAlocacao_empes.
			''' </summary>
			Public ReadOnly Property DtSEFIPAlocacao_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' The DtSEFIPAlocacao_empes identifier appears in three places: the key, the
					' constructor name and the Parameters member. All three must stay identical.
					If _clause.JoinConditions.ContainsKey("DtSEFIPAlocacao_empes") Then
						Return _clause.JoinConditions("DtSEFIPAlocacao_empes")
					Else
						Dim where As JoinCondition = New JoinCondition("DtSEFIPAlocacao_empes", _EmpresaESocial.Parameters.DtSEFIPAlocacao_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Returns a JoinCondition object with the condition IndOptRegEletron_empes.
			''' </summary>
			Public ReadOnly Property IndOptRegEletron_empes() As Talledex.UAU.DAL.JoinCondition
				Get
					' IndOptRegEletron_empes follows the same pattern. After its first read, the
					' condition stays in _clause's dictionary.
					If _clause.JoinConditions.ContainsKey("IndOptRegEletron_empes") Then
						Return _clause.JoinConditions("IndOptRegEletron_empes")
					Else
						Dim where As JoinCondition = New JoinCondition("IndOptRegEletron_empes", _EmpresaESocial.Parameters.IndOptRegEletron_empes, "", WhereParameter.Operand.Equal, False, Nothing, "EmpresaESocial")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

		End Class

	End Class
	#End Region	
	
	#End Region

#End Region

#Region "JoinsProxy"

	#Region "JoinsProxy"
	''' <summary>
    ''' Use the Joins property to add  Joins.
	''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Shadows hides the base Item for code typed as JoinsProxy, so callers get a JoinClause
        ''' instead of the base element type. Code that holds the object as a
        ''' DynamicQuery.ListJoinsParameter still reaches the base Item.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Checking Contains first means the base indexer is never called with an alias it
                ' lacks. A missing alias yields Nothing instead of whatever the base indexer does
                ' in that case.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause wrapper is built on every read. Two reads of the same alias
                    ' return different objects, so comparing them by reference gives False even
                    ' though both wrap the same base entry.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' Callers must test for Nothing before chaining onto the result. Otherwise an
                    ' unknown alias surfaces later as a NullReferenceException.
                    Return Nothing
                End If
            End Get
        End Property

    End Class
	#End Region
	
#End Region	

End Class
