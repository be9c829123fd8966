' Builds equality filters for the _Terreno entity's query, one for each field, and makes sure each
' field's filter is added to the query at most once until a reset. The nested
' TearOffWhereParameter does the building: each of its properties creates a WhereParameter with
' the Equal operand and registers it at once with the owning entity's Query through
' AddWhereParemeter. WhereClause wraps those builders with cache fields that are filled on first
' use, so the first read of a field property registers a filter and later reads hand back the same
' object. WhereClauseReset empties every cache and then asks the query to flush its where
' parameters, after which the next read of a property registers a fresh filter.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Terreno
    Inherits SqlClientEntity

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class WhereClause

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off has no entity of its own, so it keeps the clause that created it. Every
            ''' builder below reaches the query as _clause._entity.Query, which this nested class
            ''' may read even though _entity is Private in WhereClause.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
	
		''' <summary>
		''' There is no cache at this level. Every Get builds a new WhereParameter and registers it,
		''' so reading this property twice puts two Codigo_Terr filters on the query.
		''' WhereClause.Codigo_Terr reads this only when its own cache is empty.
		''' </summary>
		Public ReadOnly Property Codigo_Terr() As WhereParameter
			Get
				' The string literal, the Parameters member and the property name all say
				' Codigo_Terr, and nothing here checks that they agree, so keep all three in step
				' when adding or renaming a field. Every builder in this class uses the Equal
				' operand.
				Dim where As WhereParameter = New WhereParameter("Codigo_Terr", Parameters.Codigo_Terr, WhereParameter.Operand.Equal)
				' Registration against the entity's QuerySource is a side effect of the getter and
				' happens before the parameter is returned. A caller that only wants to inspect
				' the parameter still adds it to the query.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				' The caller receives the same object that was passed to AddWhereParemeter, which
				' is what lets WhereClause cache this reference and test it against Nothing.
				Return where
			End Get
		End Property
	
		''' <summary>
		''' Same build-and-register steps as Codigo_Terr, keyed on Descricao_Terr. Like every
		''' builder here it keeps no state of its own, so its effect depends only on the clause's
		''' entity at the moment of the read.
		''' </summary>
		Public ReadOnly Property Descricao_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Descricao_Terr", Parameters.Descricao_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property NumBrr_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumBrr_Terr", Parameters.NumBrr_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property NumLogr_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumLogr_Terr", Parameters.NumLogr_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property NumEnd_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumEnd_Terr", Parameters.NumEnd_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property ReferEnd_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ReferEnd_Terr", Parameters.ReferEnd_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property Zona_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Zona_Terr", Parameters.Zona_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property CoefZona_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CoefZona_Terr", Parameters.CoefZona_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property Area_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Area_Terr", Parameters.Area_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property Anexos_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Anexos_Terr", Parameters.Anexos_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property UsrCad_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("UsrCad_Terr", Parameters.UsrCad_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property DataCad_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DataCad_Terr", Parameters.DataCad_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property UsrAlt_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("UsrAlt_Terr", Parameters.UsrAlt_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property DataAlt_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DataAlt_Terr", Parameters.DataAlt_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property Observacao_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Observacao_Terr", Parameters.Observacao_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property AreaUtil_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("AreaUtil_Terr", Parameters.AreaUtil_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property CodCateg_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodCateg_Terr", Parameters.CodCateg_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property UnidArea_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("UnidArea_Terr", Parameters.UnidArea_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property UnidLote_Terr() As WhereParameter
			Get
				' Example: code that evaluates TearOff.UnidLote_Terr inside a loop of three passes
				' makes three AddWhereParemeter calls and leaves three UnidLote_Terr filters
				' registered, one for each pass.
				Dim where As WhereParameter = New WhereParameter("UnidLote_Terr", Parameters.UnidLote_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property AreaAPP_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("AreaAPP_Terr", Parameters.AreaAPP_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property AreaSaldo_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("AreaSaldo_Terr", Parameters.AreaSaldo_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property AreaLote_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("AreaLote_Terr", Parameters.AreaLote_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property ValorLote_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ValorLote_Terr", Parameters.ValorLote_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property InfraEstrutura_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("InfraEstrutura_Terr", Parameters.InfraEstrutura_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property QtdeHabitante_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("QtdeHabitante_Terr", Parameters.QtdeHabitante_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property RendaPerCapta_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("RendaPerCapta_Terr", Parameters.RendaPerCapta_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	
		Public ReadOnly Property TipoArea_Terr() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("TipoArea_Terr", Parameters.TipoArea_Terr, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		
								
            ''' <summary>
            ''' This is assigned once in the constructor and never changed. All parameters built by
            ''' one tear-off therefore go to the query of the same entity.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

		''' <summary>
		''' Accessor with a cache. The first read after construction or after WhereClauseReset calls
		''' the tear-off, which registers one Codigo_Terr filter. Later reads return the cached
		''' object without touching the query. Example: three reads in a row cause one
		''' AddWhereParemeter call, not three.
		''' </summary>
		Public ReadOnly Property Codigo_Terr() As WhereParameter 
            Get
                ' Nothing marks a filter that has not been registered in the current cycle. If
                ' this slot were cleared without the flush in WhereClauseReset, the next read
                ' would register a second Codigo_Terr filter next to whatever the query still
                ' holds.
                If _Codigo_Terr_W Is Nothing Then
                    _Codigo_Terr_W = TearOff.Codigo_Terr
                End If
                Return _Codigo_Terr_W
            End Get
		End Property

		''' <summary>
		''' Follows the Codigo_Terr pattern. Because a filter joins the query on the first read of
		''' its property, the order in which properties are first read is the order their filters
		''' are handed to the query.
		''' </summary>
		Public ReadOnly Property Descricao_Terr() As WhereParameter 
            Get
                If _Descricao_Terr_W Is Nothing Then
                    _Descricao_Terr_W = TearOff.Descricao_Terr
                End If
                Return _Descricao_Terr_W
            End Get
		End Property

		Public ReadOnly Property NumBrr_Terr() As WhereParameter 
            Get
                If _NumBrr_Terr_W Is Nothing Then
                    _NumBrr_Terr_W = TearOff.NumBrr_Terr
                End If
                Return _NumBrr_Terr_W
            End Get
		End Property

		Public ReadOnly Property NumLogr_Terr() As WhereParameter 
            Get
                If _NumLogr_Terr_W Is Nothing Then
                    _NumLogr_Terr_W = TearOff.NumLogr_Terr
                End If
                Return _NumLogr_Terr_W
            End Get
		End Property

		Public ReadOnly Property NumEnd_Terr() As WhereParameter 
            Get
                If _NumEnd_Terr_W Is Nothing Then
                    _NumEnd_Terr_W = TearOff.NumEnd_Terr
                End If
                Return _NumEnd_Terr_W
            End Get
		End Property

		Public ReadOnly Property ReferEnd_Terr() As WhereParameter 
            Get
                If _ReferEnd_Terr_W Is Nothing Then
                    _ReferEnd_Terr_W = TearOff.ReferEnd_Terr
                End If
                Return _ReferEnd_Terr_W
            End Get
		End Property

		''' <summary>
		''' Example: read Zona_Terr, call WhereClauseReset, then read Zona_Terr again. The first
		''' read registers filter A. The reset clears _Zona_Terr_W and flushes the query. The second
		''' read registers a new filter B, and A is no longer returned by this property.
		''' </summary>
		Public ReadOnly Property Zona_Terr() As WhereParameter 
            Get
                If _Zona_Terr_W Is Nothing Then
                    _Zona_Terr_W = TearOff.Zona_Terr
                End If
                Return _Zona_Terr_W
            End Get
		End Property

		Public ReadOnly Property CoefZona_Terr() As WhereParameter 
            Get
                If _CoefZona_Terr_W Is Nothing Then
                    _CoefZona_Terr_W = TearOff.CoefZona_Terr
                End If
                Return _CoefZona_Terr_W
            End Get
		End Property

		Public ReadOnly Property Area_Terr() As WhereParameter 
            Get
                If _Area_Terr_W Is Nothing Then
                    _Area_Terr_W = TearOff.Area_Terr
                End If
                Return _Area_Terr_W
            End Get
		End Property

		Public ReadOnly Property Anexos_Terr() As WhereParameter 
            Get
                If _Anexos_Terr_W Is Nothing Then
                    _Anexos_Terr_W = TearOff.Anexos_Terr
                End If
                Return _Anexos_Terr_W
            End Get
		End Property

		Public ReadOnly Property UsrCad_Terr() As WhereParameter 
            Get
                If _UsrCad_Terr_W Is Nothing Then
                    _UsrCad_Terr_W = TearOff.UsrCad_Terr
                End If
                Return _UsrCad_Terr_W
            End Get
		End Property

		Public ReadOnly Property DataCad_Terr() As WhereParameter 
            Get
                If _DataCad_Terr_W Is Nothing Then
                    _DataCad_Terr_W = TearOff.DataCad_Terr
                End If
                Return _DataCad_Terr_W
            End Get
		End Property

		Public ReadOnly Property UsrAlt_Terr() As WhereParameter 
            Get
                If _UsrAlt_Terr_W Is Nothing Then
                    _UsrAlt_Terr_W = TearOff.UsrAlt_Terr
                End If
                Return _UsrAlt_Terr_W
            End Get
		End Property

		Public ReadOnly Property DataAlt_Terr() As WhereParameter 
            Get
                If _DataAlt_Terr_W Is Nothing Then
                    _DataAlt_Terr_W = TearOff.DataAlt_Terr
                End If
                Return _DataAlt_Terr_W
            End Get
		End Property

		Public ReadOnly Property Observacao_Terr() As WhereParameter 
            Get
                If _Observacao_Terr_W Is Nothing Then
                    _Observacao_Terr_W = TearOff.Observacao_Terr
                End If
                Return _Observacao_Terr_W
            End Get
		End Property

		Public ReadOnly Property AreaUtil_Terr() As WhereParameter 
            Get
                If _AreaUtil_Terr_W Is Nothing Then
                    _AreaUtil_Terr_W = TearOff.AreaUtil_Terr
                End If
                Return _AreaUtil_Terr_W
            End Get
		End Property

		Public ReadOnly Property CodCateg_Terr() As WhereParameter 
            Get
                If _CodCateg_Terr_W Is Nothing Then
                    _CodCateg_Terr_W = TearOff.CodCateg_Terr
                End If
                Return _CodCateg_Terr_W
            End Get
		End Property

		Public ReadOnly Property UnidArea_Terr() As WhereParameter 
            Get
                If _UnidArea_Terr_W Is Nothing Then
                    _UnidArea_Terr_W = TearOff.UnidArea_Terr
                End If
                Return _UnidArea_Terr_W
            End Get
		End Property

		Public ReadOnly Property UnidLote_Terr() As WhereParameter 
            Get
                If _UnidLote_Terr_W Is Nothing Then
                    _UnidLote_Terr_W = TearOff.UnidLote_Terr
                End If
                Return _UnidLote_Terr_W
            End Get
		End Property

		''' <summary>
		''' Later reads return the same instance, so any change a caller makes to the returned
		''' object is seen by every later read until the next reset.
		''' </summary>
		Public ReadOnly Property AreaAPP_Terr() As WhereParameter 
            Get
                If _AreaAPP_Terr_W Is Nothing Then
                    _AreaAPP_Terr_W = TearOff.AreaAPP_Terr
                End If
                Return _AreaAPP_Terr_W
            End Get
		End Property

		Public ReadOnly Property AreaSaldo_Terr() As WhereParameter 
            Get
                If _AreaSaldo_Terr_W Is Nothing Then
                    _AreaSaldo_Terr_W = TearOff.AreaSaldo_Terr
                End If
                Return _AreaSaldo_Terr_W
            End Get
		End Property

		Public ReadOnly Property AreaLote_Terr() As WhereParameter 
            Get
                If _AreaLote_Terr_W Is Nothing Then
                    _AreaLote_Terr_W = TearOff.AreaLote_Terr
                End If
                Return _AreaLote_Terr_W
            End Get
		End Property

		Public ReadOnly Property ValorLote_Terr() As WhereParameter 
            Get
                If _ValorLote_Terr_W Is Nothing Then
                    _ValorLote_Terr_W = TearOff.ValorLote_Terr
                End If
                Return _ValorLote_Terr_W
            End Get
		End Property

		Public ReadOnly Property InfraEstrutura_Terr() As WhereParameter 
            Get
                If _InfraEstrutura_Terr_W Is Nothing Then
                    _InfraEstrutura_Terr_W = TearOff.InfraEstrutura_Terr
                End If
                Return _InfraEstrutura_Terr_W
            End Get
		End Property

		Public ReadOnly Property QtdeHabitante_Terr() As WhereParameter 
            Get
                If _QtdeHabitante_Terr_W Is Nothing Then
                    _QtdeHabitante_Terr_W = TearOff.QtdeHabitante_Terr
                End If
                Return _QtdeHabitante_Terr_W
            End Get
		End Property

		Public ReadOnly Property RendaPerCapta_Terr() As WhereParameter 
            Get
                If _RendaPerCapta_Terr_W Is Nothing Then
                    _RendaPerCapta_Terr_W = TearOff.RendaPerCapta_Terr
                End If
                Return _RendaPerCapta_Terr_W
            End Get
		End Property

		Public ReadOnly Property TipoArea_Terr() As WhereParameter 
            Get
                If _TipoArea_Terr_W Is Nothing Then
                    _TipoArea_Terr_W = TearOff.TipoArea_Terr
                End If
                Return _TipoArea_Terr_W
            End Get
		End Property

		''' <summary>
		''' From OrigemCad_Terr to Cep_Terr the accessors follow the same caching pattern. Each has
		''' its own _W slot below, and WhereClauseReset clears that slot.
		''' </summary>
		Public ReadOnly Property OrigemCad_Terr() As WhereParameter 
            Get
                If _OrigemCad_Terr_W Is Nothing Then
                    _OrigemCad_Terr_W = TearOff.OrigemCad_Terr
                End If
                Return _OrigemCad_Terr_W
            End Get
		End Property

		Public ReadOnly Property ValorVGV_Terr() As WhereParameter 
            Get
                If _ValorVGV_Terr_W Is Nothing Then
                    _ValorVGV_Terr_W = TearOff.ValorVGV_Terr
                End If
                Return _ValorVGV_Terr_W
            End Get
		End Property

		Public ReadOnly Property CodPesCorretor_Terr() As WhereParameter 
            Get
                If _CodPesCorretor_Terr_W Is Nothing Then
                    _CodPesCorretor_Terr_W = TearOff.CodPesCorretor_Terr
                End If
                Return _CodPesCorretor_Terr_W
            End Get
		End Property

		Public ReadOnly Property QtdeLote_Terr() As WhereParameter 
            Get
                If _QtdeLote_Terr_W Is Nothing Then
                    _QtdeLote_Terr_W = TearOff.QtdeLote_Terr
                End If
                Return _QtdeLote_Terr_W
            End Get
		End Property

		Public ReadOnly Property StatusArea_Terr() As WhereParameter 
            Get
                If _StatusArea_Terr_W Is Nothing Then
                    _StatusArea_Terr_W = TearOff.StatusArea_Terr
                End If
                Return _StatusArea_Terr_W
            End Get
		End Property

		Public ReadOnly Property Numvtwf_Terr() As WhereParameter 
            Get
                If _Numvtwf_Terr_W Is Nothing Then
                    _Numvtwf_Terr_W = TearOff.Numvtwf_Terr
                End If
                Return _Numvtwf_Terr_W
            End Get
		End Property

		Public ReadOnly Property CodOrigem_Terr() As WhereParameter 
            Get
                If _CodOrigem_Terr_W Is Nothing Then
                    _CodOrigem_Terr_W = TearOff.CodOrigem_Terr
                End If
                Return _CodOrigem_Terr_W
            End Get
		End Property

		Public ReadOnly Property Ender_Terr() As WhereParameter 
            Get
                If _Ender_Terr_W Is Nothing Then
                    _Ender_Terr_W = TearOff.Ender_Terr
                End If
                Return _Ender_Terr_W
            End Get
		End Property

		Public ReadOnly Property Setor_Terr() As WhereParameter 
            Get
                If _Setor_Terr_W Is Nothing Then
                    _Setor_Terr_W = TearOff.Setor_Terr
                End If
                Return _Setor_Terr_W
            End Get
		End Property

		Public ReadOnly Property Cidade_Terr() As WhereParameter 
            Get
                If _Cidade_Terr_W Is Nothing Then
                    _Cidade_Terr_W = TearOff.Cidade_Terr
                End If
                Return _Cidade_Terr_W
            End Get
		End Property

		Public ReadOnly Property Uf_Terr() As WhereParameter 
            Get
                If _Uf_Terr_W Is Nothing Then
                    _Uf_Terr_W = TearOff.Uf_Terr
                End If
                Return _Uf_Terr_W
            End Get
		End Property

		Public ReadOnly Property Cep_Terr() As WhereParameter 
            Get
                If _Cep_Terr_W Is Nothing Then
                    _Cep_Terr_W = TearOff.Cep_Terr
                End If
                Return _Cep_Terr_W
            End Get
		End Property


		''' <summary>
		''' One cache slot for each filterable field. Nothing means that field's filter has not been
		''' registered since construction or the last WhereClauseReset. The explicit = Nothing
		''' matches the default for a reference field.
		''' </summary>
		Private _Codigo_Terr_W As WhereParameter = Nothing
		Private _Descricao_Terr_W As WhereParameter = Nothing
		Private _NumBrr_Terr_W As WhereParameter = Nothing
		Private _NumLogr_Terr_W As WhereParameter = Nothing
		Private _NumEnd_Terr_W As WhereParameter = Nothing
		Private _ReferEnd_Terr_W As WhereParameter = Nothing
		Private _Zona_Terr_W As WhereParameter = Nothing
		Private _CoefZona_Terr_W As WhereParameter = Nothing
		Private _Area_Terr_W As WhereParameter = Nothing
		Private _Anexos_Terr_W As WhereParameter = Nothing
		Private _UsrCad_Terr_W As WhereParameter = Nothing
		Private _DataCad_Terr_W As WhereParameter = Nothing
		Private _UsrAlt_Terr_W As WhereParameter = Nothing
		Private _DataAlt_Terr_W As WhereParameter = Nothing
		Private _Observacao_Terr_W As WhereParameter = Nothing
		Private _AreaUtil_Terr_W As WhereParameter = Nothing
		Private _CodCateg_Terr_W As WhereParameter = Nothing
		Private _UnidArea_Terr_W As WhereParameter = Nothing
		Private _UnidLote_Terr_W As WhereParameter = Nothing
		Private _AreaAPP_Terr_W As WhereParameter = Nothing
		Private _AreaSaldo_Terr_W As WhereParameter = Nothing
		Private _AreaLote_Terr_W As WhereParameter = Nothing
		Private _ValorLote_Terr_W As WhereParameter = Nothing
		Private _InfraEstrutura_Terr_W As WhereParameter = Nothing
		Private _QtdeHabitante_Terr_W As WhereParameter = Nothing
		Private _RendaPerCapta_Terr_W As WhereParameter = Nothing
		Private _TipoArea_Terr_W As WhereParameter = Nothing
		Private _OrigemCad_Terr_W As WhereParameter = Nothing
		Private _ValorVGV_Terr_W As WhereParameter = Nothing
		Private _CodPesCorretor_Terr_W As WhereParameter = Nothing
		Private _QtdeLote_Terr_W As WhereParameter = Nothing
		Private _StatusArea_Terr_W As WhereParameter = Nothing
		Private _Numvtwf_Terr_W As WhereParameter = Nothing
		Private _CodOrigem_Terr_W As WhereParameter = Nothing
		Private _Ender_Terr_W As WhereParameter = Nothing
		Private _Setor_Terr_W As WhereParameter = Nothing
		Private _Cidade_Terr_W As WhereParameter = Nothing
		Private _Uf_Terr_W As WhereParameter = Nothing
		''' <summary>
		''' Cep_Terr's slot is the last one. A field added to WhereClause needs a slot here, a
		''' matching accessor above and a clearing line in WhereClauseReset; otherwise its cached
		''' filter would survive a reset and never be registered again.
		''' </summary>
		Private _Cep_Terr_W As WhereParameter = Nothing


		''' <summary>
		''' The entity whose Query receives every filter. WhereClauseReset reads it directly, and
		''' the tear-off builders reach it through _clause.
		''' </summary>
		Private _entity As BusinessEntity
      ''' <summary>
      ''' Construction only stores the entity and registers no filter. A WhereClause that is never
      ''' read leaves the query unchanged.
      ''' </summary>
      Public Sub New(ByVal entity As BusinessEntity) 
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use by TearOff and kept for the life of the clause. WhereClauseReset
        ''' does not clear it because it carries no per-field state.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' This is Public, so callers can reach the builders that have no cache. Doing so bypasses
        ''' the _W slots and registers a new filter on each read, and the cached accessors never
        ''' learn of those filters.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off receives Me, so its builders resolve the entity through this
                    ' clause rather than holding a separate reference.
                    _tearOff = new TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

	           ''' <summary>
	           ''' Returns the clause to its initial state: every cache slot is emptied, then the
	           ''' entity's where parameters are flushed. Both halves matter. Without the flush the
	           ''' query keeps the old filters. Without clearing the slots, the accessors would keep
	           ''' returning the old objects and never call AddWhereParemeter again after the flush.
	           ''' </summary>
	           Public Sub WhereClauseReset()

		' The slots are cleared in the order they are declared. The order has no effect, but
		' keeping the two lists aligned makes a missing line easy to spot when a field is added.
		_Codigo_Terr_W = Nothing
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
		_Cep_Terr_W = Nothing
			' The flush comes last and is the only call in the reset that touches the query. The
			' tear-off stays in place and is reused for the next round of registrations.
			Me._entity.Query.FlushWhereParameters()

    End Sub
    
    End Class	


#End Region	

End Class
