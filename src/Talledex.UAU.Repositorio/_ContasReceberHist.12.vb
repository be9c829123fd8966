' Builds query pieces for the _ContasReceberHist entity in two ways: aggregate parameters that are
' pushed straight into the owning entity's query, and join clauses that collect result columns and
' join conditions on a JoinParameter. On the aggregate side, each property pairs a column name
' with its Parameters member and registers the new object on _clause._entity.Query as soon as it
' is read. On the join side, a JoinClause wraps the one JoinParameter given to its constructor,
' builds a single TearOffJoinParameter from it on demand, and caches in a per-column field the
' condition each column property gets from that tear-off. AddJoinCondition registers keyed
' conditions on the same JoinParameter, and ClearJoinConditions empties those conditions and the
' per-column caches together.
#Region "Imports"
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
#End Region

Partial Public MustInherit Class _ContasReceberHist
	Inherits DAL.SqlClientEntity

#Region "Where Clause"
    Partial Public Class AggregateClause

#Region "Aggregate Parameters"
        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Every read of a property in this class builds a new aggregate parameter and adds it
            ''' to the query, so reading the same property twice registers the column twice. Keep
            ''' the returned object rather than reading the property again.
            ''' </summary>
            Public ReadOnly Property TotParcGrupo_prc() As AggregateParameter
                Get
                    ' The column name goes in as a string literal next to its Parameters member.
                    ' The literal keeps the property's exact spelling, lower-case "_prc" suffix
                    ' included, and nothing here checks that the two agree.
                    Dim where As AggregateParameter = New AggregateParameter("TotParcGrupo_prc", Parameters.TotParcGrupo_prc)
                    ' The query is reached through the owning clause's entity, so _clause must be
                    ' set before any property here is read; otherwise this line throws
                    ' NullReferenceException.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The caller gets the same reference that was just passed to
                    ' AddAggregateParameter.
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Prc() As AggregateParameter
                Get
                    ' This literal ends in an upper-case "_Prc", while others in this class end in
                    ' "_prc". Copy each name exactly as it stands in its property.
                    Dim where As AggregateParameter = New AggregateParameter("DataCad_Prc", Parameters.DataCad_Prc)
                    ' Registration runs inside the getter, so merely evaluating this property,
                    ' even in a debugger watch window, adds a parameter to the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtJurosComJuros_Prc() As AggregateParameter
                Get
                    ' Built the same way as the others: the first argument is the column name and
                    ' the second is the matching Parameters member, and both are named
                    ' DtJurosComJuros_Prc.
                    Dim where As AggregateParameter = New AggregateParameter("DtJurosComJuros_Prc", Parameters.DtJurosComJuros_Prc)
                    ' Each getter makes its own AddAggregateParameter call when it runs, so the
                    ' calls reach the query in the order the properties are read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_Prc() As AggregateParameter
                Get
                    ' Renaming a column means changing the property, this literal and the
                    ' Parameters member together; changing only one leaves them out of step.
                    Dim where As AggregateParameter = New AggregateParameter("Obs_Prc", Parameters.Obs_Prc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataIniPeriodoAluguel_prc() As AggregateParameter
                Get
                    ' Unlike the join conditions in JoinClause, nothing is cached in this class,
                    ' and each read constructs a fresh AggregateParameter.
                    Dim where As AggregateParameter = New AggregateParameter("DataIniPeriodoAluguel_prc", Parameters.DataIniPeriodoAluguel_prc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapRepasse_Prc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapRepasse_Prc", Parameters.CapRepasse_Prc)
                    ' No state of this tear-off is read or changed. The only side effect of the
                    ' getter is on the owning entity's Query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumeroBanco_prc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumeroBanco_prc", Parameters.NumeroBanco_prc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaBanco_prc() As AggregateParameter
                Get
                    ' ContaBanco_prc and NumeroBanco_prc are distinct columns with distinct
                    ' Parameters members, so reading both registers two separate parameters.
                    Dim where As AggregateParameter = New AggregateParameter("ContaBanco_prc", Parameters.ContaBanco_prc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPcb_prc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumPcb_prc", Parameters.NumPcb_prc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataSegJuros_prc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataSegJuros_prc", Parameters.DataSegJuros_prc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcSegJuros_prc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcSegJuros_prc", Parameters.PorcSegJuros_prc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CarenciaAtraso_prc() As AggregateParameter
                Get
                    ' CarenciaAtraso_prc has its own Parameters member. The longer
                    ' CarenciaAtrasoCorrecao_prc below is a separate column, not a variant of this
                    ' one.
                    Dim where As AggregateParameter = New AggregateParameter("CarenciaAtraso_prc", Parameters.CarenciaAtraso_prc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CarenciaAtrasoCorrecao_prc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CarenciaAtrasoCorrecao_prc", Parameters.CarenciaAtrasoCorrecao_prc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobrarJurosProRata_prc() As AggregateParameter
                Get
                    ' CobrarJurosProRata_prc and CobrarJurosProRataPrimeiroMes_prc further down
                    ' are two distinct columns, and each is registered only by its own property.
                    Dim where As AggregateParameter = New AggregateParameter("CobrarJurosProRata_prc", Parameters.CobrarJurosProRata_prc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoSeguro_prc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoSeguro_prc", Parameters.TipoSeguro_prc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CobrarJurosProRataPrimeiroMes_prc() As AggregateParameter
                Get
                    ' The literal spells out the full column name rather than building it from
                    ' CobrarJurosProRata_prc, so each of the two must be edited on its own.
                    Dim where As AggregateParameter = New AggregateParameter("CobrarJurosProRataPrimeiroMes_prc", Parameters.CobrarJurosProRataPrimeiroMes_prc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapDescontoCondicional_prc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapDescontoCondicional_prc", Parameters.CapDescontoCondicional_prc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Renegociada_prc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Renegociada_prc", Parameters.Renegociada_prc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumMdrPreferencial_prc() As AggregateParameter
                Get
                    ' To add another aggregate column, copy this getter and change the property
                    ' name, the literal and the Parameters member together. The registration and
                    ' return lines stay as they are.
                    Dim where As AggregateParameter = New AggregateParameter("NumMdrPreferencial_prc", Parameters.NumMdrPreferencial_prc)
                    ' As in every getter of this class, AddAggregateParameter is called before the
                    ' object is returned, so the query already has it when the caller first sees
                    ' it.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class
#End Region	

    End Class

#End Region	

	<System.Runtime.InteropServices.ComVisible(False)>
	Partial Public Class JoinClause

		''' <summary>
		''' The join parameter given here backs every operation of this clause: result columns, join
		''' conditions and the tear-off all act on it.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			' The argument is stored as given, with no check. AddResultColumn, ClearResultColumn,
			' ClearJoinConditions and AddJoinCondition all dereference it, so it must not be
			' Nothing.
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' Created on first read and kept for the life of this clause, so every join condition
		''' property below is served by one tear-off built from the same join parameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' The check and the assignment are not locked, so this lazy creation assumes the
				' clause is used from one thread at a time.
				If _tearOff Is Nothing Then
					' The tear-off receives this clause's own JoinParameter, the one set in the
					' constructor.
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				' _tearOff is never reset in this class, not even by ClearJoinConditions, so every
				' later read returns this same instance.
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column of the joined table to the result set; the name is passed on unchanged.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' The name is passed on without any check for empty or repeated values here, so adding
			' the same column twice makes two calls on the join parameter.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		''' <summary>
		''' Clears only the result columns taken from the joined table; join conditions are left as
		''' they are.
		''' </summary>
		Public Sub ClearResultColumn()
            ' Cached column fields such as _Obra_Prc_J are not touched, so the column properties
            ' keep returning the conditions they cached before.
            _joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Removes every join condition held by the join parameter, including those added through
		''' AddJoinCondition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The dictionary is emptied first and then every cached field is reset. A field left
			' set would keep handing out the condition it cached before the clear, and its
			' property would not go back to TearOff.
			Me._joinparameter.JoinConditions.Clear()
			' Setting each field to Nothing makes the matching property ask TearOff again on its
			' next read.
			Me._NumVhist_prc_J = Nothing
			Me._NumParc_Prc_J = Nothing
			Me._Tipo_Prc_J = Nothing
			Me._NumParcGer_Prc_J = Nothing
			Me._Empresa_prc_J = Nothing
			Me._Obra_Prc_J = Nothing
			Me._NumVend_prc_J = Nothing
			Me._Data_Prc_J = Nothing
			Me._Valor_Prc_J = Nothing
			Me._Status_Prc_J = Nothing
			Me._EmBanco_Prc_J = Nothing
			Me._Origem_Prc_J = Nothing
			Me._Cliente_Prc_J = Nothing
			Me._DataPror_Prc_J = Nothing
			Me._JurosParc_Prc_J = Nothing
			Me._ComoParc_Prc_J = Nothing
			Me._IdxReaj_Prc_J = Nothing
			Me._AmortParc_Prc_J = Nothing
			Me._BegEndParc_Prc_J = Nothing
			Me._DtIdxParc_Prc_J = Nothing
			Me._DtJurParc_Prc_J = Nothing
			Me._Cap_Prc_J = Nothing
			Me._TotParc_Prc_J = Nothing
			Me._DtParc_Prc_J = Nothing
			Me._ValorResiduo_Prc_J = Nothing
			Me._GrupoIdx_Prc_J = Nothing
			Me._GrupoParc_Prc_J = Nothing
			Me._StatusCbr_Prc_J = Nothing
			Me._CapCorrecaoAtr_Prc_J = Nothing
			Me._CapJuros_Prc_J = Nothing
			Me._CapCorrecao_Prc_J = Nothing
			Me._CapMulta_Prc_J = Nothing
			Me._CapJurosAtr_Prc_J = Nothing
			Me._CapAcrescimo_Prc_J = Nothing
			Me._CapDesconto_Prc_J = Nothing
			Me._Anexos_Prc_J = Nothing
			Me._CapDescontoAntec_Prc_J = Nothing
			Me._CapTaxaBol_prc_J = Nothing
			Me._ValorTaxaBol_prc_J = Nothing
			Me._NumCtp_prc_J = Nothing
			Me._OrigemCusta_prc_J = Nothing
			Me._CobrarMulta_prc_J = Nothing
			Me._CobrarJurosAtr_prc_J = Nothing
			Me._CobrarTxAdm_prc_J = Nothing
			Me._CobrarImposto_prc_J = Nothing
			Me._CobrarCorrecao_prc_J = Nothing
			Me._CobrarCPMF_prc_J = Nothing
			Me._RepassarLocador_prc_J = Nothing
			Me._ValDescontoCusta_prc_J = Nothing
			Me._CapDescontoCusta_prc_J = Nothing
			Me._ValDescontoImposto_prc_J = Nothing
			' The fields from here down are declared in the block of bare fields near the end of
			' the class, and they are reset in the same way.
			Me._TotParcGrupo_prc_J = Nothing
			Me._DataCad_Prc_J = Nothing
			Me._DtJurosComJuros_Prc_J = Nothing
			Me._Obs_Prc_J = Nothing
			Me._DataIniPeriodoAluguel_prc_J = Nothing
			Me._CapRepasse_Prc_J = Nothing
			Me._NumeroBanco_prc_J = Nothing
			Me._ContaBanco_prc_J = Nothing
			Me._NumPcb_prc_J = Nothing
			Me._DataSegJuros_prc_J = Nothing
			Me._PorcSegJuros_prc_J = Nothing
			Me._CarenciaAtraso_prc_J = Nothing
			Me._CarenciaAtrasoCorrecao_prc_J = Nothing
			Me._CobrarJurosProRata_prc_J = Nothing
			Me._TipoSeguro_prc_J = Nothing
			Me._CobrarJurosProRataPrimeiroMes_prc_J = Nothing
			Me._CapDescontoCondicional_prc_J = Nothing
			Me._Renegociada_prc_J = Nothing
			' This list must name every per-column field of the JoinCondition region. A field left
			' out here would keep its cached condition across a clear.
			Me._NumMdrPreferencial_prc_J = Nothing
		End Sub		

        ''' <summary>
        ''' Returns the join condition for a column. It is created and registered only the first
        ''' time its key is seen, so repeated calls with the same column and source clause return
        ''' the same object instead of adding a duplicate condition.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _ContasReceberHist.JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            ' Set by exactly one of the two branches below and returned unchanged.
            Dim j As JoinCondition

            ' The key alone decides whether two calls share one condition, so the format chosen
            ' below fixes the deduplication rule.
            Dim key As String

            ' With no source clause the key is the bare column name. With one, it is qualified by
            ' that clause's joined alias, so the same column joined from two different aliases
            ' gets two separate conditions.
            If FromJoinClause Is Nothing Then
                ' Every "@" in the parameter name is stripped; for example "@Obra_Prc" becomes the
                ' key "Obra_Prc". ColumnParameter must not be Nothing, since its Name is read
                ' here.
                key = ColumnParameter.Name.Replace("@", "")
            Else
                ' For example, alias "H" and parameter "@Obra_Prc" give the key "[H].[Obra_Prc]".
                ' Only an identical alias and column name produce the same key and so reuse an
                ' existing entry.
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' The lookup and the insertion use the same key, so the dictionary holds at most one
            ' condition per key.
            If _joinparameter.JoinConditions.ContainsKey(key) Then
                ' An existing entry is returned as it is. The Operand given in this call is not
                ' applied to it, so a later call with a different operand still gets the earlier
                ' condition unchanged.
                j = _joinparameter.JoinConditions(key)
            Else
                ' The new condition is named by the key and carries the column parameter. It is
                ' registered on the join parameter before being returned, so the caller gets the
                ' registered instance.
                j = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Every condition created here gets an empty string as its third argument and
                ' False, Nothing and Nothing as its last three. Only the key, the column parameter
                ' and the operand vary between calls.
                _joinparameter.AddJoinCondition(j)
            End If

            ' j is either the stored entry or the object just passed to AddJoinCondition; neither
            ' branch leaves it unset.
            Return j

        End Function	

