' Builds and caches the aggregate parameters for the columns of _UnidadeDetalhe, and declares the
' join-condition slots of JoinClause. A caller reads a column property on AggregateClause. On the
' first read, that property reads the TearOff member of the same name, whose getter builds an
' AggregateParameter from the ColumnNames and Parameters entries for that column and registers it
' with the entity's query through AddAggregateParameter. AggregateClause keeps the result in a _W
' field, so later reads return the same object instead of registering another.
' AggregateClauseReset starts over: it empties every cache field and then flushes the query's
' aggregate parameters, so the next reads register fresh objects.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _UnidadeDetalhe
	Inherits Talledex.UAU.DAL.SqlClientEntity


		Partial Public Class AggregateClause

	''' <summary>
	''' Creates the aggregate parameter for this column on first use and caches it. The first read
	''' registers it with the query and later reads reuse it, so the column is registered at most
	''' once between resets.
	''' </summary>
	Public ReadOnly Property TipoImovelDAI_udt() As AggregateParameter
		Get
			' A Nothing field means nothing has been cached for this column since construction or
			' since the last AggregateClauseReset. That is the only case in which TearOff is read.
			If _TipoImovelDAI_udt_W Is Nothing Then
				' Reading the TearOff property is what adds the parameter to the query. Storing
				' its result here is what stops a second read from adding a duplicate.
				_TipoImovelDAI_udt_W = TearOff.TipoImovelDAI_udt
			End If
			' Callers get the identical object on every read until a reset.
			Return _TipoImovelDAI_udt_W
		End Get
	End Property
	''' <summary>
	''' Example: reading NumQT_udt twice gives one AddAggregateParameter call and two references to
	''' one object. After AggregateClauseReset, a third read finds the field Nothing again and
	''' registers a second, new object.
	''' </summary>
	Public ReadOnly Property NumQT_udt() As AggregateParameter
		Get
			If _NumQT_udt_W Is Nothing Then
				_NumQT_udt_W = TearOff.NumQT_udt
			End If
			Return _NumQT_udt_W
		End Get
	End Property
	''' <summary>
	''' The cache field and the TearOff member read here must name the same column. Otherwise this
	''' property would cache and register a different column's parameter under this name.
	''' </summary>
	Public ReadOnly Property Pavimento_udt() As AggregateParameter
		Get
			If _Pavimento_udt_W Is Nothing Then
				_Pavimento_udt_W = TearOff.Pavimento_udt
			End If
			Return _Pavimento_udt_W
		End Get
	End Property
	''' <summary>
	''' Each cached property stands alone: reading it registers only its own column and never causes
	''' any other column to be registered.
	''' </summary>
	Public ReadOnly Property IdentificacaoOnus_udt() As AggregateParameter
		Get
			If _IdentificacaoOnus_udt_W Is Nothing Then
				_IdentificacaoOnus_udt_W = TearOff.IdentificacaoOnus_udt
			End If
			Return _IdentificacaoOnus_udt_W
		End Get
	End Property
	Public ReadOnly Property ClassificacaoDirecionamento_udt() As AggregateParameter
		Get
			If _ClassificacaoDirecionamento_udt_W Is Nothing Then
				_ClassificacaoDirecionamento_udt_W = TearOff.ClassificacaoDirecionamento_udt
			End If
			Return _ClassificacaoDirecionamento_udt_W
		End Get
	End Property
	Public ReadOnly Property StatusUnidade_udt() As AggregateParameter
		Get
			If _StatusUnidade_udt_W Is Nothing Then
				_StatusUnidade_udt_W = TearOff.StatusUnidade_udt
			End If
			Return _StatusUnidade_udt_W
		End Get
	End Property
	Public ReadOnly Property TipoUnidMultipropriedade_udt() As AggregateParameter
		Get
			If _TipoUnidMultipropriedade_udt_W Is Nothing Then
				_TipoUnidMultipropriedade_udt_W = TearOff.TipoUnidMultipropriedade_udt
			End If
			Return _TipoUnidMultipropriedade_udt_W
		End Get
	End Property
	''' <summary>
	''' Its field, _NumUnidFisica_udt_W, is also the last one cleared in AggregateClauseReset. A new
	''' cached column therefore needs both a property like this one and a matching line in that
	''' reset.
	''' </summary>
	Public ReadOnly Property NumUnidFisica_udt() As AggregateParameter
		Get
			If _NumUnidFisica_udt_W Is Nothing Then
				_NumUnidFisica_udt_W = TearOff.NumUnidFisica_udt
			End If
			Return _NumUnidFisica_udt_W
		End Get
	End Property

			''' <summary>
			''' Returns the clause to its starting state. It clears all 52 cached _W fields, one per
			''' column of the tear-off below, and only then flushes the query. This ensures no
			''' property keeps handing out a parameter object that was registered before the flush.
			''' </summary>
			Public Sub AggregateClauseReset()

		' The fields run in the same column order as the tear-off getters. If a field were left
		' out here, its property would keep returning its old parameter after the reset without
		' calling AddAggregateParameter again.
		Me._Empresa_udt_W = Nothing
		Me._Prod_udt_W = Nothing
		Me._NumPer_udt_W = Nothing
		Me._ComplEnd_udt_W = Nothing
		Me._ReferEnd_udt_W = Nothing
		Me._DiasAlugar_udt_W = Nothing
		Me._PorcTaxaAdm_udt_W = Nothing
		Me._ValCondominio_udt_W = Nothing
		Me._CodPesCapta_udt_W = Nothing
		Me._DataCapta_udt_W = Nothing
		Me._UsrCad_udt_W = Nothing
		Me._DataCad_udt_W = Nothing
		Me._TipoContrato_udt_W = Nothing
		Me._NumEdf_udt_W = Nothing
		Me._NumFin_udt_W = Nothing
		Me._NumBrrLogBrr_udt_W = Nothing
		Me._NumLogrLogBrr_udt_W = Nothing
		Me._Anuncio_udt_W = Nothing
		Me._CodPesRespon_udt_W = Nothing
		Me._ReterPrimAluguel_udt_W = Nothing
		Me._NaoDeclaraDimob_udt_W = Nothing
		Me._TipoImovel_Udt_W = Nothing
		Me._Descr_udt_W = Nothing
		Me._QtdeParcPrimAluguel_udt_W = Nothing
		Me._PorcPrimAluguel_udt_W = Nothing
		Me._QtdeAnuncio_udt_W = Nothing
		Me._QtdeQuarto_udt_W = Nothing
		Me._QtdeSuite_udt_W = Nothing
		Me._QtdeGaragem_udt_W = Nothing
		Me._TipoUnidShop_udt_W = Nothing
		Me._NumLojaShop_udt_W = Nothing
		Me._FrenteShop_udt_W = Nothing
		Me._LarguraShop_udt_W = Nothing
		Me._ProfundShop_udt_W = Nothing
		Me._AreaUtilConstruida_udt_W = Nothing
		Me._NumFatorLocal_udt_W = Nothing
		Me._DataContrato_udt_W = Nothing
		Me._UnidadesCRD_udt_W = Nothing
		Me._ValorM2_udt_W = Nothing
		Me._PorcentCRD_udt_W = Nothing
		Me._AreaTotalConstruida_udt_W = Nothing
		Me._NumEnd_udt_W = Nothing
		Me._AreaTerreno_udt_W = Nothing
		Me._QtdeBanheiros_udt_W = Nothing
		' The eight fields from here down back the cached properties at the top of this class.
		Me._TipoImovelDAI_udt_W = Nothing
		Me._NumQT_udt_W = Nothing
		Me._Pavimento_udt_W = Nothing
		Me._IdentificacaoOnus_udt_W = Nothing
		Me._ClassificacaoDirecionamento_udt_W = Nothing
		Me._StatusUnidade_udt_W = Nothing
		Me._TipoUnidMultipropriedade_udt_W = Nothing
		Me._NumUnidFisica_udt_W = Nothing
		' The flush targets the same Query object, reached through _entity, that every tear-off
		' getter adds its parameters to.
		Me._entity.Query.FlushAggregateParameters()

			End Sub

	#Region "AggregateParameter TearOff's"
	''' <summary>
	''' Hidden from COM. Unlike the properties of AggregateClause, these getters do no caching:
	''' every read builds and registers a new AggregateParameter. The caching properties read a
	''' member of the same name only when their field is empty, which is what keeps each column
	''' registered once.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class TearOffAggregateParameter

		''' <summary>
		''' Takes the owning clause. The tear-off keeps no other state, and every getter reaches the
		''' query through this reference.
		''' </summary>
		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
	
		''' <summary>
		''' Every getter below follows this shape: build a parameter pairing the column's
		''' ColumnNames entry with its Parameters entry, register it on the owning entity's query,
		''' and return it. Two reads of the same getter mean two registrations.
		''' </summary>
		Public ReadOnly Property Empresa_udt() As AggregateParameter
			Get
				' Although the local is named where, it holds an aggregate parameter. Both
				' constructor arguments must name the same column, as they do in each getter of
				' this class.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_udt, Parameters.Empresa_udt)
				' This side effect happens on every read, including a read made only to inspect
				' the property in a debugger. Evaluating these getters always changes the query.
				Me._clause._entity.Query.AddAggregateParameter(where)
				' The caller receives the very object that was just registered, which lets it
				' cache that object and avoid registering again.
				Return where
			End Get
		End Property

		Public ReadOnly Property Prod_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_udt, Parameters.Prod_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumPer_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPer_udt, Parameters.NumPer_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ComplEnd_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ComplEnd_udt, Parameters.ComplEnd_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ReferEnd_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ReferEnd_udt, Parameters.ReferEnd_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DiasAlugar_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DiasAlugar_udt, Parameters.DiasAlugar_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcTaxaAdm_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcTaxaAdm_udt, Parameters.PorcTaxaAdm_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValCondominio_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValCondominio_udt, Parameters.ValCondominio_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPesCapta_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesCapta_udt, Parameters.CodPesCapta_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCapta_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCapta_udt, Parameters.DataCapta_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_udt, Parameters.UsrCad_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_udt, Parameters.DataCad_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoContrato_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoContrato_udt, Parameters.TipoContrato_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumEdf_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEdf_udt, Parameters.NumEdf_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumFin_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumFin_udt, Parameters.NumFin_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumBrrLogBrr_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumBrrLogBrr_udt, Parameters.NumBrrLogBrr_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumLogrLogBrr_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLogrLogBrr_udt, Parameters.NumLogrLogBrr_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anuncio_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anuncio_udt, Parameters.Anuncio_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPesRespon_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesRespon_udt, Parameters.CodPesRespon_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ReterPrimAluguel_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ReterPrimAluguel_udt, Parameters.ReterPrimAluguel_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NaoDeclaraDimob_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NaoDeclaraDimob_udt, Parameters.NaoDeclaraDimob_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Spelled with a capital U in _Udt. ColumnNames, Parameters and the reset field
		''' _TipoImovel_Udt_W all use this exact spelling, so renaming only one of them breaks the
		''' match.
		''' </summary>
		Public ReadOnly Property TipoImovel_Udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoImovel_Udt, Parameters.TipoImovel_Udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descr_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_udt, Parameters.Descr_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeParcPrimAluguel_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeParcPrimAluguel_udt, Parameters.QtdeParcPrimAluguel_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcPrimAluguel_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcPrimAluguel_udt, Parameters.PorcPrimAluguel_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeAnuncio_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeAnuncio_udt, Parameters.QtdeAnuncio_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeQuarto_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeQuarto_udt, Parameters.QtdeQuarto_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeSuite_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeSuite_udt, Parameters.QtdeSuite_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeGaragem_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeGaragem_udt, Parameters.QtdeGaragem_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoUnidShop_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoUnidShop_udt, Parameters.TipoUnidShop_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumLojaShop_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLojaShop_udt, Parameters.NumLojaShop_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property FrenteShop_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FrenteShop_udt, Parameters.FrenteShop_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property LarguraShop_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.LarguraShop_udt, Parameters.LarguraShop_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ProfundShop_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProfundShop_udt, Parameters.ProfundShop_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AreaUtilConstruida_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AreaUtilConstruida_udt, Parameters.AreaUtilConstruida_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumFatorLocal_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumFatorLocal_udt, Parameters.NumFatorLocal_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataContrato_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataContrato_udt, Parameters.DataContrato_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UnidadesCRD_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UnidadesCRD_udt, Parameters.UnidadesCRD_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorM2_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorM2_udt, Parameters.ValorM2_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcentCRD_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcentCRD_udt, Parameters.PorcentCRD_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AreaTotalConstruida_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AreaTotalConstruida_udt, Parameters.AreaTotalConstruida_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumEnd_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEnd_udt, Parameters.NumEnd_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AreaTerreno_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AreaTerreno_udt, Parameters.AreaTerreno_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeBanheiros_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeBanheiros_udt, Parameters.QtdeBanheiros_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' This getter and the seven after it share their names with the eight cached properties at
		''' the top of AggregateClause. Those properties read a TearOff member of the same name when
		''' their cache is empty.
		''' </summary>
		Public ReadOnly Property TipoImovelDAI_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoImovelDAI_udt, Parameters.TipoImovelDAI_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumQT_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumQT_udt, Parameters.NumQT_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Pavimento_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Pavimento_udt, Parameters.Pavimento_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IdentificacaoOnus_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdentificacaoOnus_udt, Parameters.IdentificacaoOnus_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ClassificacaoDirecionamento_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ClassificacaoDirecionamento_udt, Parameters.ClassificacaoDirecionamento_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property StatusUnidade_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusUnidade_udt, Parameters.StatusUnidade_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoUnidMultipropriedade_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoUnidMultipropriedade_udt, Parameters.TipoUnidMultipropriedade_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' The column lists in the tear-off getters, in AggregateClauseReset and in the JoinClause
		''' fields all run in the same order and end with this column.
		''' </summary>
		Public ReadOnly Property NumUnidFisica_udt() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumUnidFisica_udt, Parameters.NumUnidFisica_udt)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Set only by the constructor and never reassigned. The getters dereference it and its
		''' _entity without any check, so the tear-off must be built with a non-Nothing clause whose
		''' entity is set, or the first read throws NullReferenceException.
		''' </summary>
		Private _clause as AggregateClause
	End Class
	#End Region	

	End Class

	<System.Runtime.InteropServices.ComVisible(false)> Partial Public Class JoinClause

#Region "JoinProperties"
	''' <summary>
	''' One JoinCondition slot per column, in the same order as the aggregate cache fields. Like any
	''' reference field that has not been assigned, each slot starts as Nothing.
	''' </summary>
	Private _Empresa_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _Prod_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _NumPer_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _ComplEnd_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _ReferEnd_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _DiasAlugar_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _PorcTaxaAdm_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _ValCondominio_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _CodPesCapta_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _DataCapta_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _UsrCad_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _DataCad_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _TipoContrato_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _NumEdf_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _NumFin_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _NumBrrLogBrr_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _NumLogrLogBrr_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _Anuncio_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _CodPesRespon_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _ReterPrimAluguel_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _NaoDeclaraDimob_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _TipoImovel_Udt_J As Talledex.UAU.DAL.JoinCondition
	Private _Descr_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _QtdeParcPrimAluguel_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _PorcPrimAluguel_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _QtdeAnuncio_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _QtdeQuarto_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _QtdeSuite_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _QtdeGaragem_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _TipoUnidShop_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _NumLojaShop_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _FrenteShop_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _LarguraShop_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _ProfundShop_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _AreaUtilConstruida_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _NumFatorLocal_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _DataContrato_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _UnidadesCRD_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _ValorM2_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _PorcentCRD_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _AreaTotalConstruida_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _NumEnd_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _AreaTerreno_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _QtdeBanheiros_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _TipoImovelDAI_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _NumQT_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _Pavimento_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _IdentificacaoOnus_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _ClassificacaoDirecionamento_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _StatusUnidade_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _TipoUnidMultipropriedade_udt_J As Talledex.UAU.DAL.JoinCondition
	Private _NumUnidFisica_udt_J As Talledex.UAU.DAL.JoinCondition
#End Region
		''' <summary>
		''' The JoinParameter and TearOffJoinParameter fields belong to this clause and, like the
		''' slots above, hold Nothing until they are assigned.
		''' </summary>
		Private _joinparameter as JoinParameter
		Private _tearOff as TearOffJoinParameter
	End Class


End Class
