' Builds and reuses equality join conditions on the Terreno columns, and looks up join clauses by
' alias. Each property on TearOffJoinParameter first looks in _clause.JoinConditions under the
' column's name. If it finds an entry, it returns that entry. Otherwise it creates an Equal
' condition bound to the matching Parameters entry, tagged with "Terreno", registers it through
' _clause.AddJoinCondition and returns it. Reading a property therefore changes the clause the
' first time it is read. JoinsProxy resolves an alias to a JoinClause wrapper, or to Nothing when
' the alias is absent.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _Terreno
	Inherits SqlClientEntity

#Region "TearOff's"
		Partial Public Class JoinClause
		
			Partial Public Class TearOffJoinParameter

				''' <summary>
				''' Returns the CoefZona_Terr join condition, adding it on first read. For example,
				''' reading it twice on one clause adds one entry, and the second read returns that
				''' same object. The other properties in this class follow the same pattern and
				''' differ only in the column name and parameter.
				''' </summary>
				Public ReadOnly Property CoefZona_Terr() As JoinCondition 
					Get
						' The key tested here is the same literal passed as the condition name
						' below, and reuse on later reads relies on that. If the two strings
						' differed, every read would create and add another condition.
						If _clause.JoinConditions.ContainsKey("CoefZona_Terr") Then
							' JoinConditions is read through CType, so its stored values are typed
							' more loosely than JoinCondition and must be cast on the way out.
							Return CType(_clause.JoinConditions("CoefZona_Terr"), JoinCondition)
						Else
							' The arguments are the column name, its parameter descriptor, an
							' empty string, the Equal operand, False, Nothing and the table name
							' "Terreno". Only Equal comparisons are built here, so any other
							' operand must be set on the returned object.
							Dim where As JoinCondition = New JoinCondition("CoefZona_Terr", Parameters.CoefZona_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							' Registering the condition before returning it is what makes the next
							' read take the lookup branch instead of creating a duplicate.
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' Area_Terr condition, qualified as _Terreno.Parameters but otherwise built
				''' exactly like CoefZona_Terr.
				''' </summary>
				Public ReadOnly Property Area_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("Area_Terr") Then
							Return CType(_clause.JoinConditions("Area_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("Area_Terr", _Terreno.Parameters.Area_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' Anexos_Terr condition, lazily added to the clause on first access.
				''' </summary>
				Public ReadOnly Property Anexos_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("Anexos_Terr") Then
							Return CType(_clause.JoinConditions("Anexos_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("Anexos_Terr", Parameters.Anexos_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' UsrCad_Terr condition, reused from the clause after the first read.
				''' </summary>
				Public ReadOnly Property UsrCad_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("UsrCad_Terr") Then
							Return CType(_clause.JoinConditions("UsrCad_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("UsrCad_Terr", Parameters.UsrCad_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' DataCad_Terr condition. Like the others, it compares with Equal unless the
				''' caller changes the operand afterwards.
				''' </summary>
				Public ReadOnly Property DataCad_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("DataCad_Terr") Then
							Return CType(_clause.JoinConditions("DataCad_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("DataCad_Terr", Parameters.DataCad_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' UsrAlt_Terr condition, created and cached in the clause under its own name.
				''' </summary>
				Public ReadOnly Property UsrAlt_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("UsrAlt_Terr") Then
							Return CType(_clause.JoinConditions("UsrAlt_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("UsrAlt_Terr", Parameters.UsrAlt_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' DataAlt_Terr condition, added once and then returned from JoinConditions.
				''' </summary>
				Public ReadOnly Property DataAlt_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("DataAlt_Terr") Then
							Return CType(_clause.JoinConditions("DataAlt_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("DataAlt_Terr", Parameters.DataAlt_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' Observacao_Terr condition. The first read mutates the clause, and later reads
				''' only look it up.
				''' </summary>
				Public ReadOnly Property Observacao_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("Observacao_Terr") Then
							Return CType(_clause.JoinConditions("Observacao_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("Observacao_Terr", Parameters.Observacao_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' AreaUtil_Terr condition, referenced through the fully qualified
				''' _Terreno.Parameters entry.
				''' </summary>
				Public ReadOnly Property AreaUtil_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("AreaUtil_Terr") Then
							Return CType(_clause.JoinConditions("AreaUtil_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("AreaUtil_Terr", _Terreno.Parameters.AreaUtil_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' CodCateg_Terr condition, returned from the clause if it is already present.
				''' </summary>
				Public ReadOnly Property CodCateg_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("CodCateg_Terr") Then
							Return CType(_clause.JoinConditions("CodCateg_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("CodCateg_Terr", Parameters.CodCateg_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' UnidArea_Terr condition, using the qualified parameter reference and the same
				''' Equal default.
				''' </summary>
				Public ReadOnly Property UnidArea_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("UnidArea_Terr") Then
							Return CType(_clause.JoinConditions("UnidArea_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("UnidArea_Terr", _Terreno.Parameters.UnidArea_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' UnidLote_Terr condition. Its key and name literal must stay identical for it to
				''' be reused.
				''' </summary>
				Public ReadOnly Property UnidLote_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("UnidLote_Terr") Then
							Return CType(_clause.JoinConditions("UnidLote_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("UnidLote_Terr", Parameters.UnidLote_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' AreaAPP_Terr condition, added to the clause on first use.
				''' </summary>
				Public ReadOnly Property AreaAPP_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("AreaAPP_Terr") Then
							Return CType(_clause.JoinConditions("AreaAPP_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("AreaAPP_Terr", Parameters.AreaAPP_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' AreaSaldo_Terr condition, created once per clause.
				''' </summary>
				Public ReadOnly Property AreaSaldo_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("AreaSaldo_Terr") Then
							Return CType(_clause.JoinConditions("AreaSaldo_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("AreaSaldo_Terr", Parameters.AreaSaldo_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' AreaLote_Terr condition. A second read returns the instance the first read
				''' registered.
				''' </summary>
				Public ReadOnly Property AreaLote_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("AreaLote_Terr") Then
							Return CType(_clause.JoinConditions("AreaLote_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("AreaLote_Terr", Parameters.AreaLote_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' ValorLote_Terr condition, built with the Equal operand and the "Terreno" table
				''' tag.
				''' </summary>
				Public ReadOnly Property ValorLote_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("ValorLote_Terr") Then
							Return CType(_clause.JoinConditions("ValorLote_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("ValorLote_Terr", Parameters.ValorLote_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' InfraEstrutura_Terr condition, cached under that exact key.
				''' </summary>
				Public ReadOnly Property InfraEstrutura_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("InfraEstrutura_Terr") Then
							Return CType(_clause.JoinConditions("InfraEstrutura_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("InfraEstrutura_Terr", Parameters.InfraEstrutura_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' QtdeHabitante_Terr condition, lazily registered on _clause.
				''' </summary>
				Public ReadOnly Property QtdeHabitante_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("QtdeHabitante_Terr") Then
							Return CType(_clause.JoinConditions("QtdeHabitante_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("QtdeHabitante_Terr", Parameters.QtdeHabitante_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' RendaPerCapta_Terr condition. The spelling of the key and the name must match
				''' each other, as written.
				''' </summary>
				Public ReadOnly Property RendaPerCapta_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("RendaPerCapta_Terr") Then
							Return CType(_clause.JoinConditions("RendaPerCapta_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("RendaPerCapta_Terr", Parameters.RendaPerCapta_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' TipoArea_Terr condition, looked up before it is created.
				''' </summary>
				Public ReadOnly Property TipoArea_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("TipoArea_Terr") Then
							Return CType(_clause.JoinConditions("TipoArea_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("TipoArea_Terr", Parameters.TipoArea_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' OrigemCad_Terr condition, added to the clause only when it is absent.
				''' </summary>
				Public ReadOnly Property OrigemCad_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("OrigemCad_Terr") Then
							Return CType(_clause.JoinConditions("OrigemCad_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("OrigemCad_Terr", Parameters.OrigemCad_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' ValorVGV_Terr condition, taken from the qualified _Terreno.Parameters entry.
				''' </summary>
				Public ReadOnly Property ValorVGV_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("ValorVGV_Terr") Then
							Return CType(_clause.JoinConditions("ValorVGV_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("ValorVGV_Terr", _Terreno.Parameters.ValorVGV_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' CodPesCorretor_Terr condition, created on demand and then reused.
				''' </summary>
				Public ReadOnly Property CodPesCorretor_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("CodPesCorretor_Terr") Then
							Return CType(_clause.JoinConditions("CodPesCorretor_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("CodPesCorretor_Terr", Parameters.CodPesCorretor_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' QtdeLote_Terr condition, using the qualified parameter and the default Equal
				''' comparison.
				''' </summary>
				Public ReadOnly Property QtdeLote_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("QtdeLote_Terr") Then
							Return CType(_clause.JoinConditions("QtdeLote_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("QtdeLote_Terr", _Terreno.Parameters.QtdeLote_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' StatusArea_Terr condition, registered once in JoinConditions.
				''' </summary>
				Public ReadOnly Property StatusArea_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("StatusArea_Terr") Then
							Return CType(_clause.JoinConditions("StatusArea_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("StatusArea_Terr", _Terreno.Parameters.StatusArea_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' Numvtwf_Terr condition, returned from the clause on every read after the first.
				''' </summary>
				Public ReadOnly Property Numvtwf_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("Numvtwf_Terr") Then
							Return CType(_clause.JoinConditions("Numvtwf_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("Numvtwf_Terr", Parameters.Numvtwf_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' CodOrigem_Terr condition, added on the first read only.
				''' </summary>
				Public ReadOnly Property CodOrigem_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("CodOrigem_Terr") Then
							Return CType(_clause.JoinConditions("CodOrigem_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("CodOrigem_Terr", Parameters.CodOrigem_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' Ender_Terr condition, built from the qualified parameter reference.
				''' </summary>
				Public ReadOnly Property Ender_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("Ender_Terr") Then
							Return CType(_clause.JoinConditions("Ender_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("Ender_Terr", _Terreno.Parameters.Ender_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' Setor_Terr condition. Reading it adds an Equal join on that column if none
				''' exists yet.
				''' </summary>
				Public ReadOnly Property Setor_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("Setor_Terr") Then
							Return CType(_clause.JoinConditions("Setor_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("Setor_Terr", _Terreno.Parameters.Setor_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' Cidade_Terr condition, cached in the clause by name.
				''' </summary>
				Public ReadOnly Property Cidade_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("Cidade_Terr") Then
							Return CType(_clause.JoinConditions("Cidade_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("Cidade_Terr", Parameters.Cidade_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' Uf_Terr condition, taken from the qualified _Terreno.Parameters entry and reused
				''' afterwards.
				''' </summary>
				Public ReadOnly Property Uf_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("Uf_Terr") Then
							Return CType(_clause.JoinConditions("Uf_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("Uf_Terr", _Terreno.Parameters.Uf_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

				''' <summary>
				''' Cep_Terr condition, the last column property. It follows the same find-or-add
				''' sequence as the rest.
				''' </summary>
				Public ReadOnly Property Cep_Terr() As JoinCondition 
					Get
						If _clause.JoinConditions.ContainsKey("Cep_Terr") Then
							Return CType(_clause.JoinConditions("Cep_Terr"), JoinCondition)
						Else
							Dim where As JoinCondition = New JoinCondition("Cep_Terr", Parameters.Cep_Terr, "", WhereParameter.Operand.Equal, False, Nothing, "Terreno")
							_clause.AddJoinCondition(where)
							Return where
						End If
					End Get				
				End Property

			End Class
		
		End Class
		
		
		''' <summary>
		''' Hidden from COM clients, so it is usable only from managed code.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class JoinsProxy
			Inherits ListJoinsParameter
		
			''' <summary>
			''' Looks up a join by its alias and wraps the stored entry in a JoinClause for column
			''' access.
			''' </summary>
			Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
				Get
					' The Contains check comes first so that a missing alias yields Nothing rather
					' than reaching the base indexer.
					If Contains(JoinedAlias) Then
						' A new JoinClause wrapper is built on each access, so two reads of the
						' same alias give distinct wrapper objects. Callers should therefore not
						' compare these wrappers by reference.
						return New JoinClause(MyBase.Item(JoinedAlias))
					Else
						' An unknown alias gives Nothing, so callers must test the result before
						' chaining into the TearOff properties.
						Return Nothing
					End If
				End Get
			End Property
		End Class
		
	#End Region	

End Class