#Region "JoinCondition"

		''' <summary>
		''' One backing field per column holds its cached condition; Nothing means the column has
		''' not been requested yet.
		''' </summary>
		Private _NumVhist_prc_J As JoinCondition = Nothing
		''' <summary>
		''' Each join condition property asks the tear-off once and caches the result in its own
		''' field. Later reads return that same object, so settings made on it persist between
		''' reads.
		''' </summary>
		Public ReadOnly Property NumVhist_prc() As JoinCondition

			Get
				' Because of the Nothing test, TearOff is consulted at most once per column
				' between calls to ClearJoinConditions.
				If _NumVhist_prc_J Is Nothing Then
					' Reading TearOff may itself create the tear-off, so the first column property
					' read on a clause also builds the shared tear-off.
					_NumVhist_prc_J = TearOff.NumVhist_prc
				End If
				' The cached field stays set until ClearJoinConditions resets it.
				Return _NumVhist_prc_J
			End Get

		End Property
		''' <summary>
		''' Each column below repeats this field-and-property pair. The field is the property name
		''' with a leading underscore and a "_J" suffix, and ClearJoinConditions must reset it.
		''' </summary>
		Private _NumParc_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property NumParc_Prc() As JoinCondition

			Get
				If _NumParc_Prc_J Is Nothing Then
					_NumParc_Prc_J = TearOff.NumParc_Prc
				End If
				Return _NumParc_Prc_J
			End Get

		End Property
		Private _Tipo_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property Tipo_Prc() As JoinCondition

			Get
				If _Tipo_Prc_J Is Nothing Then
					_Tipo_Prc_J = TearOff.Tipo_Prc
				End If
				Return _Tipo_Prc_J
			End Get

		End Property
		Private _NumParcGer_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property NumParcGer_Prc() As JoinCondition

			Get
				If _NumParcGer_Prc_J Is Nothing Then
					_NumParcGer_Prc_J = TearOff.NumParcGer_Prc
				End If
				Return _NumParcGer_Prc_J
			End Get

		End Property
		Private _Empresa_prc_J As JoinCondition = Nothing
		Public ReadOnly Property Empresa_prc() As JoinCondition

			Get
				If _Empresa_prc_J Is Nothing Then
					' Each property reads its own tear-off member, here TearOff.Empresa_prc.
					' Pairing a field with the wrong tear-off member would cache another column's
					' condition under this name.
					_Empresa_prc_J = TearOff.Empresa_prc
				End If
				Return _Empresa_prc_J
			End Get

		End Property
		Private _Obra_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property Obra_Prc() As JoinCondition

			Get
				If _Obra_Prc_J Is Nothing Then
					' This cache is separate from the keyed dictionary used by AddJoinCondition,
					' and this getter does not consult JoinConditions itself.
					_Obra_Prc_J = TearOff.Obra_Prc
				End If
				Return _Obra_Prc_J
			End Get

		End Property
		Private _NumVend_prc_J As JoinCondition = Nothing
		Public ReadOnly Property NumVend_prc() As JoinCondition

			Get
				If _NumVend_prc_J Is Nothing Then
					_NumVend_prc_J = TearOff.NumVend_prc
				End If
				Return _NumVend_prc_J
			End Get

		End Property
		Private _Data_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property Data_Prc() As JoinCondition

			Get
				If _Data_Prc_J Is Nothing Then
					_Data_Prc_J = TearOff.Data_Prc
				End If
				Return _Data_Prc_J
			End Get

		End Property
		Private _Valor_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property Valor_Prc() As JoinCondition

			Get
				If _Valor_Prc_J Is Nothing Then
					_Valor_Prc_J = TearOff.Valor_Prc
				End If
				Return _Valor_Prc_J
			End Get

		End Property
		Private _Status_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property Status_Prc() As JoinCondition

			Get
				If _Status_Prc_J Is Nothing Then
					_Status_Prc_J = TearOff.Status_Prc
				End If
				Return _Status_Prc_J
			End Get

		End Property
		Private _EmBanco_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property EmBanco_Prc() As JoinCondition

			Get
				If _EmBanco_Prc_J Is Nothing Then
					_EmBanco_Prc_J = TearOff.EmBanco_Prc
				End If
				Return _EmBanco_Prc_J
			End Get

		End Property
		Private _Origem_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property Origem_Prc() As JoinCondition

			Get
				If _Origem_Prc_J Is Nothing Then
					_Origem_Prc_J = TearOff.Origem_Prc
				End If
				Return _Origem_Prc_J
			End Get

		End Property
		Private _Cliente_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property Cliente_Prc() As JoinCondition

			Get
				If _Cliente_Prc_J Is Nothing Then
					_Cliente_Prc_J = TearOff.Cliente_Prc
				End If
				Return _Cliente_Prc_J
			End Get

		End Property
		Private _DataPror_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property DataPror_Prc() As JoinCondition

			Get
				If _DataPror_Prc_J Is Nothing Then
					_DataPror_Prc_J = TearOff.DataPror_Prc
				End If
				Return _DataPror_Prc_J
			End Get

		End Property
		Private _JurosParc_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property JurosParc_Prc() As JoinCondition

			Get
				If _JurosParc_Prc_J Is Nothing Then
					_JurosParc_Prc_J = TearOff.JurosParc_Prc
				End If
				Return _JurosParc_Prc_J
			End Get

		End Property
		Private _ComoParc_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property ComoParc_Prc() As JoinCondition

			Get
				If _ComoParc_Prc_J Is Nothing Then
					_ComoParc_Prc_J = TearOff.ComoParc_Prc
				End If
				Return _ComoParc_Prc_J
			End Get

		End Property
		Private _IdxReaj_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property IdxReaj_Prc() As JoinCondition

			Get
				If _IdxReaj_Prc_J Is Nothing Then
					_IdxReaj_Prc_J = TearOff.IdxReaj_Prc
				End If
				Return _IdxReaj_Prc_J
			End Get

		End Property
		Private _AmortParc_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property AmortParc_Prc() As JoinCondition

			Get
				If _AmortParc_Prc_J Is Nothing Then
					_AmortParc_Prc_J = TearOff.AmortParc_Prc
				End If
				Return _AmortParc_Prc_J
			End Get

		End Property
		Private _BegEndParc_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property BegEndParc_Prc() As JoinCondition

			Get
				If _BegEndParc_Prc_J Is Nothing Then
					_BegEndParc_Prc_J = TearOff.BegEndParc_Prc
				End If
				Return _BegEndParc_Prc_J
			End Get

		End Property
		Private _DtIdxParc_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property DtIdxParc_Prc() As JoinCondition

			Get
				If _DtIdxParc_Prc_J Is Nothing Then
					_DtIdxParc_Prc_J = TearOff.DtIdxParc_Prc
				End If
				Return _DtIdxParc_Prc_J
			End Get

		End Property
		Private _DtJurParc_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property DtJurParc_Prc() As JoinCondition

			Get
				If _DtJurParc_Prc_J Is Nothing Then
					_DtJurParc_Prc_J = TearOff.DtJurParc_Prc
				End If
				Return _DtJurParc_Prc_J
			End Get

		End Property
		Private _Cap_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property Cap_Prc() As JoinCondition

			Get
				If _Cap_Prc_J Is Nothing Then
					' If TearOff.Cap_Prc returned Nothing, the field would stay Nothing and the
					' next read would ask the tear-off again.
					_Cap_Prc_J = TearOff.Cap_Prc
				End If
				Return _Cap_Prc_J
			End Get

		End Property
		Private _TotParc_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property TotParc_Prc() As JoinCondition

			Get
				If _TotParc_Prc_J Is Nothing Then
					_TotParc_Prc_J = TearOff.TotParc_Prc
				End If
				Return _TotParc_Prc_J
			End Get

		End Property
		Private _DtParc_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property DtParc_Prc() As JoinCondition

			Get
				If _DtParc_Prc_J Is Nothing Then
					_DtParc_Prc_J = TearOff.DtParc_Prc
				End If
				Return _DtParc_Prc_J
			End Get

		End Property
		Private _ValorResiduo_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property ValorResiduo_Prc() As JoinCondition

			Get
				If _ValorResiduo_Prc_J Is Nothing Then
					_ValorResiduo_Prc_J = TearOff.ValorResiduo_Prc
				End If
				Return _ValorResiduo_Prc_J
			End Get

		End Property
		Private _GrupoIdx_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property GrupoIdx_Prc() As JoinCondition

			Get
				If _GrupoIdx_Prc_J Is Nothing Then
					_GrupoIdx_Prc_J = TearOff.GrupoIdx_Prc
				End If
				Return _GrupoIdx_Prc_J
			End Get

		End Property
		Private _GrupoParc_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property GrupoParc_Prc() As JoinCondition

			Get
				If _GrupoParc_Prc_J Is Nothing Then
					_GrupoParc_Prc_J = TearOff.GrupoParc_Prc
				End If
				Return _GrupoParc_Prc_J
			End Get

		End Property
		Private _StatusCbr_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property StatusCbr_Prc() As JoinCondition

			Get
				If _StatusCbr_Prc_J Is Nothing Then
					_StatusCbr_Prc_J = TearOff.StatusCbr_Prc
				End If
				Return _StatusCbr_Prc_J
			End Get

		End Property
		Private _CapCorrecaoAtr_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property CapCorrecaoAtr_Prc() As JoinCondition

			Get
				If _CapCorrecaoAtr_Prc_J Is Nothing Then
					_CapCorrecaoAtr_Prc_J = TearOff.CapCorrecaoAtr_Prc
				End If
				Return _CapCorrecaoAtr_Prc_J
			End Get

		End Property
		Private _CapJuros_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property CapJuros_Prc() As JoinCondition

			Get
				If _CapJuros_Prc_J Is Nothing Then
					_CapJuros_Prc_J = TearOff.CapJuros_Prc
				End If
				Return _CapJuros_Prc_J
			End Get

		End Property
		Private _CapCorrecao_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property CapCorrecao_Prc() As JoinCondition

			Get
				If _CapCorrecao_Prc_J Is Nothing Then
					_CapCorrecao_Prc_J = TearOff.CapCorrecao_Prc
				End If
				Return _CapCorrecao_Prc_J
			End Get

		End Property
		Private _CapMulta_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property CapMulta_Prc() As JoinCondition

			Get
				If _CapMulta_Prc_J Is Nothing Then
					_CapMulta_Prc_J = TearOff.CapMulta_Prc
				End If
				Return _CapMulta_Prc_J
			End Get

		End Property
		Private _CapJurosAtr_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property CapJurosAtr_Prc() As JoinCondition

			Get
				If _CapJurosAtr_Prc_J Is Nothing Then
					_CapJurosAtr_Prc_J = TearOff.CapJurosAtr_Prc
				End If
				Return _CapJurosAtr_Prc_J
			End Get

		End Property
		Private _CapAcrescimo_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property CapAcrescimo_Prc() As JoinCondition

			Get
				If _CapAcrescimo_Prc_J Is Nothing Then
					_CapAcrescimo_Prc_J = TearOff.CapAcrescimo_Prc
				End If
				Return _CapAcrescimo_Prc_J
			End Get

		End Property
		Private _CapDesconto_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property CapDesconto_Prc() As JoinCondition

			Get
				If _CapDesconto_Prc_J Is Nothing Then
					_CapDesconto_Prc_J = TearOff.CapDesconto_Prc
				End If
				Return _CapDesconto_Prc_J
			End Get

		End Property
		Private _Anexos_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property Anexos_Prc() As JoinCondition

			Get
				If _Anexos_Prc_J Is Nothing Then
					' Once cached, this condition is the one every later read of Anexos_Prc
					' returns, even if the tear-off would now give a different object.
					_Anexos_Prc_J = TearOff.Anexos_Prc
				End If
				Return _Anexos_Prc_J
			End Get

		End Property
		Private _CapDescontoAntec_Prc_J As JoinCondition = Nothing
		Public ReadOnly Property CapDescontoAntec_Prc() As JoinCondition

			Get
				If _CapDescontoAntec_Prc_J Is Nothing Then
					_CapDescontoAntec_Prc_J = TearOff.CapDescontoAntec_Prc
				End If
				Return _CapDescontoAntec_Prc_J
			End Get

		End Property
		Private _CapTaxaBol_prc_J As JoinCondition = Nothing
		Public ReadOnly Property CapTaxaBol_prc() As JoinCondition

			Get
				If _CapTaxaBol_prc_J Is Nothing Then
					_CapTaxaBol_prc_J = TearOff.CapTaxaBol_prc
				End If
				Return _CapTaxaBol_prc_J
			End Get

		End Property
		Private _ValorTaxaBol_prc_J As JoinCondition = Nothing
		Public ReadOnly Property ValorTaxaBol_prc() As JoinCondition

			Get
				If _ValorTaxaBol_prc_J Is Nothing Then
					_ValorTaxaBol_prc_J = TearOff.ValorTaxaBol_prc
				End If
				Return _ValorTaxaBol_prc_J
			End Get

		End Property
		Private _NumCtp_prc_J As JoinCondition = Nothing
		Public ReadOnly Property NumCtp_prc() As JoinCondition

			Get
				If _NumCtp_prc_J Is Nothing Then
					_NumCtp_prc_J = TearOff.NumCtp_prc
				End If
				Return _NumCtp_prc_J
			End Get

		End Property
		Private _OrigemCusta_prc_J As JoinCondition = Nothing
		Public ReadOnly Property OrigemCusta_prc() As JoinCondition

			Get
				If _OrigemCusta_prc_J Is Nothing Then
					_OrigemCusta_prc_J = TearOff.OrigemCusta_prc
				End If
				Return _OrigemCusta_prc_J
			End Get

		End Property
		Private _CobrarMulta_prc_J As JoinCondition = Nothing
		Public ReadOnly Property CobrarMulta_prc() As JoinCondition

			Get
				If _CobrarMulta_prc_J Is Nothing Then
					_CobrarMulta_prc_J = TearOff.CobrarMulta_prc
				End If
				Return _CobrarMulta_prc_J
			End Get

		End Property
		Private _CobrarJurosAtr_prc_J As JoinCondition = Nothing
		Public ReadOnly Property CobrarJurosAtr_prc() As JoinCondition

			Get
				If _CobrarJurosAtr_prc_J Is Nothing Then
					_CobrarJurosAtr_prc_J = TearOff.CobrarJurosAtr_prc
				End If
				Return _CobrarJurosAtr_prc_J
			End Get

		End Property
		''' <summary>
		''' ClearJoinConditions resets each field in this block along with the ones above, so any
		''' new per-column field must also be added to that method's list.
		''' </summary>
		Private _CobrarTxAdm_prc_J As JoinCondition = Nothing
		Private _CobrarImposto_prc_J As JoinCondition = Nothing
		Private _CobrarCorrecao_prc_J As JoinCondition = Nothing
		Private _CobrarCPMF_prc_J As JoinCondition = Nothing
		Private _RepassarLocador_prc_J As JoinCondition = Nothing
		Private _ValDescontoCusta_prc_J As JoinCondition = Nothing
		Private _CapDescontoCusta_prc_J As JoinCondition = Nothing
		Private _ValDescontoImposto_prc_J As JoinCondition = Nothing
		Private _TotParcGrupo_prc_J As JoinCondition = Nothing
		Private _DataCad_Prc_J As JoinCondition = Nothing
		Private _DtJurosComJuros_Prc_J As JoinCondition = Nothing
		Private _Obs_Prc_J As JoinCondition = Nothing
		Private _DataIniPeriodoAluguel_prc_J As JoinCondition = Nothing
		Private _CapRepasse_Prc_J As JoinCondition = Nothing
		Private _NumeroBanco_prc_J As JoinCondition = Nothing
		Private _ContaBanco_prc_J As JoinCondition = Nothing
		Private _NumPcb_prc_J As JoinCondition = Nothing
		Private _DataSegJuros_prc_J As JoinCondition = Nothing
		Private _PorcSegJuros_prc_J As JoinCondition = Nothing
		Private _CarenciaAtraso_prc_J As JoinCondition = Nothing
		Private _CarenciaAtrasoCorrecao_prc_J As JoinCondition = Nothing
		Private _CobrarJurosProRata_prc_J As JoinCondition = Nothing
		Private _TipoSeguro_prc_J As JoinCondition = Nothing
		Private _CobrarJurosProRataPrimeiroMes_prc_J As JoinCondition = Nothing
		Private _CapDescontoCondicional_prc_J As JoinCondition = Nothing
		Private _Renegociada_prc_J As JoinCondition = Nothing

		''' <summary>
		''' As with the others, Nothing here means no condition is cached for this column.
		''' </summary>
		Private _NumMdrPreferencial_prc_J as JoinCondition = Nothing


#End Region	

		''' <summary>
		''' Assigned by the constructor; the tear-off is built from this same value.
		''' </summary>
		Private _joinparameter As JoinParameter
		''' <summary>
		''' Stays Nothing until TearOff is first read.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
	End Class

End Class
