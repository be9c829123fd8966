' Builds the per-column query pieces for a manifesto entity that derives from SqlClientEntity. In
' the where tear-off, each property constructs an equality WhereParameter for one column,
' registers it at once with the entity's Query under the entity's current QuerySource, and returns
' that same object for further setup. The aggregate clause keeps the entity it was created with
' and creates a single TearOffAggregateParameter on demand. For each column property, it asks that
' tear-off for an AggregateParameter once and caches the result in a private field. Filters
' therefore pile up with every read, while aggregates are created once per clause and then reused.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ManifestoEletronico
	Inherits SqlClientEntity

#Region "Where Clause"
	Partial Public Class WhereClause

#Region "TearOff's"
		Partial Public Class TearOffWhereParameter

			''' <summary>
			''' Every getter in this class has a side effect. Reading the property builds a new
			''' equality filter and appends it to the entity's query, so reading it twice adds
			''' two filters on the same column. Read it once, keep the returned WhereParameter
			''' and set its value or operator on that object.
			''' </summary>
			Public ReadOnly Property RNTRCProprietario_me() As WhereParameter
				Get
					' The column name is passed as a literal string, separately from the
					' Parameters member. Renaming one does not rename the other, so both must
					' be kept in step by hand.
					Dim where As WhereParameter = New WhereParameter("RNTRCProprietario_me", Parameters.RNTRCProprietario_me, WhereParameter.Operand.Equal)
					' The filter is registered against the entity's current QuerySource as
					' soon as it is built. It belongs to whatever source is active when the
					' property is read, not when the filter is later changed.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The object returned is the one held by the query. Changes made to it
					' after this point still affect the filter.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same shape as the property above. The first argument is the column name as text, the
			''' second is the matching Parameters member, and the operand starts as Equal.
			''' </summary>
			Public ReadOnly Property TipoProprietario_me() As WhereParameter
				Get
					' The WhereParameter is built before the entity chain is touched. If _clause,
					' its entity or that entity's Query is Nothing, the next line throws
					' NullReferenceException, and this new filter is dropped without ever being
					' registered.
					Dim where As WhereParameter = New WhereParameter("TipoProprietario_me", Parameters.TipoProprietario_me, WhereParameter.Operand.Equal)
					' Query and QuerySource are both read from the entity in this single call. If
					' the entity later exposed a different Query object, this filter would stay
					' with the one read here.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesProprietario_me() As WhereParameter
				Get
					' Two reads of this property return two distinct objects, so setting a value
					' on the first does not change the second. Each one is its own filter in the
					' query, with its own value and operator.
					Dim where As WhereParameter = New WhereParameter("CodPesProprietario_me", Parameters.CodPesProprietario_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ChaveMDFe_me() As WhereParameter
				Get
					' The operand is fixed at Equal when the object is built. A filter whose
					' operator is never changed therefore compares this column for equality with
					' whatever value is later set on the returned object.
					Dim where As WhereParameter = New WhereParameter("ChaveMDFe_me", Parameters.ChaveMDFe_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Situacao_me() As WhereParameter
				Get
					' Filters are registered in the order their properties are read. For example,
					' reading Situacao_me and then TipoAmbiente_me registers the Situacao_me
					' filter first and the TipoAmbiente_me filter second, both under the same
					' source if QuerySource is not changed between the reads.
					Dim where As WhereParameter = New WhereParameter("Situacao_me", Parameters.Situacao_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TotalNFe_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TotalNFe_me", Parameters.TotalNFe_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTotalMDFe_me() As WhereParameter
				Get
					' Reading the property only to inspect it also registers a filter, because the
					' getter has no path without side effects. A debugger watch or tooltip that
					' evaluates ValorTotalMDFe_me counts as a read.
					Dim where As WhereParameter = New WhereParameter("ValorTotalMDFe_me", Parameters.ValorTotalMDFe_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoUnidadeMedida_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodigoUnidadeMedida_me", Parameters.CodigoUnidadeMedida_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PesoTotalCarga_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PesoTotalCarga_me", Parameters.PesoTotalCarga_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InfoAdicionaisFisco_me() As WhereParameter
				Get
					' The getter does not look at the column's content or size. Long text columns
					' such as this one get the same Equal filter as the short code columns above.
					Dim where As WhereParameter = New WhereParameter("InfoAdicionaisFisco_me", Parameters.InfoAdicionaisFisco_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InfoAdicionaisContribuinte_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("InfoAdicionaisContribuinte_me", Parameters.InfoAdicionaisContribuinte_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This follows the same pattern as every other property. Whether an equality
			''' filter works on this column depends on the column's type in the database, which
			''' nothing here checks.
			''' </summary>
			Public ReadOnly Property XML_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("XML_me", Parameters.XML_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCadastro_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCadastro_me", Parameters.DataCadastro_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrCad_me", Parameters.UsrCad_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdRegistro_me() As WhereParameter
				Get
					' Nothing in this getter treats IdRegistro_me differently from the text or
					' date columns. It gets the same Equal filter and the same immediate
					' registration.
					Dim where As WhereParameter = New WhereParameter("IdRegistro_me", Parameters.IdRegistro_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoOrgaoRecepcao_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodigoOrgaoRecepcao_me", Parameters.CodigoOrgaoRecepcao_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoAmbiente_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoAmbiente_me", Parameters.TipoAmbiente_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoEvento_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoEvento_me", Parameters.TipoEvento_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ReciboEntrega_me() As WhereParameter
				Get
					' ReciboEntrega_me and ReciboEntregaEvento_me have separate properties, and
					' each passes its own column name. A filter built here never applies to the
					' other column, and this getter does not combine the two.
					Dim where As WhereParameter = New WhereParameter("ReciboEntrega_me", Parameters.ReciboEntrega_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObsMDFe_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ObsMDFe_me", Parameters.ObsMDFe_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumLote_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumLote_me", Parameters.NumLote_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UFVeiculo_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UFVeiculo_me", Parameters.UFVeiculo_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodNacaoVeiculo_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodNacaoVeiculo_me", Parameters.CodNacaoVeiculo_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property JustificativaCancelamento_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("JustificativaCancelamento_me", Parameters.JustificativaCancelamento_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ReciboEntregaEvento_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ReciboEntregaEvento_me", Parameters.ReciboEntregaEvento_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UFCarregamento_me() As WhereParameter
				Get
					' Reading UFCarregamento_me and then CodNacaoCarregamento_me, and setting a
					' value on each returned object, gives two separate Equal filters. They are
					' registered in that order under the QuerySource current at each read.
					Dim where As WhereParameter = New WhereParameter("UFCarregamento_me", Parameters.UFCarregamento_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodNacaoCarregamento_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodNacaoCarregamento_me", Parameters.CodNacaoCarregamento_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProtocoloAutorizacao_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ProtocoloAutorizacao_me", Parameters.ProtocoloAutorizacao_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategoriaCombVeicular_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CategoriaCombVeicular_me", Parameters.CategoriaCombVeicular_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoInternoVeiculoReboque_me() As WhereParameter
				Get
					' The property names mirror column names exactly, including the _me suffix. A
					' caller asking for the towed-vehicle column must use this Reboque property,
					' not CodigoInternoVeiculo, because the two names select different columns.
					Dim where As WhereParameter = New WhereParameter("CodigoInternoVeiculoReboque_me", Parameters.CodigoInternoVeiculoReboque_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PlacaVeiculoReboque_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PlacaVeiculoReboque_me", Parameters.PlacaVeiculoReboque_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RenavanVeiculoReboque_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("RenavanVeiculoReboque_me", Parameters.RenavanVeiculoReboque_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TaraVeiculoReboque_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TaraVeiculoReboque_me", Parameters.TaraVeiculoReboque_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapacidadeKGVeiculoReboque_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapacidadeKGVeiculoReboque_me", Parameters.CapacidadeKGVeiculoReboque_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapacidadeM3VeiculoReboque_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapacidadeM3VeiculoReboque_me", Parameters.CapacidadeM3VeiculoReboque_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UFVeiculoReboque_me() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UFVeiculoReboque_me", Parameters.UFVeiculoReboque_me, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCarroceriaReboque_me() As WhereParameter
				Get
					' This is the last column property of the tear-off. A new column property must
					' repeat all three steps, including the registration call; without that call,
					' reads would build a filter that this code never adds to the query.
					Dim where As WhereParameter = New WhereParameter("TipoCarroceriaReboque_me", Parameters.TipoCarroceriaReboque_me, WhereParameter.Operand.Equal)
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
		''' The entity is kept for the lifetime of the clause. No member shown replaces it
		''' afterwards.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' The argument is stored without any check, so a Nothing entity is accepted here and
			' kept as given.
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created on the first read and reused after that, so one
		''' AggregateClause has one TearOffAggregateParameter. It receives this clause, not the
		''' entity.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' The null check is what makes the single instance hold. Creating the tear-off
				' anywhere else would give properties that read it earlier a different object
				' from those that read it later.
				If _tearOff Is Nothing Then
					' Passing Me gives the tear-off this clause as its context rather than the
					' entity itself. Anything the tear-off needs from the entity has to come
					' through the clause.
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				' After the first read, this returns the same object every time. For example,
				' reading Empresa_me and then Serie_me uses one tear-off for both.
				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter Properties"
		''' <summary>
		''' Unlike the where tear-off, these properties cache their result. Only the first read
		''' asks TearOff for a parameter, and every later read returns that same instance.
		''' Settings applied to it on one read are therefore still there on the next.
		''' </summary>
		Public ReadOnly Property Empresa_me() As AggregateParameter
			Get
				' The field stays Nothing until this property is first read. That is what
				' keeps an aggregate that was never touched from being created through
				' TearOff.
				If _Empresa_me_W Is Nothing Then
					' Whatever TearOff.Empresa_me returns is stored as it is. If that were
					' Nothing, the field would stay Nothing, and the next read would ask the
					' tear-off again instead of returning a cached value.
					_Empresa_me_W = TearOff.Empresa_me
				End If
				Return _Empresa_me_W
			End Get
		End Property

		Public ReadOnly Property Num_me() As AggregateParameter
			Get
				If _Num_me_W Is Nothing Then
					' The first aggregate property read on a clause is also what creates the
					' tear-off, because TearOff is read here. Reading Num_me first creates
					' _tearOff and then fills _Num_me_W; a later Serie_me read reuses that
					' tear-off.
					_Num_me_W = TearOff.Num_me
				End If
				Return _Num_me_W
			End Get
		End Property

		Public ReadOnly Property NumMDFe_me() As AggregateParameter
			Get
				If _NumMDFe_me_W Is Nothing Then
					_NumMDFe_me_W = TearOff.NumMDFe_me
				End If
				Return _NumMDFe_me_W
			End Get
		End Property

		Public ReadOnly Property DataEmis_me() As AggregateParameter
			Get
				If _DataEmis_me_W Is Nothing Then
					_DataEmis_me_W = TearOff.DataEmis_me
				End If
				Return _DataEmis_me_W
			End Get
		End Property

		Public ReadOnly Property DataViagem_me() As AggregateParameter
			Get
				If _DataViagem_me_W Is Nothing Then
					' The cache belongs to one clause instance. A second AggregateClause built on
					' the same entity starts with its own Nothing fields and its own tear-off, so
					' its first read of DataViagem_me asks again.
					_DataViagem_me_W = TearOff.DataViagem_me
				End If
				Return _DataViagem_me_W
			End Get
		End Property

		Public ReadOnly Property NumMnf_me() As AggregateParameter
			Get
				If _NumMnf_me_W Is Nothing Then
					' Each cache field is named after its property, with a leading underscore and
					' a _W suffix. A new column property needs a matching field declared below,
					' and it must test and assign that same field.
					_NumMnf_me_W = TearOff.NumMnf_me
				End If
				Return _NumMnf_me_W
			End Get
		End Property

		Public ReadOnly Property Serie_me() As AggregateParameter
			Get
				If _Serie_me_W Is Nothing Then
					_Serie_me_W = TearOff.Serie_me
				End If
				Return _Serie_me_W
			End Get
		End Property

		Public ReadOnly Property TipoEmitente_me() As AggregateParameter
			Get
				If _TipoEmitente_me_W Is Nothing Then
					' Code that reads TearOff.TipoEmitente_me directly skips this field. It gets
					' whatever the tear-off returns on that call, not necessarily the object
					' cached here.
					_TipoEmitente_me_W = TearOff.TipoEmitente_me
				End If
				Return _TipoEmitente_me_W
			End Get
		End Property

		Public ReadOnly Property TipoTransportador_me() As AggregateParameter
			Get
				If _TipoTransportador_me_W Is Nothing Then
					_TipoTransportador_me_W = TearOff.TipoTransportador_me
				End If
				Return _TipoTransportador_me_W
			End Get
		End Property

		Public ReadOnly Property UFDescarregamento_me() As AggregateParameter
			Get
				If _UFDescarregamento_me_W Is Nothing Then
					_UFDescarregamento_me_W = TearOff.UFDescarregamento_me
				End If
				Return _UFDescarregamento_me_W
			End Get
		End Property

		Public ReadOnly Property CodNacaoDescarregamento_me() As AggregateParameter
			Get
				If _CodNacaoDescarregamento_me_W Is Nothing Then
					' This is the last cached property in this region. Each getter reads and
					' writes only its own field, so the order in which properties are read does
					' not change what any other property returns.
					_CodNacaoDescarregamento_me_W = TearOff.CodNacaoDescarregamento_me
				End If
				Return _CodNacaoDescarregamento_me_W
			End Get
		End Property
#End Region

		''' <summary>
		''' Each field below caches the AggregateParameter for the property of the same name,
		''' and all of them start as Nothing. A field is filled only by its own property,
		''' through TearOff, on first access.
		''' </summary>
		Private _Empresa_me_W As AggregateParameter = Nothing
		''' <summary>
		''' Each field is set to Nothing explicitly. That is also the default for a reference-type
		''' field in Visual Basic, and writing it out makes the starting state that the lazy checks
		''' rely on visible at the declaration.
		''' </summary>
		Private _Num_me_W As AggregateParameter = Nothing
		Private _NumMDFe_me_W As AggregateParameter = Nothing
		Private _DataEmis_me_W As AggregateParameter = Nothing
		Private _DataViagem_me_W As AggregateParameter = Nothing
		Private _NumMnf_me_W As AggregateParameter = Nothing
		Private _Serie_me_W As AggregateParameter = Nothing
		Private _TipoEmitente_me_W As AggregateParameter = Nothing
		Private _TipoTransportador_me_W As AggregateParameter = Nothing
		Private _UFDescarregamento_me_W As AggregateParameter = Nothing
		Private _CodNacaoDescarregamento_me_W As AggregateParameter = Nothing
		''' <summary>
		''' The fields from here down have the same type, naming pattern and Nothing starting value
		''' as those above. Each one stays Nothing until something assigns it.
		''' </summary>
		Private _UFEmitente_me_W As AggregateParameter = Nothing
		Private _CodNacaoEmitente_me_W As AggregateParameter = Nothing
		Private _NumBrrLogBrr_me_W As AggregateParameter = Nothing
		Private _NumLogrLogBrr_me_W As AggregateParameter = Nothing
		Private _NumEnd_me_W As AggregateParameter = Nothing
		Private _Compl_me_W As AggregateParameter = Nothing
		Private _CNPJ_me_W As AggregateParameter = Nothing
		Private _TipoPes_me_W As AggregateParameter = Nothing
		Private _InscrEst_me_W As AggregateParameter = Nothing
		Private _RNTRC_me_W As AggregateParameter = Nothing
		Private _CodAgendPorto_me_W As AggregateParameter = Nothing
		Private _CodigoInternoVeiculo_me_W As AggregateParameter = Nothing
		Private _PlacaVeiculo_me_W As AggregateParameter = Nothing
		Private _RenavanVeiculo_me_W As AggregateParameter = Nothing
		Private _TaraVeiculo_me_W As AggregateParameter = Nothing
		Private _CapacidadeKGVeiculo_me_W As AggregateParameter = Nothing
		Private _CapacidadeM3Veiculo_me_W As AggregateParameter = Nothing
		Private _TipoCarroceria_me_W As AggregateParameter = Nothing
		Private _TipoRodado_me_W As AggregateParameter = Nothing
		Private _ProprietarioNaoEhEmitente_me_W As AggregateParameter = Nothing
		Private _RNTRCProprietario_me_W As AggregateParameter = Nothing
		Private _TipoProprietario_me_W As AggregateParameter = Nothing
		Private _CodPesProprietario_me_W As AggregateParameter = Nothing
		Private _ChaveMDFe_me_W As AggregateParameter = Nothing
		Private _Situacao_me_W As AggregateParameter = Nothing
		Private _TotalNFe_me_W As AggregateParameter = Nothing
		Private _ValorTotalMDFe_me_W As AggregateParameter = Nothing
		Private _CodigoUnidadeMedida_me_W As AggregateParameter = Nothing
		Private _PesoTotalCarga_me_W As AggregateParameter = Nothing
		Private _InfoAdicionaisFisco_me_W As AggregateParameter = Nothing
		Private _InfoAdicionaisContribuinte_me_W As AggregateParameter = Nothing
		Private _XML_me_W As AggregateParameter = Nothing
		Private _DataCadastro_me_W As AggregateParameter = Nothing
		Private _UsrCad_me_W As AggregateParameter = Nothing
		Private _IdRegistro_me_W As AggregateParameter = Nothing
		Private _CodigoOrgaoRecepcao_me_W As AggregateParameter = Nothing
		Private _TipoAmbiente_me_W As AggregateParameter = Nothing
		Private _TipoEvento_me_W As AggregateParameter = Nothing
		Private _ReciboEntrega_me_W As AggregateParameter = Nothing
		Private _ObsMDFe_me_W As AggregateParameter = Nothing
		Private _NumLote_me_W As AggregateParameter = Nothing
		Private _UFVeiculo_me_W As AggregateParameter = Nothing
		Private _CodNacaoVeiculo_me_W As AggregateParameter = Nothing
		Private _JustificativaCancelamento_me_W As AggregateParameter = Nothing
		Private _ReciboEntregaEvento_me_W As AggregateParameter = Nothing
		Private _UFCarregamento_me_W As AggregateParameter = Nothing
		Private _CodNacaoCarregamento_me_W As AggregateParameter = Nothing
		Private _ProtocoloAutorizacao_me_W As AggregateParameter = Nothing
		Private _CategoriaCombVeicular_me_W As AggregateParameter = Nothing
		Private _CodigoInternoVeiculoReboque_me_W As AggregateParameter = Nothing
		Private _PlacaVeiculoReboque_me_W As AggregateParameter = Nothing
		Private _RenavanVeiculoReboque_me_W As AggregateParameter = Nothing
		Private _TaraVeiculoReboque_me_W As AggregateParameter = Nothing
		Private _CapacidadeKGVeiculoReboque_me_W As AggregateParameter = Nothing
		Private _CapacidadeM3VeiculoReboque_me_W As AggregateParameter = Nothing
		Private _UFVeiculoReboque_me_W As AggregateParameter = Nothing
		''' <summary>
		''' This is the last cache field. A column added to the entity needs its own field here,
		''' named after its property, for that property's lazy check to have somewhere to keep its
		''' result.
		''' </summary>
		Private _TipoCarroceriaReboque_me_W As AggregateParameter = Nothing

		''' <summary>
		''' This is set only by the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' This stays Nothing until TearOff is first read. Code inside the class should go
		''' through the TearOff property rather than this field, or it may find Nothing.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
	End Class
#End Region
End Class
