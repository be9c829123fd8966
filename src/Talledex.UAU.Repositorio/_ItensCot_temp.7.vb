' Builds filter conditions and aggregate column selectors for an entity mapped to the
' 'ItensCot_temp' table, on top of the SqlClientEntity base. In the where-clause tear-off, each
' property read creates an equality condition for one column and registers it on the entity's
' query at once, so reading a property is itself the act of adding a filter. The aggregate clause
' keeps its owning entity and lazily builds one aggregate tear-off. It then caches each column's
' AggregateParameter from that tear-off in a private field on first read. Filters therefore pile
' up on every read, while aggregate selectors are created once per clause instance and reused
' after that.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions

''' <summary>
''' 	Encapsulates the 'ItensCot_temp' table
''' </summary>

Partial Public MustInherit Class _ItensCot_temp
	Inherits SqlClientEntity

#Region "Where Clause"
       Partial Public Class WhereClause

#Region "TearOff's"
           Partial Public Class TearOffWhereParameter

               ''' <summary>
               ''' Reading this property adds a NumPedido_temp equality condition to the owning
               ''' entity's query. The getter reaches that entity through the _clause._entity chain,
               ''' so the tear-off can only be read once it is linked to a clause that holds an
               ''' entity.
               ''' </summary>
               Public ReadOnly Property NumPedido_temp() As WhereParameter
                   Get
                       ' The operand is fixed to Equal here. The column literal and the Parameters
                       ' member must name the same column, since one gives the name used in the
                       ' condition and the other gives its parameter.
                       Dim where As WhereParameter = New WhereParameter("NumPedido_temp", Parameters.NumPedido_temp, WhereParameter.Operand.Equal)
                       ' Registration uses the entity's QuerySource and happens before the
                       ' condition is returned, so even a read whose result is thrown away changes
                       ' the query. Nothing checks for a condition already present: reading
                       ' NumPedido_temp twice leaves two equality conditions on that column in the
                       ' query.
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       ' The condition that was just registered is handed back, so the caller can
                       ' keep working with the same condition it added.
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' Same create, register and return sequence for PrecoOrc_temp. Every where property
               ''' in this tear-off follows it, differing only in the column literal and the
               ''' Parameters member.
               ''' </summary>
               Public ReadOnly Property PrecoOrc_temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("PrecoOrc_temp", Parameters.PrecoOrc_temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' Unlike the aggregate properties further down, these getters keep no cached field,
               ''' so each read yields a new WhereParameter and a new query entry.
               ''' </summary>
               Public ReadOnly Property QuemAlt_temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("QuemAlt_temp", Parameters.QuemAlt_temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' This getter offers no range comparison on DataAlt_temp. It always builds an Equal
               ''' condition, so only rows whose value matches exactly will satisfy the filter it
               ''' adds.
               ''' </summary>
               Public ReadOnly Property DataAlt_temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("DataAlt_temp", Parameters.DataAlt_temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' The literal keeps the capital T of "ItemPed_Temp" exactly as the property name
               ''' does. The mixed _temp and _Temp suffixes in this file are carried unchanged
               ''' through both names and literals, so a new getter must copy the column's exact
               ''' casing.
               ''' </summary>
               Public ReadOnly Property ItemPed_Temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("ItemPed_Temp", Parameters.ItemPed_Temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' The DtEntregaOrig_temp filter is registered the moment this getter runs.
               ''' Evaluating it in a debugger watch or a logging statement therefore also alters
               ''' the pending query.
               ''' </summary>
               Public ReadOnly Property DtEntregaOrig_temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("DtEntregaOrig_temp", Parameters.DtEntregaOrig_temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property EstoqueOrig_temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("EstoqueOrig_temp", Parameters.EstoqueOrig_temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' Same three steps for NumContServico_temp. Code that only wants to inspect the
               ''' condition must keep the returned object, because reading the property again adds
               ''' a second condition instead of giving back the first.
               ''' </summary>
               Public ReadOnly Property NumContServico_temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("NumContServico_temp", Parameters.NumContServico_temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property UsrDel_temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("UsrDel_temp", Parameters.UsrDel_temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' The DataDel_temp condition, like the others, goes to the entity's Query through
               ''' QuerySource, so it takes part in whichever query that entity builds next.
               ''' </summary>
               Public ReadOnly Property DataDel_temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("DataDel_temp", Parameters.DataDel_temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' Excluido_temp gets an Equal condition like any other column. The getter gives it
               ''' no special default and applies no implicit filter; a filter on it appears only
               ''' when this property is read.
               ''' </summary>
               Public ReadOnly Property Excluido_temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("Excluido_temp", Parameters.Excluido_temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property CodDeprec_Temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("CodDeprec_Temp", Parameters.CodDeprec_Temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' Anexos_temp and Anexo_temp differ by one letter. Each getter pairs its own
               ''' literal with its own Parameters member, so swapping either one would filter on
               ''' the wrong column.
               ''' </summary>
               Public ReadOnly Property Anexos_temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("Anexos_temp", Parameters.Anexos_temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property Anexo_temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("Anexo_temp", Parameters.Anexo_temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property NumAditivo_Temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("NumAditivo_Temp", Parameters.NumAditivo_Temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property Marca_Temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("Marca_Temp", Parameters.Marca_Temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' Especificacao_temp follows the same unconditional registration; the getter does
               ''' no validation of the column before adding it.
               ''' </summary>
               Public ReadOnly Property Especificacao_temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("Especificacao_temp", Parameters.Especificacao_temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' PercExtrapolado_temp and ValorExtrapolado_temp below are separate getters, and
               ''' each read adds only its own column's condition.
               ''' </summary>
               Public ReadOnly Property PercExtrapolado_temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("PercExtrapolado_temp", Parameters.PercExtrapolado_temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property ValorExtrapolado_temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("ValorExtrapolado_temp", Parameters.ValorExtrapolado_temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property JustificativaExt_temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("JustificativaExt_temp", Parameters.JustificativaExt_temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property CategMovFin_temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("CategMovFin_temp", Parameters.CategMovFin_temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' The getters from here down to TipoFrete_temp repeat the same pattern with no
               ''' extra logic, each pairing a literal with the Parameters member of the same name.
               ''' </summary>
               Public ReadOnly Property PorcIPI_temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("PorcIPI_temp", Parameters.PorcIPI_temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property ValorIPI_temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("ValorIPI_temp", Parameters.ValorIPI_temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property PorcICMS_temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("PorcICMS_temp", Parameters.PorcICMS_temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property ValorICMS_temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("ValorICMS_temp", Parameters.ValorICMS_temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property PorcDifICMS_temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("PorcDifICMS_temp", Parameters.PorcDifICMS_temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property ValorDifICMS_temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("ValorDifICMS_temp", Parameters.ValorDifICMS_temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' TipoFrete_temp is the last condition this tear-off offers. Adding a column means
               ''' adding a getter with the same three steps, a matching literal and the matching
               ''' Parameters member.
               ''' </summary>
               Public ReadOnly Property TipoFrete_temp() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("TipoFrete_temp", Parameters.TipoFrete_temp, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property


           End Class
#End Region	' TearOff's
       End Class
#End Region	' Where Clause

#Region "Aggregrate Clause"
       <System.Runtime.InteropServices.ComVisible(False)>
       Partial Public Class AggregateClause

           ''' <summary>
           ''' Stores the entity the clause works for. The aggregate tear-off is not built here but
           ''' on the first TearOff read, so constructing a clause creates no aggregate parameters.
           ''' </summary>
           Public Sub New(ByVal entity As BusinessEntity)
               Me._entity = entity
           End Sub

           ''' <summary>
           ''' Created on demand and then reused. Every aggregate property below reads through this
           ''' one tear-off instance, so all cached selectors of a clause come from the same
           ''' tear-off.
           ''' </summary>
           Public ReadOnly Property TearOff As TearOffAggregateParameter
               Get
                   If _tearOff Is Nothing Then
                       ' The tear-off is given this clause (Me) rather than the stored _entity.
                       _tearOff = new TearOffAggregateParameter(Me)
                   End If

                   ' Once set, _tearOff is never reset in this class, so later reads return the
                   ' same instance for the clause's lifetime.
                   Return _tearOff
               End Get
           End Property

           #Region "AggregateParameter TearOff's"
          
		''' <summary>
		''' Caches the tear-off's Empresa_temp selector in _Empresa_temp_W. The first read finds the
		''' field Nothing, asks TearOff (which may itself be created at that moment) and stores the
		''' result. Later reads return the stored instance without touching the tear-off again.
		''' </summary>
		Public ReadOnly Property Empresa_temp() As AggregateParameter
			Get
				' Trace: on a new clause, reading Empresa_temp and then Obra_temp creates the
				' tear-off once and fetches and stores two selectors. Reading Empresa_temp a third
				' time returns the first stored object, so anything the caller set on it earlier
				' is still present.
				If _Empresa_temp_W Is Nothing Then
					_Empresa_temp_W = TearOff.Empresa_temp
				End If
				Return _Empresa_temp_W
			End Get
		End Property

		''' <summary>
		''' Obra_temp follows the same cache-on-first-read rule with its own field, so each column's
		''' selector is cached apart from the others, and reading one never fills another's field.
		''' </summary>
		Public ReadOnly Property Obra_temp() As AggregateParameter
			Get
				If _Obra_temp_W Is Nothing Then
					_Obra_temp_W = TearOff.Obra_temp
				End If
				Return _Obra_temp_W
			End Get
		End Property

		Public ReadOnly Property Cotacao_temp() As AggregateParameter
			Get
				If _Cotacao_temp_W Is Nothing Then
					_Cotacao_temp_W = TearOff.Cotacao_temp
				End If
				Return _Cotacao_temp_W
			End Get
		End Property

		Public ReadOnly Property Insumo_temp() As AggregateParameter
			Get
				If _Insumo_temp_W Is Nothing Then
					_Insumo_temp_W = TearOff.Insumo_temp
				End If
				Return _Insumo_temp_W
			End Get
		End Property

		Public ReadOnly Property Categ_temp() As AggregateParameter
			Get
				If _Categ_temp_W Is Nothing Then
					_Categ_temp_W = TearOff.Categ_temp
				End If
				Return _Categ_temp_W
			End Get
		End Property

		Public ReadOnly Property Cotada_temp() As AggregateParameter
			Get
				If _Cotada_temp_W Is Nothing Then
					_Cotada_temp_W = TearOff.Cotada_temp
				End If
				Return _Cotada_temp_W
			End Get
		End Property

		Public ReadOnly Property Capins_temp() As AggregateParameter
			Get
				If _Capins_temp_W Is Nothing Then
					_Capins_temp_W = TearOff.Capins_temp
				End If
				Return _Capins_temp_W
			End Get
		End Property

		''' <summary>
		''' For Qtde_temp the cached selector is shared by every caller of this clause. Two pieces
		''' of code asking for it get the same AggregateParameter, and a change made by one is seen
		''' by the other.
		''' </summary>
		Public ReadOnly Property Qtde_temp() As AggregateParameter
			Get
				If _Qtde_temp_W Is Nothing Then
					_Qtde_temp_W = TearOff.Qtde_temp
				End If
				Return _Qtde_temp_W
			End Get
		End Property

		Public ReadOnly Property QtdeCot_temp() As AggregateParameter
			Get
				If _QtdeCot_temp_W Is Nothing Then
					_QtdeCot_temp_W = TearOff.QtdeCot_temp
				End If
				Return _QtdeCot_temp_W
			End Get
		End Property

		Public ReadOnly Property Estagio_temp() As AggregateParameter
			Get
				If _Estagio_temp_W Is Nothing Then
					_Estagio_temp_W = TearOff.Estagio_temp
				End If
				Return _Estagio_temp_W
			End Get
		End Property

		Public ReadOnly Property Confirmado_temp() As AggregateParameter
			Get
				If _Confirmado_temp_W Is Nothing Then
					_Confirmado_temp_W = TearOff.Confirmado_temp
				End If
				Return _Confirmado_temp_W
			End Get
		End Property

		Public ReadOnly Property QuemConf_temp() As AggregateParameter
			Get
				If _QuemConf_temp_W Is Nothing Then
					_QuemConf_temp_W = TearOff.QuemConf_temp
				End If
				Return _QuemConf_temp_W
			End Get
		End Property

		''' <summary>
		''' Preco_temp is fetched from the tear-off only when _Preco_temp_W is still Nothing. If
		''' that field is never read, the tear-off is never asked for this column.
		''' </summary>
		Public ReadOnly Property Preco_temp() As AggregateParameter
			Get
				If _Preco_temp_W Is Nothing Then
					_Preco_temp_W = TearOff.Preco_temp
				End If
				Return _Preco_temp_W
			End Get
		End Property

		Public ReadOnly Property DataConf_temp() As AggregateParameter
			Get
				If _DataConf_temp_W Is Nothing Then
					_DataConf_temp_W = TearOff.DataConf_temp
				End If
				Return _DataConf_temp_W
			End Get
		End Property

		Public ReadOnly Property OBS_temp() As AggregateParameter
			Get
				If _OBS_temp_W Is Nothing Then
					_OBS_temp_W = TearOff.OBS_temp
				End If
				Return _OBS_temp_W
			End Get
		End Property

		''' <summary>
		''' Data_temp uses the same lazy pattern; only the field name and the tear-off member differ
		''' from the neighbouring getters.
		''' </summary>
		Public ReadOnly Property Data_temp() As AggregateParameter
			Get
				If _Data_temp_W Is Nothing Then
					_Data_temp_W = TearOff.Data_temp
				End If
				Return _Data_temp_W
			End Get
		End Property

		Public ReadOnly Property DtEntrega_temp() As AggregateParameter
			Get
				If _DtEntrega_temp_W Is Nothing Then
					_DtEntrega_temp_W = TearOff.DtEntrega_temp
				End If
				Return _DtEntrega_temp_W
			End Get
		End Property

		Public ReadOnly Property Estoque_temp() As AggregateParameter
			Get
				If _Estoque_temp_W Is Nothing Then
					_Estoque_temp_W = TearOff.Estoque_temp
				End If
				Return _Estoque_temp_W
			End Get
		End Property

		Public ReadOnly Property Unid_temp() As AggregateParameter
			Get
				If _Unid_temp_W Is Nothing Then
					_Unid_temp_W = TearOff.Unid_temp
				End If
				Return _Unid_temp_W
			End Get
		End Property

		Public ReadOnly Property ObraFisc_temp() As AggregateParameter
			Get
				If _ObraFisc_temp_W Is Nothing Then
					_ObraFisc_temp_W = TearOff.ObraFisc_temp
				End If
				Return _ObraFisc_temp_W
			End Get
		End Property

		''' <summary>
		''' Shares its name with the where-clause property for the same column but behaves
		''' differently. This one is cached, so repeated reads do not produce repeated objects.
		''' </summary>
		Public ReadOnly Property NumPedido_temp() As AggregateParameter
			Get
				If _NumPedido_temp_W Is Nothing Then
					_NumPedido_temp_W = TearOff.NumPedido_temp
				End If
				Return _NumPedido_temp_W
			End Get
		End Property

		Public ReadOnly Property PrecoOrc_temp() As AggregateParameter
			Get
				If _PrecoOrc_temp_W Is Nothing Then
					_PrecoOrc_temp_W = TearOff.PrecoOrc_temp
				End If
				Return _PrecoOrc_temp_W
			End Get
		End Property

		Public ReadOnly Property QuemAlt_temp() As AggregateParameter
			Get
				If _QuemAlt_temp_W Is Nothing Then
					_QuemAlt_temp_W = TearOff.QuemAlt_temp
				End If
				Return _QuemAlt_temp_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_temp() As AggregateParameter
			Get
				If _DataAlt_temp_W Is Nothing Then
					_DataAlt_temp_W = TearOff.DataAlt_temp
				End If
				Return _DataAlt_temp_W
			End Get
		End Property

		Public ReadOnly Property ItemPed_Temp() As AggregateParameter
			Get
				If _ItemPed_Temp_W Is Nothing Then
					_ItemPed_Temp_W = TearOff.ItemPed_Temp
				End If
				Return _ItemPed_Temp_W
			End Get
		End Property

		Public ReadOnly Property DtEntregaOrig_temp() As AggregateParameter
			Get
				If _DtEntregaOrig_temp_W Is Nothing Then
					_DtEntregaOrig_temp_W = TearOff.DtEntregaOrig_temp
				End If
				Return _DtEntregaOrig_temp_W
			End Get
		End Property

		Public ReadOnly Property EstoqueOrig_temp() As AggregateParameter
			Get
				If _EstoqueOrig_temp_W Is Nothing Then
					_EstoqueOrig_temp_W = TearOff.EstoqueOrig_temp
				End If
				Return _EstoqueOrig_temp_W
			End Get
		End Property

		Public ReadOnly Property NumContServico_temp() As AggregateParameter
			Get
				If _NumContServico_temp_W Is Nothing Then
					_NumContServico_temp_W = TearOff.NumContServico_temp
				End If
				Return _NumContServico_temp_W
			End Get
		End Property

		Public ReadOnly Property UsrDel_temp() As AggregateParameter
			Get
				If _UsrDel_temp_W Is Nothing Then
					_UsrDel_temp_W = TearOff.UsrDel_temp
				End If
				Return _UsrDel_temp_W
			End Get
		End Property

		Public ReadOnly Property DataDel_temp() As AggregateParameter
			Get
				If _DataDel_temp_W Is Nothing Then
					_DataDel_temp_W = TearOff.DataDel_temp
				End If
				Return _DataDel_temp_W
			End Get
		End Property

		''' <summary>
		''' Excluido_temp is handled like every other aggregate column here, with no special case in
		''' the getter.
		''' </summary>
		Public ReadOnly Property Excluido_temp() As AggregateParameter
			Get
				If _Excluido_temp_W Is Nothing Then
					_Excluido_temp_W = TearOff.Excluido_temp
				End If
				Return _Excluido_temp_W
			End Get
		End Property

		Public ReadOnly Property CodDeprec_Temp() As AggregateParameter
			Get
				If _CodDeprec_Temp_W Is Nothing Then
					_CodDeprec_Temp_W = TearOff.CodDeprec_Temp
				End If
				Return _CodDeprec_Temp_W
			End Get
		End Property

		Public ReadOnly Property Anexos_temp() As AggregateParameter
			Get
				If _Anexos_temp_W Is Nothing Then
					_Anexos_temp_W = TearOff.Anexos_temp
				End If
				Return _Anexos_temp_W
			End Get
		End Property

		Public ReadOnly Property Anexo_temp() As AggregateParameter
			Get
				If _Anexo_temp_W Is Nothing Then
					_Anexo_temp_W = TearOff.Anexo_temp
				End If
				Return _Anexo_temp_W
			End Get
		End Property

		Public ReadOnly Property NumAditivo_Temp() As AggregateParameter
			Get
				If _NumAditivo_Temp_W Is Nothing Then
					_NumAditivo_Temp_W = TearOff.NumAditivo_Temp
				End If
				Return _NumAditivo_Temp_W
			End Get
		End Property

		Public ReadOnly Property Marca_Temp() As AggregateParameter
			Get
				If _Marca_Temp_W Is Nothing Then
					_Marca_Temp_W = TearOff.Marca_Temp
				End If
				Return _Marca_Temp_W
			End Get
		End Property

		''' <summary>
		''' Especificacao_temp is fetched and cached the same way. Nothing in the getter checks what
		''' TearOff returns before storing it.
		''' </summary>
		Public ReadOnly Property Especificacao_temp() As AggregateParameter
			Get
				If _Especificacao_temp_W Is Nothing Then
					_Especificacao_temp_W = TearOff.Especificacao_temp
				End If
				Return _Especificacao_temp_W
			End Get
		End Property

		Public ReadOnly Property PercExtrapolado_temp() As AggregateParameter
			Get
				If _PercExtrapolado_temp_W Is Nothing Then
					_PercExtrapolado_temp_W = TearOff.PercExtrapolado_temp
				End If
				Return _PercExtrapolado_temp_W
			End Get
		End Property

		Public ReadOnly Property ValorExtrapolado_temp() As AggregateParameter
			Get
				If _ValorExtrapolado_temp_W Is Nothing Then
					_ValorExtrapolado_temp_W = TearOff.ValorExtrapolado_temp
				End If
				Return _ValorExtrapolado_temp_W
			End Get
		End Property

		Public ReadOnly Property JustificativaExt_temp() As AggregateParameter
			Get
				If _JustificativaExt_temp_W Is Nothing Then
					_JustificativaExt_temp_W = TearOff.JustificativaExt_temp
				End If
				Return _JustificativaExt_temp_W
			End Get
		End Property

		''' <summary>
		''' CategMovFin_temp is the last cached aggregate property in this clause. Each property
		''' pairs one backing field with one tear-off member of the same column name.
		''' </summary>
		Public ReadOnly Property CategMovFin_temp() As AggregateParameter
			Get
				If _CategMovFin_temp_W Is Nothing Then
					_CategMovFin_temp_W = TearOff.CategMovFin_temp
				End If
				Return _CategMovFin_temp_W
			End Get
		End Property


		''' <summary>
		''' Backing fields for the cached selectors. Nothing means the selector has not been fetched
		''' yet, and the getters rely on that starting value to know when to ask the tear-off.
		''' </summary>
		Private _Empresa_temp_W As AggregateParameter = Nothing
		Private _Obra_temp_W As AggregateParameter = Nothing
		Private _Cotacao_temp_W As AggregateParameter = Nothing
		Private _Insumo_temp_W As AggregateParameter = Nothing
		Private _Categ_temp_W As AggregateParameter = Nothing
		Private _Cotada_temp_W As AggregateParameter = Nothing
		Private _Capins_temp_W As AggregateParameter = Nothing
		Private _Qtde_temp_W As AggregateParameter = Nothing
		Private _QtdeCot_temp_W As AggregateParameter = Nothing
		Private _Estagio_temp_W As AggregateParameter = Nothing
		Private _Confirmado_temp_W As AggregateParameter = Nothing
		Private _QuemConf_temp_W As AggregateParameter = Nothing
		Private _Preco_temp_W As AggregateParameter = Nothing
		Private _DataConf_temp_W As AggregateParameter = Nothing
		Private _OBS_temp_W As AggregateParameter = Nothing
		Private _Data_temp_W As AggregateParameter = Nothing
		Private _DtEntrega_temp_W As AggregateParameter = Nothing
		Private _Estoque_temp_W As AggregateParameter = Nothing
		Private _Unid_temp_W As AggregateParameter = Nothing
		Private _ObraFisc_temp_W As AggregateParameter = Nothing
		Private _NumPedido_temp_W As AggregateParameter = Nothing
		Private _PrecoOrc_temp_W As AggregateParameter = Nothing
		Private _QuemAlt_temp_W As AggregateParameter = Nothing
		Private _DataAlt_temp_W As AggregateParameter = Nothing
		Private _ItemPed_Temp_W As AggregateParameter = Nothing
		Private _DtEntregaOrig_temp_W As AggregateParameter = Nothing
		Private _EstoqueOrig_temp_W As AggregateParameter = Nothing
		Private _NumContServico_temp_W As AggregateParameter = Nothing
		Private _UsrDel_temp_W As AggregateParameter = Nothing
		Private _DataDel_temp_W As AggregateParameter = Nothing
		Private _Excluido_temp_W As AggregateParameter = Nothing
		Private _CodDeprec_Temp_W As AggregateParameter = Nothing
		Private _Anexos_temp_W As AggregateParameter = Nothing
		Private _Anexo_temp_W As AggregateParameter = Nothing
		Private _NumAditivo_Temp_W As AggregateParameter = Nothing
		Private _Marca_Temp_W As AggregateParameter = Nothing
		Private _Especificacao_temp_W As AggregateParameter = Nothing
		Private _PercExtrapolado_temp_W As AggregateParameter = Nothing
		Private _ValorExtrapolado_temp_W As AggregateParameter = Nothing
		Private _JustificativaExt_temp_W As AggregateParameter = Nothing
		Private _CategMovFin_temp_W As AggregateParameter = Nothing
		Private _PorcIPI_temp_W As AggregateParameter = Nothing
		Private _ValorIPI_temp_W As AggregateParameter = Nothing
		Private _PorcICMS_temp_W As AggregateParameter = Nothing
		Private _ValorICMS_temp_W As AggregateParameter = Nothing
		Private _PorcDifICMS_temp_W As AggregateParameter = Nothing
		Private _ValorDifICMS_temp_W As AggregateParameter = Nothing
		Private _TipoFrete_temp_W As AggregateParameter = Nothing

           #End Region

           ''' <summary>
           ''' Set once by the constructor; nothing in this class reassigns it.
           ''' </summary>
           Private _entity As BusinessEntity
           ''' <summary>
           ''' Backing field for TearOff. It stays Nothing until the first read of TearOff or of any
           ''' aggregate property that goes through it.
           ''' </summary>
           Private _tearOff As TearOffAggregateParameter
       End Class
#End Region	' Aggregrate Clause

End Class
