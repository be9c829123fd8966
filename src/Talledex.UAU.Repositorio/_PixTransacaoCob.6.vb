' Builds the aggregate and join parts of a dynamic query over the PixTransacaoCob columns. On the
' aggregate side, each AggregateClause property gets its parameter once from
' TearOffAggregateParameter. That tear-off creates the parameter and registers it with the
' entity's query, and the property keeps it in a _W field until AggregateClauseReset clears every
' field and flushes the query's aggregate parameters. On the join side, JoinClause wraps one
' JoinParameter: its column properties cache conditions from a tear-off built on first use, and
' AddJoinCondition finds or creates conditions under a string key. ClearJoinConditions empties the
' join's conditions together with the cached _J fields.
Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _PixTransacaoCob
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Partial Public Class AggregateClause

		''' <summary>
		''' Each property reads its tear-off once and keeps the result, because every tear-off
		''' read creates and registers a new aggregate parameter with the query. Reading the
		''' same property twice therefore adds the column only once. The cached value lasts
		''' until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property BancoPixEmissor_ptc() As AggregateParameter
			Get
				' The Nothing test is the only thing that tells a first read from a later one.
				' After AggregateClauseReset puts the field back to Nothing, the next read goes to
				' the tear-off again and registers a new parameter with the flushed query.
				If _BancoPixEmissor_ptc_W Is Nothing Then
					_BancoPixEmissor_ptc_W = TearOff.BancoPixEmissor_ptc
				End If
				Return _BancoPixEmissor_ptc_W
			End Get
		End Property

		''' <summary>
		''' Follows the same read-once rule as BancoPixEmissor_ptc. Each property here pairs a _W
		''' field with the tear-off member of the same name. AggregateClauseReset must clear that
		''' field, or this property would outlive a reset.
		''' </summary>
		Public ReadOnly Property ContaPixEmissor_ptc() As AggregateParameter
			Get
				If _ContaPixEmissor_ptc_W Is Nothing Then
					_ContaPixEmissor_ptc_W = TearOff.ContaPixEmissor_ptc
				End If
				Return _ContaPixEmissor_ptc_W
			End Get
		End Property

		Public ReadOnly Property ChavePixEmissor_ptc() As AggregateParameter
			Get
				If _ChavePixEmissor_ptc_W Is Nothing Then
					_ChavePixEmissor_ptc_W = TearOff.ChavePixEmissor_ptc
				End If
				Return _ChavePixEmissor_ptc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ptc() As AggregateParameter
			Get
				If _UsrCad_ptc_W Is Nothing Then
					_UsrCad_ptc_W = TearOff.UsrCad_ptc
				End If
				Return _UsrCad_ptc_W
			End Get
		End Property

		''' <summary>
		''' Two reads of DataCriacao_ptc in different parts of the calling code return the same
		''' AggregateParameter object. A setting made through one reference is therefore visible
		''' through the other.
		''' </summary>
		Public ReadOnly Property DataCriacao_ptc() As AggregateParameter
			Get
				If _DataCriacao_ptc_W Is Nothing Then
					_DataCriacao_ptc_W = TearOff.DataCriacao_ptc
				End If
				Return _DataCriacao_ptc_W
			End Get
		End Property

		Public ReadOnly Property StatusPixCob_Ptc() As AggregateParameter
			Get
				If _StatusPixCob_Ptc_W Is Nothing Then
					_StatusPixCob_Ptc_W = TearOff.StatusPixCob_Ptc
				End If
				Return _StatusPixCob_Ptc_W
			End Get
		End Property

		Public ReadOnly Property UrlPayloadLocation_Ptc() As AggregateParameter
			Get
				If _UrlPayloadLocation_Ptc_W Is Nothing Then
					_UrlPayloadLocation_Ptc_W = TearOff.UrlPayloadLocation_Ptc
				End If
				Return _UrlPayloadLocation_Ptc_W
			End Get
		End Property

		Public ReadOnly Property JsonRegistro_Ptc() As AggregateParameter
			Get
				If _JsonRegistro_Ptc_W Is Nothing Then
					_JsonRegistro_Ptc_W = TearOff.JsonRegistro_Ptc
				End If
				Return _JsonRegistro_Ptc_W
			End Get
		End Property

		Public ReadOnly Property Endtoendid_Ptc() As AggregateParameter
			Get
				If _Endtoendid_Ptc_W Is Nothing Then
					_Endtoendid_Ptc_W = TearOff.Endtoendid_Ptc
				End If
				Return _Endtoendid_Ptc_W
			End Get
		End Property

		''' <summary>
		''' Because of the cache, the first read decides which object every later read returns. A
		''' caller that needs a second, independent aggregate on ValorPago_Ptc cannot get one
		''' through this property; it would have to go to the tear-off, which registers a new
		''' parameter on each read.
		''' </summary>
		Public ReadOnly Property ValorPago_Ptc() As AggregateParameter
			Get
				If _ValorPago_Ptc_W Is Nothing Then
					_ValorPago_Ptc_W = TearOff.ValorPago_Ptc
				End If
				Return _ValorPago_Ptc_W
			End Get
		End Property

		Public ReadOnly Property DataHoraPagamento_Ptc() As AggregateParameter
			Get
				If _DataHoraPagamento_Ptc_W Is Nothing Then
					_DataHoraPagamento_Ptc_W = TearOff.DataHoraPagamento_Ptc
				End If
				Return _DataHoraPagamento_Ptc_W
			End Get
		End Property

		Public ReadOnly Property InfoPagador_Ptc() As AggregateParameter
			Get
				If _InfoPagador_Ptc_W Is Nothing Then
					_InfoPagador_Ptc_W = TearOff.InfoPagador_Ptc
				End If
				Return _InfoPagador_Ptc_W
			End Get
		End Property

		Public ReadOnly Property CpfCnpjPagador_Ptc() As AggregateParameter
			Get
				If _CpfCnpjPagador_Ptc_W Is Nothing Then
					_CpfCnpjPagador_Ptc_W = TearOff.CpfCnpjPagador_Ptc
				End If
				Return _CpfCnpjPagador_Ptc_W
			End Get
		End Property

		Public ReadOnly Property NomePagador_Ptc() As AggregateParameter
			Get
				If _NomePagador_Ptc_W Is Nothing Then
					_NomePagador_Ptc_W = TearOff.NomePagador_Ptc
				End If
				Return _NomePagador_Ptc_W
			End Get
		End Property

		Public ReadOnly Property DataCancelamento_Ptc() As AggregateParameter
			Get
				If _DataCancelamento_Ptc_W Is Nothing Then
					_DataCancelamento_Ptc_W = TearOff.DataCancelamento_Ptc
				End If
				Return _DataCancelamento_Ptc_W
			End Get
		End Property

		Public ReadOnly Property UsrCancelamento_Ptc() As AggregateParameter
			Get
				If _UsrCancelamento_Ptc_W Is Nothing Then
					_UsrCancelamento_Ptc_W = TearOff.UsrCancelamento_Ptc
				End If
				Return _UsrCancelamento_Ptc_W
			End Get
		End Property

		''' <summary>
		''' A read after AggregateClauseReset returns a different object from the one returned
		''' before the reset. Callers that held on to the earlier parameter should read the property
		''' again after resetting.
		''' </summary>
		Public ReadOnly Property DataVencimento_Ptc() As AggregateParameter
			Get
				If _DataVencimento_Ptc_W Is Nothing Then
					_DataVencimento_Ptc_W = TearOff.DataVencimento_Ptc
				End If
				Return _DataVencimento_Ptc_W
			End Get
		End Property

		Public ReadOnly Property ExpiracaoSegundos_Ptc() As AggregateParameter
			Get
				If _ExpiracaoSegundos_Ptc_W Is Nothing Then
					_ExpiracaoSegundos_Ptc_W = TearOff.ExpiracaoSegundos_Ptc
				End If
				Return _ExpiracaoSegundos_Ptc_W
			End Get
		End Property

		Public ReadOnly Property ClienteVen_Ptc() As AggregateParameter
			Get
				If _ClienteVen_Ptc_W Is Nothing Then
					_ClienteVen_Ptc_W = TearOff.ClienteVen_Ptc
				End If
				Return _ClienteVen_Ptc_W
			End Get
		End Property

		''' <summary>
		''' DataCriacaoShort_Ptc and DataCriacao_ptc are separate entries with their own cache
		''' fields and their own tear-off members. Reading one never fills or clears the other.
		''' </summary>
		Public ReadOnly Property DataCriacaoShort_Ptc() As AggregateParameter
			Get
				If _DataCriacaoShort_Ptc_W Is Nothing Then
					_DataCriacaoShort_Ptc_W = TearOff.DataCriacaoShort_Ptc
				End If
				Return _DataCriacaoShort_Ptc_W
			End Get
		End Property

		Public ReadOnly Property QRCodeBase64_Ptc() As AggregateParameter
			Get
				If _QRCodeBase64_Ptc_W Is Nothing Then
					_QRCodeBase64_Ptc_W = TearOff.QRCodeBase64_Ptc
				End If
				Return _QRCodeBase64_Ptc_W
			End Get
		End Property

		Public ReadOnly Property ValorTotalCob_Ptc() As AggregateParameter
			Get
				If _ValorTotalCob_Ptc_W Is Nothing Then
					_ValorTotalCob_Ptc_W = TearOff.ValorTotalCob_Ptc
				End If
				Return _ValorTotalCob_Ptc_W
			End Get
		End Property

		Public ReadOnly Property NumPadraoCob_Ptc() As AggregateParameter
			Get
				If _NumPadraoCob_Ptc_W Is Nothing Then
					_NumPadraoCob_Ptc_W = TearOff.NumPadraoCob_Ptc
				End If
				Return _NumPadraoCob_Ptc_W
			End Get
		End Property

		Public ReadOnly Property DescricaoInfoAdicionais_Ptc() As AggregateParameter
			Get
				If _DescricaoInfoAdicionais_Ptc_W Is Nothing Then
					_DescricaoInfoAdicionais_Ptc_W = TearOff.DescricaoInfoAdicionais_Ptc
				End If
				Return _DescricaoInfoAdicionais_Ptc_W
			End Get
		End Property

		Public ReadOnly Property PixCopiaCola_Ptc() As AggregateParameter
			Get
				If _PixCopiaCola_Ptc_W Is Nothing Then
					_PixCopiaCola_Ptc_W = TearOff.PixCopiaCola_Ptc
				End If
				Return _PixCopiaCola_Ptc_W
			End Get
		End Property

		Public ReadOnly Property JsonRetornoPagamento_Ptc() As AggregateParameter
			Get
				If _JsonRetornoPagamento_Ptc_W Is Nothing Then
					_JsonRetornoPagamento_Ptc_W = TearOff.JsonRetornoPagamento_Ptc
				End If
				Return _JsonRetornoPagamento_Ptc_W
			End Get
		End Property

		Public ReadOnly Property DataCalculo_Ptc() As AggregateParameter
			Get
				If _DataCalculo_Ptc_W Is Nothing Then
					_DataCalculo_Ptc_W = TearOff.DataCalculo_Ptc
				End If
				Return _DataCalculo_Ptc_W
			End Get
		End Property

		''' <summary>
		''' This is the last cached property of the clause. A column added after it needs a
		''' property, a _W field, a tear-off member and a line in AggregateClauseReset, or the reset
		''' will leave it stale.
		''' </summary>
		Public ReadOnly Property TipoTransacao_Ptc() As AggregateParameter
			Get
				If _TipoTransacao_Ptc_W Is Nothing Then
					_TipoTransacao_Ptc_W = TearOff.TipoTransacao_Ptc
				End If
				Return _TipoTransacao_Ptc_W
			End Get
		End Property

		''' <summary>
		''' Returns the clause to its unread state. Afterwards each property acts as on a new
		''' clause, creating and registering exactly one parameter on its next read.
		''' </summary>
		Public Sub AggregateClauseReset()

			' Every cached _W field of this clause has to be listed here. A field left out
			' would keep returning a parameter that the flush below has removed from the
			' query.
			_Id_Ptc_W = Nothing
			_Txid_Ptc_W = Nothing
			_NumRevisao_Ptc_W = Nothing
			_EmpresaPixEmissor_ptc_W = Nothing
			_BancoPixEmissor_ptc_W = Nothing
			_ContaPixEmissor_ptc_W = Nothing
			_ChavePixEmissor_ptc_W = Nothing
			_UsrCad_ptc_W = Nothing
			_DataCriacao_ptc_W = Nothing
			_StatusPixCob_Ptc_W = Nothing
			_UrlPayloadLocation_Ptc_W = Nothing
			_JsonRegistro_Ptc_W = Nothing
			_Endtoendid_Ptc_W = Nothing
			_ValorPago_Ptc_W = Nothing
			_DataHoraPagamento_Ptc_W = Nothing
			_InfoPagador_Ptc_W = Nothing
			_CpfCnpjPagador_Ptc_W = Nothing
			_NomePagador_Ptc_W = Nothing
			_DataCancelamento_Ptc_W = Nothing
			_UsrCancelamento_Ptc_W = Nothing
			_DataVencimento_Ptc_W = Nothing
			_ExpiracaoSegundos_Ptc_W = Nothing
			_ClienteVen_Ptc_W = Nothing
			_DataCriacaoShort_Ptc_W = Nothing
			_QRCodeBase64_Ptc_W = Nothing
			_ValorTotalCob_Ptc_W = Nothing
			_NumPadraoCob_Ptc_W = Nothing
			_DescricaoInfoAdicionais_Ptc_W = Nothing
			_PixCopiaCola_Ptc_W = Nothing
			_JsonRetornoPagamento_Ptc_W = Nothing
			_DataCalculo_Ptc_W = Nothing
			' The clearing order among the fields does not matter, since none of them is read
			' until the method ends. What matters is that the flush follows the whole list.
			_TipoTransacao_Ptc_W = Nothing
			' Flushing the query must go together with clearing the fields. Clearing only the
			' fields would let the next property read register a second parameter for the same
			' column while the old one stays in the query. Flushing only the query would leave
			' the properties handing back parameters the query no longer holds.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' ComVisible(False) keeps this nested class out of COM exposure even when the assembly
		''' itself is COM-visible.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			''' <summary>
			''' The clause supplies the entity whose query receives every parameter built here.
			''' It must not be Nothing, since every getter dereferences it.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				' Only the clause is stored. The entity and its Query are reached through it each
				' time a getter runs, so the getters always act on the query of the clause's
				' current _entity.
				Me._clause = clause
			End Sub

			''' <summary>
			''' Unlike the clause's cached properties, this getter keeps nothing. Two reads of
			''' Id_Ptc create two parameters and register both with the query.
			''' </summary>
			Public ReadOnly Property Id_Ptc() As AggregateParameter
				Get
					' The first argument repeats the property name and the second is the
					' matching Parameters entry. A column added to this class follows the same
					' pairing and the same register-then-return order.
					Dim where As AggregateParameter = New AggregateParameter("Id_Ptc", Parameters.Id_Ptc)
					' Registration happens before the return. The parameter is part of the query
					' even if the caller throws the returned object away.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Txid_Ptc() As AggregateParameter
				Get
					' Follows the same create, register and return steps as Id_Ptc, with the name
					' string and the Parameters member both spelled Txid_Ptc.
					Dim where As AggregateParameter = New AggregateParameter("Txid_Ptc", Parameters.Txid_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumRevisao_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumRevisao_Ptc", Parameters.NumRevisao_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaPixEmissor_ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("EmpresaPixEmissor_ptc", Parameters.EmpresaPixEmissor_ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BancoPixEmissor_ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("BancoPixEmissor_ptc", Parameters.BancoPixEmissor_ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaPixEmissor_ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ContaPixEmissor_ptc", Parameters.ContaPixEmissor_ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ChavePixEmissor_ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ChavePixEmissor_ptc", Parameters.ChavePixEmissor_ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrCad_ptc", Parameters.UsrCad_ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCriacao_ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCriacao_ptc", Parameters.DataCriacao_ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusPixCob_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("StatusPixCob_Ptc", Parameters.StatusPixCob_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UrlPayloadLocation_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UrlPayloadLocation_Ptc", Parameters.UrlPayloadLocation_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property JsonRegistro_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("JsonRegistro_Ptc", Parameters.JsonRegistro_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Endtoendid_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Endtoendid_Ptc", Parameters.Endtoendid_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorPago_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorPago_Ptc", Parameters.ValorPago_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataHoraPagamento_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataHoraPagamento_Ptc", Parameters.DataHoraPagamento_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InfoPagador_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("InfoPagador_Ptc", Parameters.InfoPagador_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CpfCnpjPagador_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CpfCnpjPagador_Ptc", Parameters.CpfCnpjPagador_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NomePagador_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NomePagador_Ptc", Parameters.NomePagador_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCancelamento_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCancelamento_Ptc", Parameters.DataCancelamento_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCancelamento_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrCancelamento_Ptc", Parameters.UsrCancelamento_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataVencimento_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataVencimento_Ptc", Parameters.DataVencimento_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ExpiracaoSegundos_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ExpiracaoSegundos_Ptc", Parameters.ExpiracaoSegundos_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ClienteVen_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ClienteVen_Ptc", Parameters.ClienteVen_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCriacaoShort_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCriacaoShort_Ptc", Parameters.DataCriacaoShort_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QRCodeBase64_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("QRCodeBase64_Ptc", Parameters.QRCodeBase64_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTotalCob_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorTotalCob_Ptc", Parameters.ValorTotalCob_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPadraoCob_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumPadraoCob_Ptc", Parameters.NumPadraoCob_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescricaoInfoAdicionais_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DescricaoInfoAdicionais_Ptc", Parameters.DescricaoInfoAdicionais_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PixCopiaCola_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PixCopiaCola_Ptc", Parameters.PixCopiaCola_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property JsonRetornoPagamento_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("JsonRetornoPagamento_Ptc", Parameters.JsonRetornoPagamento_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCalculo_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCalculo_Ptc", Parameters.DataCalculo_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoTransacao_Ptc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoTransacao_Ptc", Parameters.TipoTransacao_Ptc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once by the constructor and never replaced. Every getter in this class reaches
			''' the query through it.
			''' </summary>
			Private _clause As AggregateClause
		End Class
	End Class

	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class JoinClause

		''' <summary>
		''' The join parameter is fixed for the life of the clause; every member below reads or
		''' changes it.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			' A Nothing JParameter is accepted here but makes the first member that uses it fail.
			' There is no later way to attach a different JoinParameter to this clause.
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created on first read and reused afterwards, so all join conditions of this clause
		''' come from one tear-off bound to the JoinParameter given to the constructor.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' The tear-off is built for one JoinClause object only. The joins proxy returns a
				' new JoinClause on each lookup, so two lookups of one alias get two tear-offs,
				' but both write into the same JoinParameter.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Starts as Nothing and is filled by the TearOff property on first read. It is never
		''' reset, including by ClearJoinConditions.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' The column is added to the joined table's result columns through the join parameter,
		''' not through the entity's own query.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' The name is passed on unchanged. Any alias or bracket formatting is up to the
			' caller.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			' Clears only the joined table's result columns. Join conditions and the cached _J
			' fields are left as they are.
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Removes every condition of this join at once, including those added through
		''' AddJoinCondition. Only derived classes can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The collection is cleared first and then every cached field. After both steps, a
			' column property asks the tear-off again, which finds no key and registers a new
			' condition. Clearing only the collection would leave the properties returning
			' conditions that are no longer part of the join.
			Me._joinparameter.JoinConditions.Clear()
			Me._Id_Ptc_J = Nothing
			Me._Txid_Ptc_J = Nothing
			Me._NumRevisao_Ptc_J = Nothing
			Me._EmpresaPixEmissor_ptc_J = Nothing
			Me._BancoPixEmissor_ptc_J = Nothing
			Me._ContaPixEmissor_ptc_J = Nothing
			Me._ChavePixEmissor_ptc_J = Nothing
			Me._UsrCad_ptc_J = Nothing
			Me._DataCriacao_ptc_J = Nothing
			Me._StatusPixCob_Ptc_J = Nothing
			Me._UrlPayloadLocation_Ptc_J = Nothing
			Me._JsonRegistro_Ptc_J = Nothing
			Me._Endtoendid_Ptc_J = Nothing
			Me._ValorPago_Ptc_J = Nothing
			Me._DataHoraPagamento_Ptc_J = Nothing
			Me._InfoPagador_Ptc_J = Nothing
			Me._CpfCnpjPagador_Ptc_J = Nothing
			Me._NomePagador_Ptc_J = Nothing
			Me._DataCancelamento_Ptc_J = Nothing
			Me._UsrCancelamento_Ptc_J = Nothing
			Me._DataVencimento_Ptc_J = Nothing
			Me._ExpiracaoSegundos_Ptc_J = Nothing
			Me._ClienteVen_Ptc_J = Nothing
			Me._DataCriacaoShort_Ptc_J = Nothing
			Me._QRCodeBase64_Ptc_J = Nothing
			Me._ValorTotalCob_Ptc_J = Nothing
			Me._NumPadraoCob_Ptc_J = Nothing
			Me._DescricaoInfoAdicionais_Ptc_J = Nothing
			Me._PixCopiaCola_Ptc_J = Nothing
			Me._JsonRetornoPagamento_Ptc_J = Nothing
			Me._DataCalculo_Ptc_J = Nothing
			Me._TipoTransacao_Ptc_J = Nothing
		End Sub

		''' <summary>
		''' Returns the join condition for one column, creating it on first request. A later
		''' request that builds the same column name gets back the condition already registered,
		''' so this join holds at most one condition per column key.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			' The key is built from ColumnParameter.Name alone, plus the other clause's alias when
			' one is given. The Operand argument plays no part in the key.
			Dim ColumnName As String
			If FromJoinClause Is Nothing Then
				' With no source clause, the bare column name is used, so "@Id_Ptc" becomes
				' "Id_Ptc". ColumnParameter must not be Nothing, since its Name is read on
				' both branches.
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				' Strips every "@" from the parameter name and qualifies it with the other
				' clause's joined alias. For example, "@Txid_Ptc" against alias "P1" becomes
				' "[P1].[Txid_Ptc]". An unqualified "Txid_Ptc" and a qualified one are
				' different keys, so both can be present side by side.
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim condition As JoinCondition
			' The lookup key is the exact string built above. To reach an existing condition,
			' a caller must pass the same source clause (or Nothing) as when the condition was
			' first added.
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				' The existing condition comes back unchanged, and this call's Operand is ignored.
				' For example, the tear-off creates DataCalculo_Ptc with Operand.None. A later
				' call here that builds the same key "DataCalculo_Ptc" returns that condition
				' still set to None, even though the default Operand is Equal.
				condition = Me._joinparameter.JoinConditions(ColumnName)
			Else
				' A new condition is registered with the join parameter before it is returned,
				' so the first call for a column both creates and attaches it.
				condition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				' This is the same JoinParameter.AddJoinCondition call the tear-off uses.
				' Conditions from both paths therefore sit in one JoinConditions collection and
				' share its keys.
				Me._joinparameter.AddJoinCondition(condition)
			End If

			Return condition

		End Function

		''' <summary>
		''' Keeps the tear-off's condition for Id_Ptc, so repeated reads return the same object
		''' instead of asking the tear-off again.
		''' </summary>
		Public ReadOnly Property Id_Ptc() As JoinCondition
			Get
				' Nothing here checks that the cached condition is still registered with the join.
				' Only ClearJoinConditions sets this field back to Nothing.
				If (_Id_Ptc_J Is Nothing) Then
					_Id_Ptc_J = TearOff.Id_Ptc
				End If
				Return _Id_Ptc_J
			End Get
		End Property
		''' <summary>
		''' Cache behind the Id_Ptc property. Like every _J field below, it must also be set to
		''' Nothing in ClearJoinConditions.
		''' </summary>
		Private _Id_Ptc_J As JoinCondition = Nothing
		Public ReadOnly Property Txid_Ptc() As JoinCondition
			Get
				If (_Txid_Ptc_J Is Nothing) Then
					_Txid_Ptc_J = TearOff.Txid_Ptc
				End If
				Return _Txid_Ptc_J
			End Get
		End Property
		''' <summary>
		''' These fields back the column properties of this clause. A field missing from
		''' ClearJoinConditions would keep returning a condition after the join's conditions were
		''' cleared.
		''' </summary>
		Private _Txid_Ptc_J As JoinCondition = Nothing
		Private _NumRevisao_Ptc_J As JoinCondition = Nothing
		Private _EmpresaPixEmissor_ptc_J As JoinCondition = Nothing
		Private _BancoPixEmissor_ptc_J As JoinCondition = Nothing
		Private _ContaPixEmissor_ptc_J As JoinCondition = Nothing
		Private _ChavePixEmissor_ptc_J As JoinCondition = Nothing
		Private _UsrCad_ptc_J As JoinCondition = Nothing
		Private _DataCriacao_ptc_J As JoinCondition = Nothing
		Private _StatusPixCob_Ptc_J As JoinCondition = Nothing
		Private _UrlPayloadLocation_Ptc_J As JoinCondition = Nothing
		Private _JsonRegistro_Ptc_J As JoinCondition = Nothing
		Private _Endtoendid_Ptc_J As JoinCondition = Nothing
		Private _ValorPago_Ptc_J As JoinCondition = Nothing
		Private _DataHoraPagamento_Ptc_J As JoinCondition = Nothing
		Private _InfoPagador_Ptc_J As JoinCondition = Nothing
		Private _CpfCnpjPagador_Ptc_J As JoinCondition = Nothing
		Private _NomePagador_Ptc_J As JoinCondition = Nothing
		Private _DataCancelamento_Ptc_J As JoinCondition = Nothing
		Private _UsrCancelamento_Ptc_J As JoinCondition = Nothing
		Private _DataVencimento_Ptc_J As JoinCondition = Nothing
		Private _ExpiracaoSegundos_Ptc_J As JoinCondition = Nothing
		Private _ClienteVen_Ptc_J As JoinCondition = Nothing
		Private _DataCriacaoShort_Ptc_J As JoinCondition = Nothing
		Private _QRCodeBase64_Ptc_J As JoinCondition = Nothing
		Private _ValorTotalCob_Ptc_J As JoinCondition = Nothing
		Private _NumPadraoCob_Ptc_J As JoinCondition = Nothing
		Private _DescricaoInfoAdicionais_Ptc_J As JoinCondition = Nothing
		Private _PixCopiaCola_Ptc_J As JoinCondition = Nothing
		Private _JsonRetornoPagamento_Ptc_J As JoinCondition = Nothing
		Private _DataCalculo_Ptc_J As JoinCondition = Nothing
		Private _TipoTransacao_Ptc_J As JoinCondition = Nothing
		''' <summary>
		''' Fixed by the constructor. AddJoinCondition also reads it from another JoinClause to get
		''' that clause's JoinedAlias.
		''' </summary>
		Private _joinparameter As JoinParameter
	End Class

End Class
