' Builds query pieces for a _Terreno entity: equality where-conditions and per-column aggregate
' parameters, each registered with the entity's Query as soon as it is made. The where tear-off
' creates and registers a new WhereParameter on every property read, passing the entity's current
' QuerySource. AggregateClause keeps the entity it was built with and creates a
' TearOffAggregateParameter on first use. It caches each aggregate in a matching _W field, so
' repeated reads of one of its properties register once. A caller builds the clause with its
' entity, reads the aggregate properties it wants, and calls AggregateClauseReset before building
' the next query, which clears the caches and flushes the query's aggregates together.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions

Partial Public MustInherit Class _Terreno
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
		Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Each property in this class builds a new equality condition on one column and
            ''' registers it with the entity's query inside the getter. Nothing is cached, so
            ''' reading OrigemCad_Terr twice adds two conditions on the same column. Keep the
            ''' returned object if you need it again rather than reading the property a second time.
            ''' </summary>
            Public ReadOnly Property OrigemCad_Terr() As WhereParameter
                Get
                    ' The column name string and the Parameters member carry the same name. Change
                    ' both together when a column is renamed.
                    Dim where As WhereParameter = New WhereParameter("OrigemCad_Terr", Parameters.OrigemCad_Terr, WhereParameter.Operand.Equal)
                    ' The entity's current QuerySource is passed at the moment the property is
                    ' read. A condition registered before QuerySource changes was registered with
                    ' the earlier value.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The object handed back is the same one just passed to AddWhereParemeter, not
                    ' a second instance, so the caller and the query refer to one condition.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every where property repeats the same three steps. Only the column name string and
            ''' the Parameters member change, so a new column is added by copying one block and
            ''' changing both names in step.
            ''' </summary>
            Public ReadOnly Property ValorVGV_Terr() As WhereParameter
                Get
                    ' The operand is fixed at Equal, so these properties give only equality tests
                    ' on the named column.
                    Dim where As WhereParameter = New WhereParameter("ValorVGV_Terr", Parameters.ValorVGV_Terr, WhereParameter.Operand.Equal)
                    ' The registration happens inside the getter, so the condition is in the query
                    ' before the caller receives it.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Because the getter has side effects, any read counts, including one from a watch
            ''' window or a logging call. Each such read leaves one more equality condition on
            ''' CodPesCorretor_Terr in the query.
            ''' </summary>
            Public ReadOnly Property CodPesCorretor_Terr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodPesCorretor_Terr", Parameters.CodPesCorretor_Terr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeLote_Terr() As WhereParameter
                Get
                    ' For example, reading QtdeLote_Terr twice before the query runs creates two
                    ' WhereParameter objects, and the query receives two equality conditions on
                    ' QtdeLote_Terr.
                    Dim where As WhereParameter = New WhereParameter("QtdeLote_Terr", Parameters.QtdeLote_Terr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusArea_Terr() As WhereParameter
                Get
                    ' The condition names only the column. Any value to compare against is not
                    ' supplied in this getter.
                    Dim where As WhereParameter = New WhereParameter("StatusArea_Terr", Parameters.StatusArea_Terr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numvtwf_Terr() As WhereParameter
                Get
                    ' Numvtwf_Terr is kept exactly as spelled in both the string and the
                    ' Parameters member. The two must stay identical for the condition to name the
                    ' intended column.
                    Dim where As WhereParameter = New WhereParameter("Numvtwf_Terr", Parameters.Numvtwf_Terr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodOrigem_Terr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodOrigem_Terr", Parameters.CodOrigem_Terr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ender_Terr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Ender_Terr", Parameters.Ender_Terr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Setor_Terr() As WhereParameter
                Get
                    ' Suppose QuerySource is changed between two reads of Setor_Terr. The first
                    ' condition was registered with the old source and the second with the new
                    ' one, because each read passes the value current at that moment.
                    Dim where As WhereParameter = New WhereParameter("Setor_Terr", Parameters.Setor_Terr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cidade_Terr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Cidade_Terr", Parameters.Cidade_Terr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Uf_Terr() As WhereParameter
                Get
                    ' Uf_Terr follows the same pattern. Nothing here checks whether a condition
                    ' for this column is already in the query.
                    Dim where As WhereParameter = New WhereParameter("Uf_Terr", Parameters.Uf_Terr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cep_Terr() As WhereParameter
                Get
                    ' Cep_Terr is the last where property in this class. Like the others, each
                    ' read adds a new condition and nothing is removed here.
                    Dim where As WhereParameter = New WhereParameter("Cep_Terr", Parameters.Cep_Terr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


		End Class
#End Region	

	End Class

#End Region	

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class AggregateClause

        ''' <summary>
        ''' This is the entity whose query collects every aggregate parameter made through this
        ''' clause. The caching properties, the tear-off getters and AggregateClauseReset all go
        ''' through it, so it must not be Nothing.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' The entity is stored as given. The nested tear-off reaches it later through its own
            ' clause reference, as _clause._entity.
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' The tear-off is created on first read and reused for the life of the clause.
        ''' AggregateClauseReset leaves it in place, because the reset clears the cached parameters,
        ''' not the tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' The first read of TearOff is what creates the tear-off. This happens inside the
                ' first caching property that needs it, so a clause whose aggregate properties are
                ' never read never creates one.
                If _tearOff Is Nothing Then
                    ' Me is passed so the tear-off can reach back to this clause's entity. Every
                    ' tear-off getter depends on that back-reference.
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                ' Later reads return the tear-off stored here. A given clause therefore hands out
                ' one tear-off instance.
                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class TearOffAggregateParameter

    		''' <summary>
    		''' Unlike the properties on AggregateClause, these getters cache nothing. Each read
    		''' builds a new AggregateParameter and adds it to the query, so reading one twice adds
    		''' two aggregates on the same column. Go through the caching properties on
    		''' AggregateClause to get one aggregate per column.
    		''' </summary>
    		Public Sub New(ByVal clause As AggregateClause)
    			' The clause reference is the tear-off's only route to the entity and its Query. A
    			' tear-off built with Nothing would fail on its first getter.
    			Me._clause = clause
    		End Sub
		
    		''' <summary>
    		''' Assigned in the constructor and read by every getter below through
    		''' _clause._entity.Query.
    		''' </summary>
    		Private _clause As AggregateClause
    	
		''' <summary>
		''' Calling this getter directly bypasses the _Codigo_Terr_W cache. If both this and
		''' AggregateClause.Codigo_Terr are read, the query receives two aggregates on Codigo_Terr.
		''' </summary>
		Public ReadOnly Property Codigo_Terr() As AggregateParameter
			Get
				' Aggregate parameters take no operand. Unlike where conditions, they are added to
				' the query without the entity's QuerySource.
				Dim where As AggregateParameter = New AggregateParameter("Codigo_Terr", Parameters.Codigo_Terr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				' Returning the newly registered parameter is what lets the caching property store
				' it. Whatever the caching field holds is the object the query was given.
				Return where
			End Get
		End Property

		Public ReadOnly Property Descricao_Terr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Descricao_Terr", Parameters.Descricao_Terr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumBrr_Terr() As AggregateParameter
			Get
				' The local is named where even though it holds an aggregate. The name has no
				' effect, and the object is added through AddAggregateParameter, not the where
				' path.
				Dim where As AggregateParameter = New AggregateParameter("NumBrr_Terr", Parameters.NumBrr_Terr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumLogr_Terr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumLogr_Terr", Parameters.NumLogr_Terr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumEnd_Terr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumEnd_Terr", Parameters.NumEnd_Terr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ReferEnd_Terr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ReferEnd_Terr", Parameters.ReferEnd_Terr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Zona_Terr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Zona_Terr", Parameters.Zona_Terr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CoefZona_Terr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CoefZona_Terr", Parameters.CoefZona_Terr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Area_Terr() As AggregateParameter
			Get
				' Area_Terr follows the same shape. The first argument is the column name string,
				' and the second is the matching member of Parameters.
				Dim where As AggregateParameter = New AggregateParameter("Area_Terr", Parameters.Area_Terr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_Terr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Anexos_Terr", Parameters.Anexos_Terr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_Terr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("UsrCad_Terr", Parameters.UsrCad_Terr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_Terr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataCad_Terr", Parameters.DataCad_Terr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Terr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("UsrAlt_Terr", Parameters.UsrAlt_Terr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_Terr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataAlt_Terr", Parameters.DataAlt_Terr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Observacao_Terr() As AggregateParameter
			Get
				' A column added here also needs a cache field, a caching property and a reset
				' line in AggregateClause. Otherwise it can be read only through the non-caching
				' tear-off path.
				Dim where As AggregateParameter = New AggregateParameter("Observacao_Terr", Parameters.Observacao_Terr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AreaUtil_Terr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("AreaUtil_Terr", Parameters.AreaUtil_Terr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodCateg_Terr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CodCateg_Terr", Parameters.CodCateg_Terr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UnidArea_Terr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("UnidArea_Terr", Parameters.UnidArea_Terr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				' UnidArea_Terr ends the getters in this class. Each one adds to the query on
				' every call.
				Return where
			End Get
		End Property

		End Class
#End Region	

		''' <summary>
		''' There is one cache field per column. Each field stays Nothing until its property is
		''' first read, and AggregateClauseReset sets every one back to Nothing. A new column needs
		''' a field here, a property below and a line in the reset. Without the reset line, that
		''' column would keep returning a parameter the query has already flushed.
		''' </summary>
		Private _Codigo_Terr_W As AggregateParameter = Nothing
		''' <summary>
		''' The fields are declared in the same column order that the caching properties and the
		''' reset list follow. This makes a missing entry easier to spot when a column is added.
		''' </summary>
		Private _Descricao_Terr_W As AggregateParameter = Nothing
		Private _NumBrr_Terr_W As AggregateParameter = Nothing
		Private _NumLogr_Terr_W As AggregateParameter = Nothing
		Private _NumEnd_Terr_W As AggregateParameter = Nothing
		Private _ReferEnd_Terr_W As AggregateParameter = Nothing
		Private _Zona_Terr_W As AggregateParameter = Nothing
		Private _CoefZona_Terr_W As AggregateParameter = Nothing
		Private _Area_Terr_W As AggregateParameter = Nothing
		Private _Anexos_Terr_W As AggregateParameter = Nothing
		Private _UsrCad_Terr_W As AggregateParameter = Nothing
		Private _DataCad_Terr_W As AggregateParameter = Nothing
		Private _UsrAlt_Terr_W As AggregateParameter = Nothing
		Private _DataAlt_Terr_W As AggregateParameter = Nothing
		Private _Observacao_Terr_W As AggregateParameter = Nothing
		Private _AreaUtil_Terr_W As AggregateParameter = Nothing
		Private _CodCateg_Terr_W As AggregateParameter = Nothing
		Private _UnidArea_Terr_W As AggregateParameter = Nothing
		Private _UnidLote_Terr_W As AggregateParameter = Nothing
		Private _AreaAPP_Terr_W As AggregateParameter = Nothing
		Private _AreaSaldo_Terr_W As AggregateParameter = Nothing
		Private _AreaLote_Terr_W As AggregateParameter = Nothing
		Private _ValorLote_Terr_W As AggregateParameter = Nothing
		Private _InfraEstrutura_Terr_W As AggregateParameter = Nothing
		Private _QtdeHabitante_Terr_W As AggregateParameter = Nothing
		Private _RendaPerCapta_Terr_W As AggregateParameter = Nothing
		Private _TipoArea_Terr_W As AggregateParameter = Nothing
		''' <summary>
		''' OrigemCad_Terr and several columns after it also appear as where properties above. Those
		''' build conditions, while this field caches an aggregate, so the two are separate objects
		''' on the same column.
		''' </summary>
		Private _OrigemCad_Terr_W As AggregateParameter = Nothing
		Private _ValorVGV_Terr_W As AggregateParameter = Nothing
		Private _CodPesCorretor_Terr_W As AggregateParameter = Nothing
		Private _QtdeLote_Terr_W As AggregateParameter = Nothing
		Private _StatusArea_Terr_W As AggregateParameter = Nothing
		Private _Numvtwf_Terr_W As AggregateParameter = Nothing
		Private _CodOrigem_Terr_W As AggregateParameter = Nothing
		Private _Ender_Terr_W As AggregateParameter = Nothing
		Private _Setor_Terr_W As AggregateParameter = Nothing
		Private _Cidade_Terr_W As AggregateParameter = Nothing
		Private _Uf_Terr_W As AggregateParameter = Nothing
		Private _Cep_Terr_W As AggregateParameter = Nothing
		
		''' <summary>
		''' The first read creates the parameter through the tear-off, which also adds it to the
		''' query. Later reads return that same object without adding another, so two reads of
		''' Codigo_Terr give one aggregate, not two, until AggregateClauseReset runs.
		''' </summary>
		Public ReadOnly Property Codigo_Terr() As AggregateParameter
			Get
				' Nothing is the only marker for "not yet created". After the reset clears the
				' field, the next read registers a fresh parameter with the query.
				If _Codigo_Terr_W Is Nothing Then
					' Reading TearOff here may create the tear-off too, so the first aggregate
					' read on a fresh clause does two things: it builds the tear-off, then builds
					' and registers the parameter.
					_Codigo_Terr_W = TearOff.Codigo_Terr
				End If
				' On later reads the field is not Nothing, so the tear-off is skipped and no
				' further parameter reaches the query.
				Return _Codigo_Terr_W
			End Get
		End Property

		Public ReadOnly Property Descricao_Terr() As AggregateParameter
			Get
				If _Descricao_Terr_W Is Nothing Then
					' Worked case: the first read of Descricao_Terr registers one aggregate. A
					' second read returns that same object. After AggregateClauseReset, the next
					' read registers a new one, so the query again holds one.
					_Descricao_Terr_W = TearOff.Descricao_Terr
				End If
				Return _Descricao_Terr_W
			End Get
		End Property

		Public ReadOnly Property NumBrr_Terr() As AggregateParameter
			Get
				If _NumBrr_Terr_W Is Nothing Then
					_NumBrr_Terr_W = TearOff.NumBrr_Terr
				End If
				Return _NumBrr_Terr_W
			End Get
		End Property

		Public ReadOnly Property NumLogr_Terr() As AggregateParameter
			Get
				If _NumLogr_Terr_W Is Nothing Then
					_NumLogr_Terr_W = TearOff.NumLogr_Terr
				End If
				Return _NumLogr_Terr_W
			End Get
		End Property

		Public ReadOnly Property NumEnd_Terr() As AggregateParameter
			Get
				If _NumEnd_Terr_W Is Nothing Then
					_NumEnd_Terr_W = TearOff.NumEnd_Terr
				End If
				Return _NumEnd_Terr_W
			End Get
		End Property

		Public ReadOnly Property ReferEnd_Terr() As AggregateParameter
			Get
				If _ReferEnd_Terr_W Is Nothing Then
					_ReferEnd_Terr_W = TearOff.ReferEnd_Terr
				End If
				Return _ReferEnd_Terr_W
			End Get
		End Property

		Public ReadOnly Property Zona_Terr() As AggregateParameter
			Get
				If _Zona_Terr_W Is Nothing Then
					_Zona_Terr_W = TearOff.Zona_Terr
				End If
				Return _Zona_Terr_W
			End Get
		End Property

		Public ReadOnly Property CoefZona_Terr() As AggregateParameter
			Get
				If _CoefZona_Terr_W Is Nothing Then
					_CoefZona_Terr_W = TearOff.CoefZona_Terr
				End If
				Return _CoefZona_Terr_W
			End Get
		End Property

		Public ReadOnly Property Area_Terr() As AggregateParameter
			Get
				If _Area_Terr_W Is Nothing Then
					' Area_Terr uses the same check-then-store sequence. The field is written only
					' when it is Nothing, so a stored parameter is never replaced except by the
					' reset.
					_Area_Terr_W = TearOff.Area_Terr
				End If
				Return _Area_Terr_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Terr() As AggregateParameter
			Get
				If _Anexos_Terr_W Is Nothing Then
					_Anexos_Terr_W = TearOff.Anexos_Terr
				End If
				Return _Anexos_Terr_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Terr() As AggregateParameter
			Get
				If _UsrCad_Terr_W Is Nothing Then
					_UsrCad_Terr_W = TearOff.UsrCad_Terr
				End If
				Return _UsrCad_Terr_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Terr() As AggregateParameter
			Get
				If _DataCad_Terr_W Is Nothing Then
					_DataCad_Terr_W = TearOff.DataCad_Terr
				End If
				Return _DataCad_Terr_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Terr() As AggregateParameter
			Get
				If _UsrAlt_Terr_W Is Nothing Then
					_UsrAlt_Terr_W = TearOff.UsrAlt_Terr
				End If
				Return _UsrAlt_Terr_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Terr() As AggregateParameter
			Get
				If _DataAlt_Terr_W Is Nothing Then
					_DataAlt_Terr_W = TearOff.DataAlt_Terr
				End If
				Return _DataAlt_Terr_W
			End Get
		End Property

		Public ReadOnly Property Observacao_Terr() As AggregateParameter
			Get
				If _Observacao_Terr_W Is Nothing Then
					_Observacao_Terr_W = TearOff.Observacao_Terr
				End If
				Return _Observacao_Terr_W
			End Get
		End Property

		Public ReadOnly Property AreaUtil_Terr() As AggregateParameter
			Get
				If _AreaUtil_Terr_W Is Nothing Then
					_AreaUtil_Terr_W = TearOff.AreaUtil_Terr
				End If
				Return _AreaUtil_Terr_W
			End Get
		End Property

		Public ReadOnly Property CodCateg_Terr() As AggregateParameter
			Get
				If _CodCateg_Terr_W Is Nothing Then
					_CodCateg_Terr_W = TearOff.CodCateg_Terr
				End If
				Return _CodCateg_Terr_W
			End Get
		End Property

		Public ReadOnly Property UnidArea_Terr() As AggregateParameter
			Get
				If _UnidArea_Terr_W Is Nothing Then
					_UnidArea_Terr_W = TearOff.UnidArea_Terr
				End If
				Return _UnidArea_Terr_W
			End Get
		End Property

		Public ReadOnly Property UnidLote_Terr() As AggregateParameter
			Get
				If _UnidLote_Terr_W Is Nothing Then
					' The caching property for UnidLote_Terr goes through TearOff in the same way
					' as the columns above it.
					_UnidLote_Terr_W = TearOff.UnidLote_Terr
				End If
				Return _UnidLote_Terr_W
			End Get
		End Property

		Public ReadOnly Property AreaAPP_Terr() As AggregateParameter
			Get
				If _AreaAPP_Terr_W Is Nothing Then
					_AreaAPP_Terr_W = TearOff.AreaAPP_Terr
				End If
				Return _AreaAPP_Terr_W
			End Get
		End Property

		Public ReadOnly Property AreaSaldo_Terr() As AggregateParameter
			Get
				If _AreaSaldo_Terr_W Is Nothing Then
					_AreaSaldo_Terr_W = TearOff.AreaSaldo_Terr
				End If
				Return _AreaSaldo_Terr_W
			End Get
		End Property

		Public ReadOnly Property AreaLote_Terr() As AggregateParameter
			Get
				If _AreaLote_Terr_W Is Nothing Then
					_AreaLote_Terr_W = TearOff.AreaLote_Terr
				End If
				Return _AreaLote_Terr_W
			End Get
		End Property

		Public ReadOnly Property ValorLote_Terr() As AggregateParameter
			Get
				If _ValorLote_Terr_W Is Nothing Then
					' Each caching property writes only its own field, so reading ValorLote_Terr
					' leaves every other column's cache unchanged.
					_ValorLote_Terr_W = TearOff.ValorLote_Terr
				End If
				Return _ValorLote_Terr_W
			End Get
		End Property

		Public ReadOnly Property InfraEstrutura_Terr() As AggregateParameter
			Get
				If _InfraEstrutura_Terr_W Is Nothing Then
					_InfraEstrutura_Terr_W = TearOff.InfraEstrutura_Terr
				End If
				Return _InfraEstrutura_Terr_W
			End Get
		End Property

		Public ReadOnly Property QtdeHabitante_Terr() As AggregateParameter
			Get
				If _QtdeHabitante_Terr_W Is Nothing Then
					_QtdeHabitante_Terr_W = TearOff.QtdeHabitante_Terr
				End If
				Return _QtdeHabitante_Terr_W
			End Get
		End Property

		Public ReadOnly Property RendaPerCapta_Terr() As AggregateParameter
			Get
				If _RendaPerCapta_Terr_W Is Nothing Then
					_RendaPerCapta_Terr_W = TearOff.RendaPerCapta_Terr
				End If
				Return _RendaPerCapta_Terr_W
			End Get
		End Property

		Public ReadOnly Property TipoArea_Terr() As AggregateParameter
			Get
				If _TipoArea_Terr_W Is Nothing Then
					_TipoArea_Terr_W = TearOff.TipoArea_Terr
				End If
				Return _TipoArea_Terr_W
			End Get
		End Property

		Public ReadOnly Property OrigemCad_Terr() As AggregateParameter
			Get
				If _OrigemCad_Terr_W Is Nothing Then
					' The aggregate on OrigemCad_Terr is independent of the where property of the
					' same name. Reading one does not register or cache the other.
					_OrigemCad_Terr_W = TearOff.OrigemCad_Terr
				End If
				Return _OrigemCad_Terr_W
			End Get
		End Property

		Public ReadOnly Property ValorVGV_Terr() As AggregateParameter
			Get
				If _ValorVGV_Terr_W Is Nothing Then
					_ValorVGV_Terr_W = TearOff.ValorVGV_Terr
				End If
				Return _ValorVGV_Terr_W
			End Get
		End Property

		Public ReadOnly Property CodPesCorretor_Terr() As AggregateParameter
			Get
				If _CodPesCorretor_Terr_W Is Nothing Then
					_CodPesCorretor_Terr_W = TearOff.CodPesCorretor_Terr
				End If
				Return _CodPesCorretor_Terr_W
			End Get
		End Property

		Public ReadOnly Property QtdeLote_Terr() As AggregateParameter
			Get
				If _QtdeLote_Terr_W Is Nothing Then
					_QtdeLote_Terr_W = TearOff.QtdeLote_Terr
				End If
				Return _QtdeLote_Terr_W
			End Get
		End Property

		Public ReadOnly Property StatusArea_Terr() As AggregateParameter
			Get
				If _StatusArea_Terr_W Is Nothing Then
					' There are no locks, so two threads reading StatusArea_Terr for the first
					' time could both see Nothing and both register a parameter.
					_StatusArea_Terr_W = TearOff.StatusArea_Terr
				End If
				Return _StatusArea_Terr_W
			End Get
		End Property

		Public ReadOnly Property Numvtwf_Terr() As AggregateParameter
			Get
				If _Numvtwf_Terr_W Is Nothing Then
					_Numvtwf_Terr_W = TearOff.Numvtwf_Terr
				End If
				Return _Numvtwf_Terr_W
			End Get
		End Property

		Public ReadOnly Property CodOrigem_Terr() As AggregateParameter
			Get
				If _CodOrigem_Terr_W Is Nothing Then
					_CodOrigem_Terr_W = TearOff.CodOrigem_Terr
				End If
				Return _CodOrigem_Terr_W
			End Get
		End Property

		Public ReadOnly Property Ender_Terr() As AggregateParameter
			Get
				If _Ender_Terr_W Is Nothing Then
					_Ender_Terr_W = TearOff.Ender_Terr
				End If
				Return _Ender_Terr_W
			End Get
		End Property

		Public ReadOnly Property Setor_Terr() As AggregateParameter
			Get
				If _Setor_Terr_W Is Nothing Then
					_Setor_Terr_W = TearOff.Setor_Terr
				End If
				Return _Setor_Terr_W
			End Get
		End Property

		Public ReadOnly Property Cidade_Terr() As AggregateParameter
			Get
				If _Cidade_Terr_W Is Nothing Then
					_Cidade_Terr_W = TearOff.Cidade_Terr
				End If
				Return _Cidade_Terr_W
			End Get
		End Property

		Public ReadOnly Property Uf_Terr() As AggregateParameter
			Get
				If _Uf_Terr_W Is Nothing Then
					_Uf_Terr_W = TearOff.Uf_Terr
				End If
				Return _Uf_Terr_W
			End Get
		End Property

		Public ReadOnly Property Cep_Terr() As AggregateParameter
			Get
				If _Cep_Terr_W Is Nothing Then
					' Cep_Terr is the last caching property. It follows the same pattern, and its
					' field is the last one cleared in the reset.
					_Cep_Terr_W = TearOff.Cep_Terr
				End If
				Return _Cep_Terr_W
			End Get
		End Property


		''' <summary>
		''' Held so the tear-off and AggregateClauseReset can reach the entity's Query. Every
		''' registration and the flush go through this one reference.
		''' </summary>
		Private _entity As BusinessEntity
        ''' <summary>
        ''' Stays Nothing until TearOff is first read. The reset leaves it as it is.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
		
		''' <summary>
		''' Returns the clause to its unused state, so the next query starts with no aggregates from
		''' this clause.
		''' </summary>
		Public Sub AggregateClauseReset()

		' The caches are cleared together with the flush below, and both are needed. If the fields
		' kept their values after the flush, the properties would keep returning parameters the
		' query no longer holds. If the flush were skipped, the next reads would add new
		' parameters beside the old ones.
		_Codigo_Terr_W = Nothing
		' The fields are cleared one by one in declaration order. A field left out here would keep
		' returning its old parameter after the reset.
		_Descricao_Terr_W = Nothing
		_NumBrr_Terr_W = Nothing
		_NumLogr_Terr_W = Nothing
		_NumEnd_Terr_W = Nothing
		_ReferEnd_Terr_W = Nothing
		_Zona_Terr_W = Nothing
		_CoefZona_Terr_W = Nothing
		_Area_Terr_W = Nothing
		_Anexos_Terr_W = Nothing
		_UsrCad_Terr_W = Nothing
		_DataCad_Terr_W = Nothing
		_UsrAlt_Terr_W = Nothing
		_DataAlt_Terr_W = Nothing
		_Observacao_Terr_W = Nothing
		_AreaUtil_Terr_W = Nothing
		_CodCateg_Terr_W = Nothing
		_UnidArea_Terr_W = Nothing
		' Each field declared above has its own line in this list, from _Codigo_Terr_W down to
		' _Cep_Terr_W.
		_UnidLote_Terr_W = Nothing
		_AreaAPP_Terr_W = Nothing
		_AreaSaldo_Terr_W = Nothing
		_AreaLote_Terr_W = Nothing
		_ValorLote_Terr_W = Nothing
		_InfraEstrutura_Terr_W = Nothing
		_QtdeHabitante_Terr_W = Nothing
		_RendaPerCapta_Terr_W = Nothing
		_TipoArea_Terr_W = Nothing
		_OrigemCad_Terr_W = Nothing
		_ValorVGV_Terr_W = Nothing
		_CodPesCorretor_Terr_W = Nothing
		_QtdeLote_Terr_W = Nothing
		_StatusArea_Terr_W = Nothing
		_Numvtwf_Terr_W = Nothing
		_CodOrigem_Terr_W = Nothing
		_Ender_Terr_W = Nothing
		_Setor_Terr_W = Nothing
		_Cidade_Terr_W = Nothing
		_Uf_Terr_W = Nothing
		' The fields are cleared before the flush. If the flush call fails, for example because
		' the entity is Nothing, the caches are already empty while the query's aggregates remain.
		' The next read then adds a second aggregate on that column.
		_Cep_Terr_W = Nothing
		' Dereferences _entity, so the reset needs the entity passed to the constructor just as
		' the properties do.
		Me._entity.Query.FlushAggregateParameters()
		
		End Sub
	
	End Class

#End Region	

End Class
