' Provides the column-by-column pieces a query on this entity uses to filter and aggregate. The
' where tear-off builds a fresh equality WhereParameter on each read and hands it to the owning
' entity's Query, against that entity's QuerySource, so reading a property is what adds the
' condition. The aggregate clause works differently. It keeps the entity it was built for, creates
' one TearOffAggregateParameter on demand, and stores each AggregateParameter it gets from that
' tear-off in a private field, so every later read returns the same object. The two clauses share
' nothing here beyond the entity reference, and neither needs its properties read in any
' particular order.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VendaDistrato
	Inherits SqlClientEntity

#Region "Where Clause"
	Partial Public Class WhereClause

#Region "TearOff's"
		Partial Public Class TearOffWhereParameter


			''' <summary>
			''' Each property below follows one pattern. It builds a WhereParameter from a column
			''' name literal, the Parameters member of the same name and Operand.Equal. It passes
			''' that parameter to AddWhereParemeter for the owning entity's query and returns it.
			''' Because the getter does the adding, simply reading the property changes the query.
			''' </summary>
			Public ReadOnly Property DataAprov_vdd() As WhereParameter
				Get
					' The string literal and the Parameters member must name the same column.
					' Renaming only one of them would pair one column's name with another column's
					' parameter.
					Dim where As WhereParameter = New WhereParameter("DataAprov_vdd", Parameters.DataAprov_vdd, WhereParameter.Operand.Equal)
					' The tear-off has no entity of its own and reaches it through _clause. The
					' parameter is therefore added to the query of the entity that owns this where
					' clause, against that entity's QuerySource.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The caller gets back the very object that was just passed to
					' AddWhereParemeter, not a second instance.
					Return where
				End Get
			End Property

			''' <summary>
			''' No cache is kept on this side. Reading UsrAprov_vdd twice builds two distinct
			''' WhereParameter objects, and both are passed to AddWhereParemeter, so x =
			''' .UsrAprov_vdd followed by y = .UsrAprov_vdd leaves x IsNot y.
			''' </summary>
			Public ReadOnly Property UsrAprov_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrAprov_vdd", Parameters.UsrAprov_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The operand is fixed to Equal when the object is built, so the condition constructed
			''' here is an equality test on StatusAprov_vdd.
			''' </summary>
			Public ReadOnly Property StatusAprov_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("StatusAprov_vdd", Parameters.StatusAprov_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading EmpresaProc_vdd, ObraProc_vdd and NumProc_vdd in turn passes three separate
			''' Equal conditions to the query, one for each column.
			''' </summary>
			Public ReadOnly Property EmpresaProc_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EmpresaProc_vdd", Parameters.EmpresaProc_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ObraProc_vdd", Parameters.ObraProc_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumProc_vdd", Parameters.NumProc_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Like every getter in this tear-off, this one makes a new object per read and keeps
			''' none of them.
			''' </summary>
			Public ReadOnly Property CorrigirProd_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CorrigirProd_vdd", Parameters.CorrigirProd_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ComPlanoIdxProd_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ComPlanoIdxProd_vdd", Parameters.ComPlanoIdxProd_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIdxProd_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodIdxProd_vdd", Parameters.CodIdxProd_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoIdxProd_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("GrupoIdxProd_vdd", Parameters.GrupoIdxProd_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CorrigirParc_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CorrigirParc_vdd", Parameters.CorrigirParc_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ComPlanoIdxParc_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ComPlanoIdxParc_vdd", Parameters.ComPlanoIdxParc_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIdxParc_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodIdxParc_vdd", Parameters.CodIdxParc_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The only per-column differences are the literal and the Parameters member. The Query
			''' call and the return are identical in every property.
			''' </summary>
			Public ReadOnly Property CorrigirCustaSeg_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CorrigirCustaSeg_vdd", Parameters.CorrigirCustaSeg_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DevPorcMin_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DevPorcMin_vdd", Parameters.DevPorcMin_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcMinRec_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PorcMinRec_vdd", Parameters.PorcMinRec_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AbaterCustaSeg_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AbaterCustaSeg_vdd", Parameters.AbaterCustaSeg_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AbaterDesc_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AbaterDesc_vdd", Parameters.AbaterDesc_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcDev_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumParcDev_vdd", Parameters.NumParcDev_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The equality operand means the value set on the returned parameter is compared for
			''' an exact match on ValTotDistrato_vdd.
			''' </summary>
			Public ReadOnly Property ValTotDistrato_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValTotDistrato_vdd", Parameters.ValTotDistrato_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCessao_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValCessao_vdd", Parameters.ValCessao_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Anexos_vdd", Parameters.Anexos_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataVenc_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataVenc_vdd", Parameters.DataVenc_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FrequenciaDia_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("FrequenciaDia_vdd", Parameters.FrequenciaDia_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Construction, registration and return happen in that order inside one getter. No
			''' step runs before the property is actually read.
			''' </summary>
			Public ReadOnly Property GerarProcPgto_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("GerarProcPgto_vdd", Parameters.GerarProcPgto_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoDistrato_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoDistrato_vdd", Parameters.TipoDistrato_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAssinatura_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataAssinatura_vdd", Parameters.DataAssinatura_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategDistrato_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CategDistrato_vdd", Parameters.CategDistrato_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The literal has to be spelled exactly like the Parameters member
			''' PermitirGerarProcDistNaoAprov_vdd, because the two are paired only by the text in
			''' this line.
			''' </summary>
			Public ReadOnly Property PermitirGerarProcDistNaoAprov_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PermitirGerarProcDistNaoAprov_vdd", Parameters.PermitirGerarProcDistNaoAprov_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaBanco_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EmpresaBanco_vdd", Parameters.EmpresaBanco_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumeroBanco_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumeroBanco_vdd", Parameters.NumeroBanco_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaBanco_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ContaBanco_vdd", Parameters.ContaBanco_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Num_vdd is built and added the same way as the longer-named columns above it.
			''' </summary>
			Public ReadOnly Property Num_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Num_vdd", Parameters.Num_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' TipoAditivo_vdd is the last property in this where tear-off.
			''' </summary>
			Public ReadOnly Property TipoAditivo_vdd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoAditivo_vdd", Parameters.TipoAditivo_vdd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


		End Class
