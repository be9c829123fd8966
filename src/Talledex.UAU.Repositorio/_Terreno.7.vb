' Builds query pieces for the Terreno table: aggregate parameters registered on the owning
' entity's query, and join conditions collected on a JoinParameter. The TearOffAggregateParameter
' properties create a new AggregateParameter on every read and hand it to the entity's Query
' before returning it. JoinClause wraps one JoinParameter and shares it with a lazily created
' TearOffJoinParameter. The tear-off's properties look up a JoinCondition by column name in the
' JoinParameter's dictionary, or create one there if it is missing. JoinClause caches each
' condition it gets from the tear-off in a per-column field, and ClearJoinConditions empties the
' dictionary and those fields together so the next read builds fresh conditions.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _Terreno
	Inherits SqlClientEntity

    Partial Public Class AggregateClause

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Reading this property has a side effect: it builds an AggregateParameter for the
            ''' UnidLote_Terr column and passes it to the entity's query before returning it, so the
            ''' caller gets back the object it just registered.
            ''' </summary>
            Public ReadOnly Property UnidLote_Terr() As AggregateParameter
                Get
                    ' The string is the column name and Parameters.UnidLote_Terr is the matching
                    ' parameter entry; in every property of this class the string and the
                    ' Parameters member use the same name.
                    Dim where As AggregateParameter = New AggregateParameter("UnidLote_Terr", Parameters.UnidLote_Terr)
                    ' _clause is the enclosing AggregateClause and _entity its entity, so the
                    ' aggregate is added to that entity's Query instead of being kept in this
                    ' tear-off.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same build, register and return steps as UnidLote_Terr; nothing is cached, so every
            ''' read, even one made only to inspect the result, constructs another
            ''' AggregateParameter and passes it to AddAggregateParameter.
            ''' </summary>
            Public ReadOnly Property AreaAPP_Terr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("AreaAPP_Terr", Parameters.AreaAPP_Terr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' AreaSaldo_Terr follows the same pattern; only the column name and the Parameters
            ''' member differ.
            ''' </summary>
            Public ReadOnly Property AreaSaldo_Terr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("AreaSaldo_Terr", Parameters.AreaSaldo_Terr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AreaLote_Terr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("AreaLote_Terr", Parameters.AreaLote_Terr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorLote_Terr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorLote_Terr", Parameters.ValorLote_Terr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InfraEstrutura_Terr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("InfraEstrutura_Terr", Parameters.InfraEstrutura_Terr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeHabitante_Terr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeHabitante_Terr", Parameters.QtdeHabitante_Terr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RendaPerCapta_Terr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("RendaPerCapta_Terr", Parameters.RendaPerCapta_Terr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoArea_Terr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoArea_Terr", Parameters.TipoArea_Terr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OrigemCad_Terr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("OrigemCad_Terr", Parameters.OrigemCad_Terr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The column name is written out literally, so renaming the column means changing both
            ''' the string and the Parameters member in this block.
            ''' </summary>
            Public ReadOnly Property ValorVGV_Terr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorVGV_Terr", Parameters.ValorVGV_Terr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesCorretor_Terr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodPesCorretor_Terr", Parameters.CodPesCorretor_Terr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeLote_Terr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeLote_Terr", Parameters.QtdeLote_Terr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusArea_Terr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("StatusArea_Terr", Parameters.StatusArea_Terr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numvtwf_Terr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Numvtwf_Terr", Parameters.Numvtwf_Terr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodOrigem_Terr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodOrigem_Terr", Parameters.CodOrigem_Terr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Ender_Terr works exactly like the properties above; reading it in a loop registers
            ''' one AggregateParameter per read.
            ''' </summary>
            Public ReadOnly Property Ender_Terr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Ender_Terr", Parameters.Ender_Terr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Setor_Terr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Setor_Terr", Parameters.Setor_Terr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cidade_Terr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Cidade_Terr", Parameters.Cidade_Terr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Uf_Terr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Uf_Terr", Parameters.Uf_Terr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Cep_Terr is the last aggregate column here; a new column needs a copy of this block
            ''' with its name used in both places.
            ''' </summary>
            Public ReadOnly Property Cep_Terr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Cep_Terr", Parameters.Cep_Terr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class
	End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class JoinClause
		''' <summary>
		''' The JoinParameter given here is the state that the tear-off, AddJoinCondition,
		''' AddResultColumn, ClearResultColumn and ClearJoinConditions all work on; every condition
		''' and result column this clause creates goes into it.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		
		''' <summary>
		''' Created on first read and reused afterwards, so every tear-off lookup works against the
		''' JoinParameter that was passed to the constructor.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is handed Me._joinparameter and keeps it as its _clause, so
					' conditions it adds appear in this clause's JoinConditions.
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>
		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' clause is the JoinParameter whose JoinConditions dictionary the properties below
			''' read from and add to.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Returns the Codigo_Terr join condition and creates it only when the dictionary has
			''' no entry under that column name; a second read returns the existing entry instead of
			''' adding another.
			''' </summary>
			Public ReadOnly Property Codigo_Terr() As JoinCondition
				get
					Dim where As JoinCondition = Nothing
					' The key is the bare column name with no table alias. AddJoinCondition builds
					' the same kind of key when its FromJoinClause argument is Nothing.
					If Not _clause.JoinConditions.ContainsKey("Codigo_Terr") Then
						' A new condition gets an Equal operand and "Terreno" as its last
						' argument, with an empty string, FALSE and Nothing filling the remaining
						' slots.
						where = New JoinCondition("Codigo_Terr", Parameters.Codigo_Terr, "",WhereParameter.Operand.Equal,FALSE, Nothing, "Terreno")						
						' The ContainsKey check above only prevents duplicates if the condition
						' ends up in JoinConditions under this same name.
						Me._clause.AddJoinCondition(where)						
					Else
						' An existing entry is returned as it is, even if AddJoinCondition created
						' it earlier with an operand other than Equal.
						where = Me._clause.JoinConditions("Codigo_Terr")
					End If
					Return where
				End Get
			End Property

	
			''' <summary>
			''' Descricao_Terr uses the same look-up-or-create steps as Codigo_Terr, keyed by its
			''' own column name.
			''' </summary>
			Public ReadOnly Property Descricao_Terr() As JoinCondition
				get
					Dim where As JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey("Descricao_Terr") Then
						where = New JoinCondition("Descricao_Terr", Parameters.Descricao_Terr, "",WhereParameter.Operand.Equal,FALSE, Nothing, "Terreno")						
						Me._clause.AddJoinCondition(where)						
					Else
						where = Me._clause.JoinConditions("Descricao_Terr")
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumBrr_Terr() As JoinCondition
				get
					Dim where As JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey("NumBrr_Terr") Then
						where = New JoinCondition("NumBrr_Terr", Parameters.NumBrr_Terr, "",WhereParameter.Operand.Equal,FALSE, Nothing, "Terreno")						
						Me._clause.AddJoinCondition(where)						
					Else
						where = Me._clause.JoinConditions("NumBrr_Terr")
					End If
					Return where
				End Get
			End Property

	
			''' <summary>
			''' Same steps again; NumLogr_Terr and the other tear-off properties differ only in the
			''' key and the Parameters member.
			''' </summary>
			Public ReadOnly Property NumLogr_Terr() As JoinCondition
				get
					Dim where As JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey("NumLogr_Terr") Then
						where = New JoinCondition("NumLogr_Terr", Parameters.NumLogr_Terr, "",WhereParameter.Operand.Equal,FALSE, Nothing, "Terreno")						
						Me._clause.AddJoinCondition(where)						
					Else
						where = Me._clause.JoinConditions("NumLogr_Terr")
					End If
					Return where
				End Get
			End Property

	
			Public ReadOnly Property NumEnd_Terr() As JoinCondition
				get
					Dim where As JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey("NumEnd_Terr") Then
						where = New JoinCondition("NumEnd_Terr", Parameters.NumEnd_Terr, "",WhereParameter.Operand.Equal,FALSE, Nothing, "Terreno")						
						Me._clause.AddJoinCondition(where)						
					Else
						where = Me._clause.JoinConditions("NumEnd_Terr")
					End If
					Return where
				End Get
			End Property

	
			Public ReadOnly Property ReferEnd_Terr() As JoinCondition
				get
					Dim where As JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey("ReferEnd_Terr") Then
						where = New JoinCondition("ReferEnd_Terr", Parameters.ReferEnd_Terr, "",WhereParameter.Operand.Equal,FALSE, Nothing, "Terreno")						
						Me._clause.AddJoinCondition(where)						
					Else
						where = Me._clause.JoinConditions("ReferEnd_Terr")
					End If
					Return where
				End Get
			End Property

	
			Public ReadOnly Property Zona_Terr() As JoinCondition
				get
					Dim where As JoinCondition = Nothing
					If Not _clause.JoinConditions.ContainsKey("Zona_Terr") Then
						where = New JoinCondition("Zona_Terr", Parameters.Zona_Terr, "",WhereParameter.Operand.Equal,FALSE, Nothing, "Terreno")						
						Me._clause.AddJoinCondition(where)						
					Else
						where = Me._clause.JoinConditions("Zona_Terr")
					End If
					Return where
				End Get
			End Property

	
			''' <summary>
			''' This is the JoinParameter passed in by JoinClause.TearOff; every tear-off property
			''' reads and writes its JoinConditions.
			''' </summary>
			Private _clause as JoinParameter
		End Class
		
		''' <summary>
		''' The result is cached in _Codigo_Terr_J after the first read, so later reads skip the
		''' tear-off and its dictionary lookup until ClearJoinConditions resets the field.
		''' </summary>
		Public ReadOnly Property Codigo_Terr() As JoinCondition
			Get
				' While the field is Nothing, TearOff either finds the existing dictionary entry
				' or creates one, so the cached object and the dictionary entry are the same
				' condition.
				If Me._Codigo_Terr_J Is Nothing Then
					Me._Codigo_Terr_J = TearOff.Codigo_Terr
				End If
				Return Me._Codigo_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property Descricao_Terr() As JoinCondition
			Get
				If Me._Descricao_Terr_J Is Nothing Then
					Me._Descricao_Terr_J = TearOff.Descricao_Terr
				End If
				Return Me._Descricao_Terr_J
			End Get
		End Property


		Public ReadOnly Property NumBrr_Terr() As JoinCondition
			Get
				If Me._NumBrr_Terr_J Is Nothing Then
					Me._NumBrr_Terr_J = TearOff.NumBrr_Terr
				End If
				Return Me._NumBrr_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property NumLogr_Terr() As JoinCondition
			Get
				If Me._NumLogr_Terr_J Is Nothing Then
					Me._NumLogr_Terr_J = TearOff.NumLogr_Terr
				End If
				Return Me._NumLogr_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property NumEnd_Terr() As JoinCondition
			Get
				If Me._NumEnd_Terr_J Is Nothing Then
					Me._NumEnd_Terr_J = TearOff.NumEnd_Terr
				End If
				Return Me._NumEnd_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property ReferEnd_Terr() As JoinCondition
			Get
				If Me._ReferEnd_Terr_J Is Nothing Then
					Me._ReferEnd_Terr_J = TearOff.ReferEnd_Terr
				End If
				Return Me._ReferEnd_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property Zona_Terr() As JoinCondition
			Get
				If Me._Zona_Terr_J Is Nothing Then
					Me._Zona_Terr_J = TearOff.Zona_Terr
				End If
				Return Me._Zona_Terr_J
			End Get
		End Property
	
		
		''' <summary>
		''' CoefZona_Terr and the properties that follow use the same caching, each with its own
		''' _..._J field declared at the end of the class.
		''' </summary>
		Public ReadOnly Property CoefZona_Terr() As JoinCondition
			Get
				If Me._CoefZona_Terr_J Is Nothing Then
					Me._CoefZona_Terr_J = TearOff.CoefZona_Terr
				End If
				Return Me._CoefZona_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property Area_Terr() As JoinCondition
			Get
				If Me._Area_Terr_J Is Nothing Then
					Me._Area_Terr_J = TearOff.Area_Terr
				End If
				Return Me._Area_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property Anexos_Terr() As JoinCondition
			Get
				If Me._Anexos_Terr_J Is Nothing Then
					Me._Anexos_Terr_J = TearOff.Anexos_Terr
				End If
				Return Me._Anexos_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property UsrCad_Terr() As JoinCondition
			Get
				If Me._UsrCad_Terr_J Is Nothing Then
					Me._UsrCad_Terr_J = TearOff.UsrCad_Terr
				End If
				Return Me._UsrCad_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property DataCad_Terr() As JoinCondition
			Get
				If Me._DataCad_Terr_J Is Nothing Then
					Me._DataCad_Terr_J = TearOff.DataCad_Terr
				End If
				Return Me._DataCad_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property UsrAlt_Terr() As JoinCondition
			Get
				If Me._UsrAlt_Terr_J Is Nothing Then
					Me._UsrAlt_Terr_J = TearOff.UsrAlt_Terr
				End If
				Return Me._UsrAlt_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property DataAlt_Terr() As JoinCondition
			Get
				If Me._DataAlt_Terr_J Is Nothing Then
					Me._DataAlt_Terr_J = TearOff.DataAlt_Terr
				End If
				Return Me._DataAlt_Terr_J
			End Get
		End Property
	
		
		''' <summary>
		''' Reading Observacao_Terr for the first time adds an Equal condition to the join if none
		''' exists under that name yet.
		''' </summary>
		Public ReadOnly Property Observacao_Terr() As JoinCondition
			Get
				If Me._Observacao_Terr_J Is Nothing Then
					Me._Observacao_Terr_J = TearOff.Observacao_Terr
				End If
				Return Me._Observacao_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property AreaUtil_Terr() As JoinCondition
			Get
				If Me._AreaUtil_Terr_J Is Nothing Then
					Me._AreaUtil_Terr_J = TearOff.AreaUtil_Terr
				End If
				Return Me._AreaUtil_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property CodCateg_Terr() As JoinCondition
			Get
				If Me._CodCateg_Terr_J Is Nothing Then
					Me._CodCateg_Terr_J = TearOff.CodCateg_Terr
				End If
				Return Me._CodCateg_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property UnidArea_Terr() As JoinCondition
			Get
				If Me._UnidArea_Terr_J Is Nothing Then
					Me._UnidArea_Terr_J = TearOff.UnidArea_Terr
				End If
				Return Me._UnidArea_Terr_J
			End Get
		End Property
	
		
		''' <summary>
		''' The cache is checked before the dictionary. If JoinConditions is cleared directly
		''' through the JoinParameter instead of through ClearJoinConditions, this property keeps
		''' returning the old condition even though it is no longer in the dictionary.
		''' </summary>
		Public ReadOnly Property UnidLote_Terr() As JoinCondition
			Get
				If Me._UnidLote_Terr_J Is Nothing Then
					Me._UnidLote_Terr_J = TearOff.UnidLote_Terr
				End If
				Return Me._UnidLote_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property AreaAPP_Terr() As JoinCondition
			Get
				If Me._AreaAPP_Terr_J Is Nothing Then
					Me._AreaAPP_Terr_J = TearOff.AreaAPP_Terr
				End If
				Return Me._AreaAPP_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property AreaSaldo_Terr() As JoinCondition
			Get
				If Me._AreaSaldo_Terr_J Is Nothing Then
					Me._AreaSaldo_Terr_J = TearOff.AreaSaldo_Terr
				End If
				Return Me._AreaSaldo_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property AreaLote_Terr() As JoinCondition
			Get
				If Me._AreaLote_Terr_J Is Nothing Then
					Me._AreaLote_Terr_J = TearOff.AreaLote_Terr
				End If
				Return Me._AreaLote_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property ValorLote_Terr() As JoinCondition
			Get
				If Me._ValorLote_Terr_J Is Nothing Then
					Me._ValorLote_Terr_J = TearOff.ValorLote_Terr
				End If
				Return Me._ValorLote_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property InfraEstrutura_Terr() As JoinCondition
			Get
				If Me._InfraEstrutura_Terr_J Is Nothing Then
					Me._InfraEstrutura_Terr_J = TearOff.InfraEstrutura_Terr
				End If
				Return Me._InfraEstrutura_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property QtdeHabitante_Terr() As JoinCondition
			Get
				If Me._QtdeHabitante_Terr_J Is Nothing Then
					Me._QtdeHabitante_Terr_J = TearOff.QtdeHabitante_Terr
				End If
				Return Me._QtdeHabitante_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property RendaPerCapta_Terr() As JoinCondition
			Get
				If Me._RendaPerCapta_Terr_J Is Nothing Then
					Me._RendaPerCapta_Terr_J = TearOff.RendaPerCapta_Terr
				End If
				Return Me._RendaPerCapta_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property TipoArea_Terr() As JoinCondition
			Get
				If Me._TipoArea_Terr_J Is Nothing Then
					Me._TipoArea_Terr_J = TearOff.TipoArea_Terr
				End If
				Return Me._TipoArea_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property OrigemCad_Terr() As JoinCondition
			Get
				If Me._OrigemCad_Terr_J Is Nothing Then
					Me._OrigemCad_Terr_J = TearOff.OrigemCad_Terr
				End If
				Return Me._OrigemCad_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property ValorVGV_Terr() As JoinCondition
			Get
				If Me._ValorVGV_Terr_J Is Nothing Then
					Me._ValorVGV_Terr_J = TearOff.ValorVGV_Terr
				End If
				Return Me._ValorVGV_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property CodPesCorretor_Terr() As JoinCondition
			Get
				If Me._CodPesCorretor_Terr_J Is Nothing Then
					Me._CodPesCorretor_Terr_J = TearOff.CodPesCorretor_Terr
				End If
				Return Me._CodPesCorretor_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property QtdeLote_Terr() As JoinCondition
			Get
				If Me._QtdeLote_Terr_J Is Nothing Then
					Me._QtdeLote_Terr_J = TearOff.QtdeLote_Terr
				End If
				Return Me._QtdeLote_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property StatusArea_Terr() As JoinCondition
			Get
				If Me._StatusArea_Terr_J Is Nothing Then
					Me._StatusArea_Terr_J = TearOff.StatusArea_Terr
				End If
				Return Me._StatusArea_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property Numvtwf_Terr() As JoinCondition
			Get
				If Me._Numvtwf_Terr_J Is Nothing Then
					Me._Numvtwf_Terr_J = TearOff.Numvtwf_Terr
				End If
				Return Me._Numvtwf_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property CodOrigem_Terr() As JoinCondition
			Get
				If Me._CodOrigem_Terr_J Is Nothing Then
					Me._CodOrigem_Terr_J = TearOff.CodOrigem_Terr
				End If
				Return Me._CodOrigem_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property Ender_Terr() As JoinCondition
			Get
				If Me._Ender_Terr_J Is Nothing Then
					Me._Ender_Terr_J = TearOff.Ender_Terr
				End If
				Return Me._Ender_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property Setor_Terr() As JoinCondition
			Get
				If Me._Setor_Terr_J Is Nothing Then
					Me._Setor_Terr_J = TearOff.Setor_Terr
				End If
				Return Me._Setor_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property Cidade_Terr() As JoinCondition
			Get
				If Me._Cidade_Terr_J Is Nothing Then
					Me._Cidade_Terr_J = TearOff.Cidade_Terr
				End If
				Return Me._Cidade_Terr_J
			End Get
		End Property
	
		
		Public ReadOnly Property Uf_Terr() As JoinCondition
			Get
				If Me._Uf_Terr_J Is Nothing Then
					Me._Uf_Terr_J = TearOff.Uf_Terr
				End If
				Return Me._Uf_Terr_J
			End Get
		End Property
	
		
		''' <summary>
		''' Cep_Terr is the last cached column; ClearJoinConditions resets every field declared
		''' here, so a new column needs a field, a property and a reset line.
		''' </summary>
		Public ReadOnly Property Cep_Terr() As JoinCondition
			Get
				If Me._Cep_Terr_J Is Nothing Then
					Me._Cep_Terr_J = TearOff.Cep_Terr
				End If
				Return Me._Cep_Terr_J
			End Get
		End Property
	
		
		''' <summary>
		''' ColumnName is passed unchanged to the JoinParameter; no check is made here that it
		''' belongs to Terreno or was not added before.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		''' <summary>
		''' Removes all the columns selected
		''' </summary>
		Public Sub ClearResultColumn()
			' Only the result columns are removed; join conditions and the cached _..._J fields
			' stay as they are.
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Removes all the Join Conditions that were added
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The dictionary is emptied and the per-column _..._J fields are reset to Nothing.
			' _tearOff is left as it is.
			Me._joinparameter.JoinConditions.Clear()		
			' Resetting the fields matters as much as clearing the dictionary. A field left set
			' would keep returning its old condition, and the next read would not recreate that
			' condition in the now empty dictionary.
			Me._Codigo_Terr_J = Nothing
			Me._Descricao_Terr_J = Nothing
			Me._NumBrr_Terr_J = Nothing
			Me._NumLogr_Terr_J = Nothing
			Me._NumEnd_Terr_J = Nothing
			Me._ReferEnd_Terr_J = Nothing
			Me._Zona_Terr_J = Nothing
			Me._CoefZona_Terr_J = Nothing
			Me._Area_Terr_J = Nothing
			Me._Anexos_Terr_J = Nothing
			Me._UsrCad_Terr_J = Nothing
			Me._DataCad_Terr_J = Nothing
			Me._UsrAlt_Terr_J = Nothing
			Me._DataAlt_Terr_J = Nothing
			Me._Observacao_Terr_J = Nothing
			Me._AreaUtil_Terr_J = Nothing
			Me._CodCateg_Terr_J = Nothing
			Me._UnidArea_Terr_J = Nothing
			Me._UnidLote_Terr_J = Nothing
			Me._AreaAPP_Terr_J = Nothing
			Me._AreaSaldo_Terr_J = Nothing
			Me._AreaLote_Terr_J = Nothing
			Me._ValorLote_Terr_J = Nothing
			Me._InfraEstrutura_Terr_J = Nothing
			Me._QtdeHabitante_Terr_J = Nothing
			Me._RendaPerCapta_Terr_J = Nothing
			Me._TipoArea_Terr_J = Nothing
			Me._OrigemCad_Terr_J = Nothing
			Me._ValorVGV_Terr_J = Nothing
			Me._CodPesCorretor_Terr_J = Nothing
			Me._QtdeLote_Terr_J = Nothing
			Me._StatusArea_Terr_J = Nothing
			Me._Numvtwf_Terr_J = Nothing
			Me._CodOrigem_Terr_J = Nothing
			Me._Ender_Terr_J = Nothing
			Me._Setor_Terr_J = Nothing
			Me._Cidade_Terr_J = Nothing
			Me._Uf_Terr_J = Nothing
			Me._Cep_Terr_J = Nothing
		End Sub
		
		''' <summary>
		''' Adds a new join condition in the final sql
		''' </summary>
		''' <param name="FromJoinClause">Must be from where the condition came from</param>
		''' <param name="ColumnParameter">The columns that will be joined</param>
		''' <param name="Operand">The Operator for the join</param>		
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			' key decides whether an existing condition is reused, so its format has to match how
			' other entries in the dictionary were keyed.
			Dim where As JoinCondition = Nothing,key as String
			' Without a source clause the key is the parameter name with every "@" removed: a
			' parameter named "@Zona_Terr" gives "Zona_Terr".
			If FromJoinClause is Nothing then
				key = ColumnParameter.Name.Replace("@","")
			Else
				' With a source clause the key is qualified by that clause's joined alias: alias
				' T2 and "@Cep_Terr" give "[T2].[Cep_Terr]". The same column joined from two
				' different aliases therefore gives two separate conditions.
				key = String.Format("[{0}].[{1}]", FromJoinClause._joinparameter.JoinedAlias, ColumnParameter.Name.Replace("@",""))
			End if
			' When the key is already present, the stored condition is returned and the Operand
			' argument is ignored, so a second call with a different operator does not change it.
			If Me._joinparameter.JoinConditions.ContainsKey(key) Then
				where = Me._joinparameter.JoinConditions(key)
			Else				
				' The key becomes the condition's first argument, and the last argument is Nothing
				' rather than the "Terreno" the tear-off passes.
				where = New JoinCondition(key, ColumnParameter, "", Operand, FALSE, Nothing, Nothing)				
				Me._joinparameter.AddJoinCondition(where)
			End If
			
			Return where
		End Function
		
		''' <summary>
		''' Shared with the tear-off; it holds JoinConditions and the result columns taken from the
		''' joined table.
		''' </summary>
		Private _joinparameter As JoinParameter
		
		''' <summary>
		''' Lazily created by TearOff. It keeps no per-column state of its own and reads the
		''' dictionary on each access.
		''' </summary>
		Private _tearOff as TearOffJoinParameter
		
		''' <summary>
		''' These are the per-column caches for the JoinClause properties. Nothing means the
		''' condition has not been fetched since construction or since the last ClearJoinConditions.
		''' </summary>
		Private _Codigo_Terr_J as JoinCondition = Nothing
		Private _Descricao_Terr_J as JoinCondition = Nothing
		Private _NumBrr_Terr_J as JoinCondition = Nothing
		Private _NumLogr_Terr_J as JoinCondition = Nothing
		Private _NumEnd_Terr_J as JoinCondition = Nothing
		Private _ReferEnd_Terr_J as JoinCondition = Nothing
		Private _Zona_Terr_J as JoinCondition = Nothing
		Private _CoefZona_Terr_J as JoinCondition = Nothing
		Private _Area_Terr_J as JoinCondition = Nothing
		Private _Anexos_Terr_J as JoinCondition = Nothing
		Private _UsrCad_Terr_J as JoinCondition = Nothing
		Private _DataCad_Terr_J as JoinCondition = Nothing
		Private _UsrAlt_Terr_J as JoinCondition = Nothing
		Private _DataAlt_Terr_J as JoinCondition = Nothing
		Private _Observacao_Terr_J as JoinCondition = Nothing
		Private _AreaUtil_Terr_J as JoinCondition = Nothing
		Private _CodCateg_Terr_J as JoinCondition = Nothing
		Private _UnidArea_Terr_J as JoinCondition = Nothing
		Private _UnidLote_Terr_J as JoinCondition = Nothing
		Private _AreaAPP_Terr_J as JoinCondition = Nothing
		Private _AreaSaldo_Terr_J as JoinCondition = Nothing
		Private _AreaLote_Terr_J as JoinCondition = Nothing
		Private _ValorLote_Terr_J as JoinCondition = Nothing
		Private _InfraEstrutura_Terr_J as JoinCondition = Nothing
		Private _QtdeHabitante_Terr_J as JoinCondition = Nothing
		Private _RendaPerCapta_Terr_J as JoinCondition = Nothing
		Private _TipoArea_Terr_J as JoinCondition = Nothing
		Private _OrigemCad_Terr_J as JoinCondition = Nothing
		Private _ValorVGV_Terr_J as JoinCondition = Nothing
		Private _CodPesCorretor_Terr_J as JoinCondition = Nothing
		Private _QtdeLote_Terr_J as JoinCondition = Nothing
		Private _StatusArea_Terr_J as JoinCondition = Nothing
		Private _Numvtwf_Terr_J as JoinCondition = Nothing
		Private _CodOrigem_Terr_J as JoinCondition = Nothing
		Private _Ender_Terr_J as JoinCondition = Nothing
		Private _Setor_Terr_J as JoinCondition = Nothing
		Private _Cidade_Terr_J as JoinCondition = Nothing
		Private _Uf_Terr_J as JoinCondition = Nothing
		Private _Cep_Terr_J as JoinCondition = Nothing
	End Class
	
End Class
