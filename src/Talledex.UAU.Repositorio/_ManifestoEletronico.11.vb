' Builds query parts for the _ManifestoEletronico entity: one nested class turns columns into
' aggregate parameters and another turns columns into join conditions. Each aggregate property
' builds an AggregateParameter from a column name and the matching Parameters member. It registers
' that parameter on the entity's query, which it reaches through its enclosing clause, and then
' hands it back. JoinClause wraps one JoinParameter and shares it with a TearOffJoinParameter that
' it creates only when first needed. Its column properties cache the conditions the tear-off
' returns, AddJoinCondition finds or adds conditions under a built key, and ClearJoinConditions
' empties both the shared collection and those caches so that later reads start again.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ManifestoEletronico
	Inherits SqlClientEntity

	#Region "Where Clause"
	Partial Public Class AggregateClause

		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' Builds an aggregate over the CapacidadeKGVeiculo_me column. Every property in this
			''' class follows the same three steps: create the parameter, register it on the query,
			''' return it.
			''' </summary>
			Public ReadOnly Property CapacidadeKGVeiculo_me() As AggregateParameter
				Get
					' The string name must match the Parameters member passed alongside it. The
					' pair ties the aggregate to that column's parameter.
					Dim where As AggregateParameter = New AggregateParameter("CapacidadeKGVeiculo_me", Parameters.CapacidadeKGVeiculo_me)
					' Reading this property has a side effect: every Get adds a new parameter to
					' the entity's query. Reading it twice therefore registers two aggregate
					' parameters for the same column, so keep the returned object rather than
					' reading the property again.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Same create, register and return steps as above, so each read adds another parameter
			''' to the query.
			''' </summary>
			Public ReadOnly Property CapacidadeM3Veiculo_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapacidadeM3Veiculo_me", Parameters.CapacidadeM3Veiculo_me)
					' The query is reached through _clause._entity, so this Get works only once
					' the enclosing clause and that clause's entity are set. If either is Nothing,
					' a NullReferenceException is thrown after the parameter above has been built
					' but before it is registered, so the query is left unchanged.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCarroceria_me() As AggregateParameter
				Get
					' No lookup runs before the add, so this property cannot tell whether the
					' column already has an aggregate parameter on the query. Avoiding duplicates
					' is left to the caller, who should read each property once.
					Dim where As AggregateParameter = New AggregateParameter("TipoCarroceria_me", Parameters.TipoCarroceria_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoRodado_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoRodado_me", Parameters.TipoRodado_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProprietarioNaoEhEmitente_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ProprietarioNaoEhEmitente_me", Parameters.ProprietarioNaoEhEmitente_me)
					' Because registration happens inside the getter, any evaluation of this
					' property counts, including one whose result is thrown away. A debugger watch
					' or quick-view that reads it also adds a parameter to the query.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RNTRCProprietario_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("RNTRCProprietario_me", Parameters.RNTRCProprietario_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoProprietario_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoProprietario_me", Parameters.TipoProprietario_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesProprietario_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodPesProprietario_me", Parameters.CodPesProprietario_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ChaveMDFe_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ChaveMDFe_me", Parameters.ChaveMDFe_me)
					' Unlike the column properties of JoinClause, these properties keep no backing
					' field. There is nothing cached here to reset between queries, and every read
					' goes straight to the query.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Situacao_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Situacao_me", Parameters.Situacao_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TotalNFe_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TotalNFe_me", Parameters.TotalNFe_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTotalMDFe_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorTotalMDFe_me", Parameters.ValorTotalMDFe_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoUnidadeMedida_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodigoUnidadeMedida_me", Parameters.CodigoUnidadeMedida_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PesoTotalCarga_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PesoTotalCarga_me", Parameters.PesoTotalCarga_me)
					' The column name is passed bare, with no "@" and no brackets, which differs
					' from the keys that AddJoinCondition builds for join conditions. The two
					' naming forms are not interchangeable.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InfoAdicionaisFisco_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("InfoAdicionaisFisco_me", Parameters.InfoAdicionaisFisco_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InfoAdicionaisContribuinte_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("InfoAdicionaisContribuinte_me", Parameters.InfoAdicionaisContribuinte_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property XML_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("XML_me", Parameters.XML_me)
					' The new object exists before AddAggregateParameter is called. If that call
					' throws, the exception leaves the Get, the caller receives no parameter, and
					' the built object is simply dropped.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCadastro_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCadastro_me", Parameters.DataCadastro_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrCad_me", Parameters.UsrCad_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdRegistro_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("IdRegistro_me", Parameters.IdRegistro_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoOrgaoRecepcao_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodigoOrgaoRecepcao_me", Parameters.CodigoOrgaoRecepcao_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoAmbiente_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoAmbiente_me", Parameters.TipoAmbiente_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoEvento_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoEvento_me", Parameters.TipoEvento_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ReciboEntrega_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ReciboEntrega_me", Parameters.ReciboEntrega_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObsMDFe_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ObsMDFe_me", Parameters.ObsMDFe_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumLote_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumLote_me", Parameters.NumLote_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UFVeiculo_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UFVeiculo_me", Parameters.UFVeiculo_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodNacaoVeiculo_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodNacaoVeiculo_me", Parameters.CodNacaoVeiculo_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property JustificativaCancelamento_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("JustificativaCancelamento_me", Parameters.JustificativaCancelamento_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ReciboEntregaEvento_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ReciboEntregaEvento_me", Parameters.ReciboEntregaEvento_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UFCarregamento_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UFCarregamento_me", Parameters.UFCarregamento_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodNacaoCarregamento_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodNacaoCarregamento_me", Parameters.CodNacaoCarregamento_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProtocoloAutorizacao_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ProtocoloAutorizacao_me", Parameters.ProtocoloAutorizacao_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategoriaCombVeicular_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CategoriaCombVeicular_me", Parameters.CategoriaCombVeicular_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoInternoVeiculoReboque_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodigoInternoVeiculoReboque_me", Parameters.CodigoInternoVeiculoReboque_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PlacaVeiculoReboque_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PlacaVeiculoReboque_me", Parameters.PlacaVeiculoReboque_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RenavanVeiculoReboque_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("RenavanVeiculoReboque_me", Parameters.RenavanVeiculoReboque_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TaraVeiculoReboque_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TaraVeiculoReboque_me", Parameters.TaraVeiculoReboque_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapacidadeKGVeiculoReboque_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapacidadeKGVeiculoReboque_me", Parameters.CapacidadeKGVeiculoReboque_me)
					' This trailer column has its own name and its own Parameters member, separate
					' from CapacidadeKGVeiculo_me at the top. An aggregate registered through one
					' does not stand in for the other.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapacidadeM3VeiculoReboque_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CapacidadeM3VeiculoReboque_me", Parameters.CapacidadeM3VeiculoReboque_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UFVeiculoReboque_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UFVeiculoReboque_me", Parameters.UFVeiculoReboque_me)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCarroceriaReboque_me() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoCarroceriaReboque_me", Parameters.TipoCarroceriaReboque_me)
					' There is no setter, so the column being aggregated is fixed by which
					' property is read. The only thing a read can change is the query, through the
					' add on this line.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		End Class

	End Class
	#End Region

	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class JoinClause

		''' <summary>
		''' Every member of this clause works through JParameter, so it must not be Nothing.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			' The parameter is stored exactly as given. The tear-off, both result-column methods
			' and AddJoinCondition all reach it through this field, so a Nothing value fails only
			' when one of them is first used, not here.
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Reading TearOff directly bypasses the per-column cache fields below. ClearJoinConditions
		''' therefore has no field to reset for conditions obtained this way.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' The tear-off is created once per clause on first use and reused afterwards, so
				' every cached join property draws from the same instance.
				If _tearOff Is Nothing Then
					' ClearJoinConditions never resets _tearOff. The same tear-off instance
					' therefore survives a clear and is asked again when the column properties
					' refill their caches.
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			' The name is forwarded unchanged to the join parameter, with no check made here. An
			' empty or Nothing ColumnName is passed straight through.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			' Only the joined table's result columns are cleared. The join conditions and the
			' cached column properties stay as they are; clearing those is the job of
			' ClearJoinConditions.
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' This method is Protected, so only code in JoinClause or in a class derived from it can
		''' reset a clause's conditions this way.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The shared JoinConditions collection is cleared and the cached _..._me_J fields
			' are set back to Nothing, so the properties that read them register new ones.
			Me._joinparameter.JoinConditions.Clear()
			' The resets below must mirror the cache fields in the TearOFF's region one for one. A
			' field added there but not here would keep returning its old condition after the
			' collection has been emptied, because each property returns any field that is not
			' Nothing.
			Me._Empresa_me_J = Nothing
			Me._Num_me_J = Nothing
			Me._NumMDFe_me_J = Nothing
			Me._DataEmis_me_J = Nothing
			Me._DataViagem_me_J = Nothing
			Me._NumMnf_me_J = Nothing
			Me._Serie_me_J = Nothing
			Me._TipoEmitente_me_J = Nothing
			Me._TipoTransportador_me_J = Nothing
			Me._UFDescarregamento_me_J = Nothing
			Me._CodNacaoDescarregamento_me_J = Nothing
			Me._UFEmitente_me_J = Nothing
			Me._CodNacaoEmitente_me_J = Nothing
			Me._NumBrrLogBrr_me_J = Nothing
			Me._NumLogrLogBrr_me_J = Nothing
			Me._NumEnd_me_J = Nothing
			Me._Compl_me_J = Nothing
			Me._CNPJ_me_J = Nothing
			Me._TipoPes_me_J = Nothing
			Me._InscrEst_me_J = Nothing
			Me._RNTRC_me_J = Nothing
			Me._CodAgendPorto_me_J = Nothing
			Me._CodigoInternoVeiculo_me_J = Nothing
			Me._PlacaVeiculo_me_J = Nothing
			Me._RenavanVeiculo_me_J = Nothing
			Me._TaraVeiculo_me_J = Nothing
			Me._CapacidadeKGVeiculo_me_J = Nothing
			Me._CapacidadeM3Veiculo_me_J = Nothing
			Me._TipoCarroceria_me_J = Nothing
			Me._TipoRodado_me_J = Nothing
			Me._ProprietarioNaoEhEmitente_me_J = Nothing
			Me._RNTRCProprietario_me_J = Nothing
			Me._TipoProprietario_me_J = Nothing
			Me._CodPesProprietario_me_J = Nothing
			Me._ChaveMDFe_me_J = Nothing
			Me._Situacao_me_J = Nothing
			Me._TotalNFe_me_J = Nothing
			Me._ValorTotalMDFe_me_J = Nothing
			Me._CodigoUnidadeMedida_me_J = Nothing
			Me._PesoTotalCarga_me_J = Nothing
			Me._InfoAdicionaisFisco_me_J = Nothing
			Me._InfoAdicionaisContribuinte_me_J = Nothing
			Me._XML_me_J = Nothing
			Me._DataCadastro_me_J = Nothing
			Me._UsrCad_me_J = Nothing
			Me._IdRegistro_me_J = Nothing
			Me._CodigoOrgaoRecepcao_me_J = Nothing
			Me._TipoAmbiente_me_J = Nothing
			Me._TipoEvento_me_J = Nothing
			Me._ReciboEntrega_me_J = Nothing
			Me._ObsMDFe_me_J = Nothing
			Me._NumLote_me_J = Nothing
			Me._UFVeiculo_me_J = Nothing
			Me._CodNacaoVeiculo_me_J = Nothing
			Me._JustificativaCancelamento_me_J = Nothing
			Me._ReciboEntregaEvento_me_J = Nothing
			Me._UFCarregamento_me_J = Nothing
			Me._CodNacaoCarregamento_me_J = Nothing
			Me._ProtocoloAutorizacao_me_J = Nothing
			Me._CategoriaCombVeicular_me_J = Nothing
			Me._CodigoInternoVeiculoReboque_me_J = Nothing
			Me._PlacaVeiculoReboque_me_J = Nothing
			Me._RenavanVeiculoReboque_me_J = Nothing
			Me._TaraVeiculoReboque_me_J = Nothing
			Me._CapacidadeKGVeiculoReboque_me_J = Nothing
			Me._CapacidadeM3VeiculoReboque_me_J = Nothing
			Me._UFVeiculoReboque_me_J = Nothing
			' The resets follow the same order as the field declarations, so a missing entry is
			' easiest to spot by comparing the two lists side by side.
			Me._TipoCarroceriaReboque_me_J = Nothing
		End Sub

		''' <summary>
		''' Finds or creates the join condition for one column on this clause, optionally qualified
		''' by the alias of another join clause. ColumnParameter must not be Nothing, because its
		''' Name is read in both branches. FromJoinClause may be Nothing.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
			Dim join As JoinCondition
			Dim kName As String
			' A Nothing FromJoinClause is the only way to get an unqualified key. A passed clause
			' is always read for its alias, even when it is this same clause.
			If FromJoinClause Is Nothing Then
				' Without a source clause the key is the bare parameter name with every "@"
				' removed. For example, "@Empresa_me" becomes "Empresa_me".
				kName = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause the key is qualified by that clause's alias. For example,
				' alias "M" and "@Num_me" give "[M].[Num_me]", so the same column joined from two
				' different aliases yields two separate conditions.
				kName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' Conditions are keyed by the built name. A second call for the same column and source
			' alias returns the condition already stored, unchanged, instead of adding a
			' duplicate.
			If Me._joinparameter.JoinConditions.ContainsKey(kName) Then
				' An existing condition comes back as it is, and the Operand argument is not
				' applied to it. Operand therefore takes effect only on the call that creates the
				' condition, and a later call with a different operand does not change it.
				join = Me._joinparameter.JoinConditions(kName)
			Else
				' kName is passed to the constructor as the condition's name, and it is the same
				' string used for the ContainsKey lookup above. A later call for the same column
				' and alias can find this condition only if the join parameter files it under that
				' name.
				join = New JoinCondition(kName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(join)
			End If

			' Both branches end here with a single object: either the one found in JoinConditions
			' or the one just handed to the join parameter.
			Return join
		End Function

		''' <summary>
		''' Lazily cached join condition for Empresa_me. The properties below follow the same
		''' pattern, each with its own backing field.
		''' </summary>
		Public ReadOnly Property Empresa_me As JoinCondition
			Get
				' The field is filled on the first read and kept afterwards. Later reads return
				' that same JoinCondition without asking TearOff again, until
				' ClearJoinConditions sets the field back to Nothing.
				If _Empresa_me_J Is Nothing Then
					_Empresa_me_J = TearOff.Empresa_me
				End If

				Return _Empresa_me_J
			End Get
		End Property

		Public ReadOnly Property Num_me As JoinCondition
			Get
				If _Num_me_J Is Nothing Then
					' The cache test is Is Nothing. If the tear-off ever returned Nothing for this
					' column, nothing would be cached and every read would ask the tear-off again.
					_Num_me_J = TearOff.Num_me
				End If

				Return _Num_me_J
			End Get
		End Property

		Public ReadOnly Property NumMDFe_me As JoinCondition
			Get
				If _NumMDFe_me_J Is Nothing Then
					' Each property reads, fills and returns only its own field. Pointing one
					' property at another column's field would hand out that other column's
					' condition with no error.
					_NumMDFe_me_J = TearOff.NumMDFe_me
				End If

				Return _NumMDFe_me_J
			End Get
		End Property

		Public ReadOnly Property DataEmis_me As JoinCondition
			Get
				If _DataEmis_me_J Is Nothing Then
					_DataEmis_me_J = TearOff.DataEmis_me
				End If

				Return _DataEmis_me_J
			End Get
		End Property

		Public ReadOnly Property DataViagem_me As JoinCondition
			Get
				If _DataViagem_me_J Is Nothing Then
					' The cached condition is one shared object. Every caller reading
					' DataViagem_me on this clause gets the same instance until a clear, so a
					' change one caller makes to it is seen by the others.
					_DataViagem_me_J = TearOff.DataViagem_me
				End If

				Return _DataViagem_me_J
			End Get
		End Property

		Public ReadOnly Property NumMnf_me As JoinCondition
			Get
				If _NumMnf_me_J Is Nothing Then
					_NumMnf_me_J = TearOff.NumMnf_me
				End If

				Return _NumMnf_me_J
			End Get
		End Property

		Public ReadOnly Property Serie_me As JoinCondition
			Get
				If _Serie_me_J Is Nothing Then
					_Serie_me_J = TearOff.Serie_me
				End If

				Return _Serie_me_J
			End Get
		End Property

		Public ReadOnly Property TipoEmitente_me As JoinCondition
			Get
				If _TipoEmitente_me_J Is Nothing Then
					' After ClearJoinConditions the field is Nothing again, so the next read goes
					' back to TearOff.TipoEmitente_me instead of returning the condition that was
					' cleared.
					_TipoEmitente_me_J = TearOff.TipoEmitente_me
				End If

				Return _TipoEmitente_me_J
			End Get
		End Property

		Public ReadOnly Property TipoTransportador_me As JoinCondition
			Get
				If _TipoTransportador_me_J Is Nothing Then
					_TipoTransportador_me_J = TearOff.TipoTransportador_me
				End If

				Return _TipoTransportador_me_J
			End Get
		End Property

		Public ReadOnly Property UFDescarregamento_me As JoinCondition
			Get
				If _UFDescarregamento_me_J Is Nothing Then
					' The field belongs to this JoinClause instance. Two JoinClause objects, even
					' over similar joins, keep separate caches and fill them separately.
					_UFDescarregamento_me_J = TearOff.UFDescarregamento_me
				End If

				Return _UFDescarregamento_me_J
			End Get
		End Property

		Public ReadOnly Property CodNacaoDescarregamento_me As JoinCondition
			Get
				If _CodNacaoDescarregamento_me_J Is Nothing Then
					' This property runs the same check, fill and return steps as the others. Its
					' field, _CodNacaoDescarregamento_me_J, is reset along with the rest in
					' ClearJoinConditions.
					_CodNacaoDescarregamento_me_J = TearOff.CodNacaoDescarregamento_me
				End If

				Return _CodNacaoDescarregamento_me_J
			End Get
		End Property

		#Region "TearOFF's"
		''' <summary>
		''' One cache field per column. Each stays Nothing until its property is first read.
		''' </summary>
		Private _Empresa_me_J As JoinCondition = Nothing
		Private _Num_me_J As JoinCondition = Nothing
		Private _NumMDFe_me_J As JoinCondition = Nothing
		Private _DataEmis_me_J As JoinCondition = Nothing
		Private _DataViagem_me_J As JoinCondition = Nothing
		Private _NumMnf_me_J As JoinCondition = Nothing
		Private _Serie_me_J As JoinCondition = Nothing
		Private _TipoEmitente_me_J As JoinCondition = Nothing
		Private _TipoTransportador_me_J As JoinCondition = Nothing
		Private _UFDescarregamento_me_J As JoinCondition = Nothing
		Private _CodNacaoDescarregamento_me_J As JoinCondition = Nothing
		Private _UFEmitente_me_J As JoinCondition = Nothing
		Private _CodNacaoEmitente_me_J As JoinCondition = Nothing
		Private _NumBrrLogBrr_me_J As JoinCondition = Nothing
		Private _NumLogrLogBrr_me_J As JoinCondition = Nothing
		Private _NumEnd_me_J As JoinCondition = Nothing
		Private _Compl_me_J As JoinCondition = Nothing
		Private _CNPJ_me_J As JoinCondition = Nothing
		Private _TipoPes_me_J As JoinCondition = Nothing
		Private _InscrEst_me_J As JoinCondition = Nothing
		Private _RNTRC_me_J As JoinCondition = Nothing
		Private _CodAgendPorto_me_J As JoinCondition = Nothing
		Private _CodigoInternoVeiculo_me_J As JoinCondition = Nothing
		Private _PlacaVeiculo_me_J As JoinCondition = Nothing
		Private _RenavanVeiculo_me_J As JoinCondition = Nothing
		Private _TaraVeiculo_me_J As JoinCondition = Nothing
		Private _CapacidadeKGVeiculo_me_J As JoinCondition = Nothing
		Private _CapacidadeM3Veiculo_me_J As JoinCondition = Nothing
		Private _TipoCarroceria_me_J As JoinCondition = Nothing
		Private _TipoRodado_me_J As JoinCondition = Nothing
		Private _ProprietarioNaoEhEmitente_me_J As JoinCondition = Nothing
		Private _RNTRCProprietario_me_J As JoinCondition = Nothing
		Private _TipoProprietario_me_J As JoinCondition = Nothing
		Private _CodPesProprietario_me_J As JoinCondition = Nothing
		Private _ChaveMDFe_me_J As JoinCondition = Nothing
		Private _Situacao_me_J As JoinCondition = Nothing
		Private _TotalNFe_me_J As JoinCondition = Nothing
		Private _ValorTotalMDFe_me_J As JoinCondition = Nothing
		Private _CodigoUnidadeMedida_me_J As JoinCondition = Nothing
		Private _PesoTotalCarga_me_J As JoinCondition = Nothing
		Private _InfoAdicionaisFisco_me_J As JoinCondition = Nothing
		Private _InfoAdicionaisContribuinte_me_J As JoinCondition = Nothing
		Private _XML_me_J As JoinCondition = Nothing
		Private _DataCadastro_me_J As JoinCondition = Nothing
		Private _UsrCad_me_J As JoinCondition = Nothing
		Private _IdRegistro_me_J As JoinCondition = Nothing
		Private _CodigoOrgaoRecepcao_me_J As JoinCondition = Nothing
		Private _TipoAmbiente_me_J As JoinCondition = Nothing
		Private _TipoEvento_me_J As JoinCondition = Nothing
		Private _ReciboEntrega_me_J As JoinCondition = Nothing
		Private _ObsMDFe_me_J As JoinCondition = Nothing
		Private _NumLote_me_J As JoinCondition = Nothing
		Private _UFVeiculo_me_J As JoinCondition = Nothing
		Private _CodNacaoVeiculo_me_J As JoinCondition = Nothing
		Private _JustificativaCancelamento_me_J As JoinCondition = Nothing
		Private _ReciboEntregaEvento_me_J As JoinCondition = Nothing
		Private _UFCarregamento_me_J As JoinCondition = Nothing
		Private _CodNacaoCarregamento_me_J As JoinCondition = Nothing
		Private _ProtocoloAutorizacao_me_J As JoinCondition = Nothing
		Private _CategoriaCombVeicular_me_J As JoinCondition = Nothing
		Private _CodigoInternoVeiculoReboque_me_J As JoinCondition = Nothing
		Private _PlacaVeiculoReboque_me_J As JoinCondition = Nothing
		Private _RenavanVeiculoReboque_me_J As JoinCondition = Nothing
		Private _TaraVeiculoReboque_me_J As JoinCondition = Nothing
		Private _CapacidadeKGVeiculoReboque_me_J As JoinCondition = Nothing
		Private _CapacidadeM3VeiculoReboque_me_J As JoinCondition = Nothing
		Private _UFVeiculoReboque_me_J As JoinCondition = Nothing
		''' <summary>
		''' The last cache field. Any new column needs a field here, a matching property, and a
		''' reset line in ClearJoinConditions.
		''' </summary>
		Private _TipoCarroceriaReboque_me_J As JoinCondition = Nothing

		''' <summary>
		''' Assigned in the constructor and passed on to the tear-off when it is created, so both
		''' work on the same join parameter.
		''' </summary>
		Private _joinparameter As JoinParameter = Nothing
		''' <summary>
		''' _tearOff stays Nothing until TearOff is first read. No method in this class sets it back
		''' afterwards.
		''' </summary>
		Private _tearOff As TearOffJoinParameter = Nothing
		#End Region

	End Class

End Class