#End Region

	End Class
#End Region

#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Partial Public Class AggregateClause

		''' <summary>
		''' The constructor only records the entity. The tear-off and every cached parameter stay
		''' Nothing until a property is first read, so building an AggregateClause adds nothing.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created once per AggregateClause and is given Me, the clause itself, not
		''' the entity. Every column property below goes through this getter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Worked case: on the first read _tearOff is Nothing, so a new
				' TearOffAggregateParameter is built and stored. On the second read the check
				' fails and the stored one is returned unchanged.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Column properties here cache their result. The first read asks TearOff for the parameter
		''' and keeps it, and later reads return that same object.
		''' </summary>
		Public ReadOnly Property Empresa_vdd() As AggregateParameter
			Get
				' Tracing a first read of Empresa_vdd: _Empresa_vdd_W is Nothing, so TearOff is
				' read, which may create the tear-off. Then its Empresa_vdd is stored in
				' _Empresa_vdd_W.
				If _Empresa_vdd_W Is Nothing Then
					_Empresa_vdd_W = TearOff.Empresa_vdd
				End If
				' On the second and later reads the field is already set, so TearOff is not
				' touched again and the same AggregateParameter comes back each time.
				Return _Empresa_vdd_W
			End Get
		End Property

		Public ReadOnly Property Obra_vdd() As AggregateParameter
			Get
				If _Obra_vdd_W Is Nothing Then
					_Obra_vdd_W = TearOff.Obra_vdd
				End If
				Return _Obra_vdd_W
			End Get
		End Property

		Public ReadOnly Property NumVend_vdd() As AggregateParameter
			Get
				If _NumVend_vdd_W Is Nothing Then
					_NumVend_vdd_W = TearOff.NumVend_vdd
				End If
				Return _NumVend_vdd_W
			End Get
		End Property

		Public ReadOnly Property NumVhist_vdd() As AggregateParameter
			Get
				If _NumVhist_vdd_W Is Nothing Then
					_NumVhist_vdd_W = TearOff.NumVhist_vdd
				End If
				Return _NumVhist_vdd_W
			End Get
		End Property

		''' <summary>
		''' A field left Nothing is the only signal that the property has not been read yet.
		''' Resetting it to Nothing would make the next read ask the tear-off again.
		''' </summary>
		Public ReadOnly Property DataCalculo_vdd() As AggregateParameter
			Get
				If _DataCalculo_vdd_W Is Nothing Then
					_DataCalculo_vdd_W = TearOff.DataCalculo_vdd
				End If
				Return _DataCalculo_vdd_W
			End Get
		End Property

		Public ReadOnly Property DataCad_vdd() As AggregateParameter
			Get
				If _DataCad_vdd_W Is Nothing Then
					_DataCad_vdd_W = TearOff.DataCad_vdd
				End If
				Return _DataCad_vdd_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_vdd() As AggregateParameter
			Get
				If _UsrCad_vdd_W Is Nothing Then
					_UsrCad_vdd_W = TearOff.UsrCad_vdd
				End If
				Return _UsrCad_vdd_W
			End Get
		End Property

		''' <summary>
		''' Unlike DataAprov_vdd on the where tear-off, which builds a new object on every read,
		''' this property hands out one cached object per clause.
		''' </summary>
		Public ReadOnly Property DataAprov_vdd() As AggregateParameter
			Get
				If _DataAprov_vdd_W Is Nothing Then
					_DataAprov_vdd_W = TearOff.DataAprov_vdd
				End If
				Return _DataAprov_vdd_W
			End Get
		End Property

		Public ReadOnly Property UsrAprov_vdd() As AggregateParameter
			Get
				If _UsrAprov_vdd_W Is Nothing Then
					_UsrAprov_vdd_W = TearOff.UsrAprov_vdd
				End If
				Return _UsrAprov_vdd_W
			End Get
		End Property

		Public ReadOnly Property StatusAprov_vdd() As AggregateParameter
			Get
				If _StatusAprov_vdd_W Is Nothing Then
					_StatusAprov_vdd_W = TearOff.StatusAprov_vdd
				End If
				Return _StatusAprov_vdd_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_vdd() As AggregateParameter
			Get
				If _EmpresaProc_vdd_W Is Nothing Then
					_EmpresaProc_vdd_W = TearOff.EmpresaProc_vdd
				End If
				Return _EmpresaProc_vdd_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_vdd() As AggregateParameter
			Get
				If _ObraProc_vdd_W Is Nothing Then
					_ObraProc_vdd_W = TearOff.ObraProc_vdd
				End If
				Return _ObraProc_vdd_W
			End Get
		End Property

		''' <summary>
		''' Each property has its own backing field, so caching NumProc_vdd has no effect on any
		''' other column.
		''' </summary>
		Public ReadOnly Property NumProc_vdd() As AggregateParameter
			Get
				If _NumProc_vdd_W Is Nothing Then
					_NumProc_vdd_W = TearOff.NumProc_vdd
				End If
				Return _NumProc_vdd_W
			End Get
		End Property

		Public ReadOnly Property CorrigirProd_vdd() As AggregateParameter
			Get
				If _CorrigirProd_vdd_W Is Nothing Then
					_CorrigirProd_vdd_W = TearOff.CorrigirProd_vdd
				End If
				Return _CorrigirProd_vdd_W
			End Get
		End Property

		Public ReadOnly Property ComPlanoIdxProd_vdd() As AggregateParameter
			Get
				If _ComPlanoIdxProd_vdd_W Is Nothing Then
					_ComPlanoIdxProd_vdd_W = TearOff.ComPlanoIdxProd_vdd
				End If
				Return _ComPlanoIdxProd_vdd_W
			End Get
		End Property

		Public ReadOnly Property CodIdxProd_vdd() As AggregateParameter
			Get
				If _CodIdxProd_vdd_W Is Nothing Then
					_CodIdxProd_vdd_W = TearOff.CodIdxProd_vdd
				End If
				Return _CodIdxProd_vdd_W
			End Get
		End Property

		Public ReadOnly Property GrupoIdxProd_vdd() As AggregateParameter
			Get
				If _GrupoIdxProd_vdd_W Is Nothing Then
					_GrupoIdxProd_vdd_W = TearOff.GrupoIdxProd_vdd
				End If
				Return _GrupoIdxProd_vdd_W
			End Get
		End Property

		Public ReadOnly Property CorrigirParc_vdd() As AggregateParameter
			Get
				If _CorrigirParc_vdd_W Is Nothing Then
					_CorrigirParc_vdd_W = TearOff.CorrigirParc_vdd
				End If
				Return _CorrigirParc_vdd_W
			End Get
		End Property

		Public ReadOnly Property ComPlanoIdxParc_vdd() As AggregateParameter
			Get
				If _ComPlanoIdxParc_vdd_W Is Nothing Then
					_ComPlanoIdxParc_vdd_W = TearOff.ComPlanoIdxParc_vdd
				End If
				Return _ComPlanoIdxParc_vdd_W
			End Get
		End Property

		Public ReadOnly Property CodIdxParc_vdd() As AggregateParameter
			Get
				If _CodIdxParc_vdd_W Is Nothing Then
					_CodIdxParc_vdd_W = TearOff.CodIdxParc_vdd
				End If
				Return _CodIdxParc_vdd_W
			End Get
		End Property

		''' <summary>
		''' The getter shape is the same in every property: test the field, fill it from TearOff if
		''' it is empty, return it.
		''' </summary>
		Public ReadOnly Property CorrigirCustaSeg_vdd() As AggregateParameter
			Get
				If _CorrigirCustaSeg_vdd_W Is Nothing Then
					_CorrigirCustaSeg_vdd_W = TearOff.CorrigirCustaSeg_vdd
				End If
				Return _CorrigirCustaSeg_vdd_W
			End Get
		End Property

		Public ReadOnly Property DevPorcMin_vdd() As AggregateParameter
			Get
				If _DevPorcMin_vdd_W Is Nothing Then
					_DevPorcMin_vdd_W = TearOff.DevPorcMin_vdd
				End If
				Return _DevPorcMin_vdd_W
			End Get
		End Property

		Public ReadOnly Property PorcMinRec_vdd() As AggregateParameter
			Get
				If _PorcMinRec_vdd_W Is Nothing Then
					_PorcMinRec_vdd_W = TearOff.PorcMinRec_vdd
				End If
				Return _PorcMinRec_vdd_W
			End Get
		End Property

		Public ReadOnly Property AbaterCustaSeg_vdd() As AggregateParameter
			Get
				If _AbaterCustaSeg_vdd_W Is Nothing Then
					_AbaterCustaSeg_vdd_W = TearOff.AbaterCustaSeg_vdd
				End If
				Return _AbaterCustaSeg_vdd_W
			End Get
		End Property

		Public ReadOnly Property AbaterDesc_vdd() As AggregateParameter
			Get
				If _AbaterDesc_vdd_W Is Nothing Then
					_AbaterDesc_vdd_W = TearOff.AbaterDesc_vdd
				End If
				Return _AbaterDesc_vdd_W
			End Get
		End Property

		Public ReadOnly Property NumParcDev_vdd() As AggregateParameter
			Get
				If _NumParcDev_vdd_W Is Nothing Then
					_NumParcDev_vdd_W = TearOff.NumParcDev_vdd
				End If
				Return _NumParcDev_vdd_W
			End Get
		End Property

		''' <summary>
		''' ValTotDistrato_vdd is the last aggregate property in this part of the class. Its cache
		''' lives in _ValTotDistrato_vdd_W like the others.
		''' </summary>
		Public ReadOnly Property ValTotDistrato_vdd() As AggregateParameter
			Get
				If _ValTotDistrato_vdd_W Is Nothing Then
					_ValTotDistrato_vdd_W = TearOff.ValTotDistrato_vdd
				End If
				Return _ValTotDistrato_vdd_W
			End Get
		End Property

		''' <summary>
		''' The backing fields, one per column, each start as Nothing and are filled by the first
		''' read of the property of the same name.
		''' </summary>
		Private _Empresa_vdd_W As AggregateParameter = Nothing
		Private _Obra_vdd_W As AggregateParameter = Nothing
		Private _NumVend_vdd_W As AggregateParameter = Nothing
		Private _NumVhist_vdd_W As AggregateParameter = Nothing
		Private _DataCalculo_vdd_W As AggregateParameter = Nothing
		Private _DataCad_vdd_W As AggregateParameter = Nothing
		Private _UsrCad_vdd_W As AggregateParameter = Nothing
		Private _DataAprov_vdd_W As AggregateParameter = Nothing
		Private _UsrAprov_vdd_W As AggregateParameter = Nothing
		Private _StatusAprov_vdd_W As AggregateParameter = Nothing
		Private _EmpresaProc_vdd_W As AggregateParameter = Nothing
		Private _ObraProc_vdd_W As AggregateParameter = Nothing
		Private _NumProc_vdd_W As AggregateParameter = Nothing
		Private _CorrigirProd_vdd_W As AggregateParameter = Nothing
		Private _ComPlanoIdxProd_vdd_W As AggregateParameter = Nothing
		Private _CodIdxProd_vdd_W As AggregateParameter = Nothing
		Private _GrupoIdxProd_vdd_W As AggregateParameter = Nothing
		Private _CorrigirParc_vdd_W As AggregateParameter = Nothing
		Private _ComPlanoIdxParc_vdd_W As AggregateParameter = Nothing
		Private _CodIdxParc_vdd_W As AggregateParameter = Nothing
		Private _CorrigirCustaSeg_vdd_W As AggregateParameter = Nothing
		Private _DevPorcMin_vdd_W As AggregateParameter = Nothing
		Private _PorcMinRec_vdd_W As AggregateParameter = Nothing
		Private _AbaterCustaSeg_vdd_W As AggregateParameter = Nothing
		Private _AbaterDesc_vdd_W As AggregateParameter = Nothing
		Private _NumParcDev_vdd_W As AggregateParameter = Nothing
		Private _ValTotDistrato_vdd_W As AggregateParameter = Nothing
		''' <summary>
		''' Like the fields above, these start as Nothing and hold an AggregateParameter only once
		''' something assigns one.
		''' </summary>
		Private _ValCessao_vdd_W As AggregateParameter = Nothing
		Private _Anexos_vdd_W As AggregateParameter = Nothing
		Private _DataVenc_vdd_W As AggregateParameter = Nothing
		Private _FrequenciaDia_vdd_W As AggregateParameter = Nothing
		Private _GerarProcPgto_vdd_W As AggregateParameter = Nothing
		Private _TipoDistrato_vdd_W As AggregateParameter = Nothing
		Private _DataAssinatura_vdd_W As AggregateParameter = Nothing
		Private _CategDistrato_vdd_W As AggregateParameter = Nothing
		Private _PermitirGerarProcDistNaoAprov_vdd_W As AggregateParameter = Nothing
		Private _EmpresaBanco_vdd_W As AggregateParameter = Nothing
		Private _NumeroBanco_vdd_W As AggregateParameter = Nothing
		Private _ContaBanco_vdd_W As AggregateParameter = Nothing
		Private _Num_vdd_W As AggregateParameter = Nothing
		Private _TipoAditivo_vdd_W As AggregateParameter = Nothing

		''' <summary>
		''' The constructor sets this field and nothing in this part of the class reads it.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' The field is filled lazily by the TearOff property and, once set, is reused for the
		''' lifetime of this AggregateClause.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
	End Class
#End Region

End Class
