' Builds the WHERE conditions and aggregate column selectors for the Pix transaction entity's
' query, one accessor per column. Each WhereClause property reads its cached parameter. On the
' first read it gets one from the TearOff accessor, and the TearOffWhereParameter property that
' runs creates a WhereParameter and registers it with the entity's Query. Every later read returns
' that same object, so reading a property twice adds only one condition. WhereClauseReset clears
' every cache and flushes the query's where parameters, so the next read registers a fresh
' condition. AggregateClause caches AggregateParameter objects from its own tear-off in the same
' lazy way.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Partial Public MustInherit Class _PixTransacaoCob
    Inherits SqlClientEntity
    
#Region "Where Clause"
    Partial Public Class WhereClause

#Region "Where Functions"

		#Region "JsonRegistro_Ptc"
		
		''' <summary>
		''' Reading this property is what puts the JsonRegistro_Ptc condition into the query. The
		''' first read asks TearOff for a parameter, which registers it, and stores the result in
		''' the backing field. Later reads return the same object without registering again.
		''' </summary>
		Public ReadOnly Property JsonRegistro_Ptc() As WhereParameter
			Get
				' The Nothing test is the only guard against registering twice. Once
				' WhereClauseReset sets the field back to Nothing, the next read registers a new
				' condition.
				If _JsonRegistro_Ptc_W Is Nothing Then
					_JsonRegistro_Ptc_W = TearOff.JsonRegistro_Ptc
				End If
			' The caller gets the registered parameter itself, so values or settings placed on it
			' act on the condition already held by the query.
			Return _JsonRegistro_Ptc_W
			End Get
		End Property
		
		#End Region	
		
		#Region "Endtoendid_Ptc"
		
		''' <summary>
		''' Reading this once and setting a value gives one equality condition on Endtoendid_Ptc.
		''' For example, reading it three times still leaves one registered condition, because the
		''' second and third reads hit the cache.
		''' </summary>
		Public ReadOnly Property Endtoendid_Ptc() As WhereParameter
			Get
				If _Endtoendid_Ptc_W Is Nothing Then
					_Endtoendid_Ptc_W = TearOff.Endtoendid_Ptc
				End If
			Return _Endtoendid_Ptc_W
			End Get
		End Property
		
		#End Region	
		
		#Region "ValorPago_Ptc"
		
		''' <summary>
		''' ValorPago_Ptc is registered lazily like the other columns. Any column whose property is
		''' never read adds nothing to the WHERE clause.
		''' </summary>
		Public ReadOnly Property ValorPago_Ptc() As WhereParameter
			Get
				If _ValorPago_Ptc_W Is Nothing Then
					_ValorPago_Ptc_W = TearOff.ValorPago_Ptc
				End If
			Return _ValorPago_Ptc_W
			End Get
		End Property
		
		#End Region	
		
		#Region "DataHoraPagamento_Ptc"
		
		''' <summary>
		''' For a second, independent condition on DataHoraPagamento_Ptc, call
		''' TearOff.DataHoraPagamento_Ptc directly. That path skips this cache and registers a new
		''' parameter on every call.
		''' </summary>
		Public ReadOnly Property DataHoraPagamento_Ptc() As WhereParameter
			Get
				If _DataHoraPagamento_Ptc_W Is Nothing Then
					_DataHoraPagamento_Ptc_W = TearOff.DataHoraPagamento_Ptc
				End If
			Return _DataHoraPagamento_Ptc_W
			End Get
		End Property
		
		#End Region	
		
		#Region "InfoPagador_Ptc"
		
		''' <summary>
		''' The cache is per WhereClause instance. Another WhereClause instance keeps its own field
		''' and would register its own InfoPagador_Ptc condition.
		''' </summary>
		Public ReadOnly Property InfoPagador_Ptc() As WhereParameter
			Get
				If _InfoPagador_Ptc_W Is Nothing Then
					_InfoPagador_Ptc_W = TearOff.InfoPagador_Ptc
				End If
			Return _InfoPagador_Ptc_W
			End Get
		End Property
		
		#End Region	
		
		#Region "CpfCnpjPagador_Ptc"
		
		''' <summary>
		''' The first read registers the CpfCnpjPagador_Ptc condition, and later reads reuse it
		''' until WhereClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property CpfCnpjPagador_Ptc() As WhereParameter
			Get
				If _CpfCnpjPagador_Ptc_W Is Nothing Then
					_CpfCnpjPagador_Ptc_W = TearOff.CpfCnpjPagador_Ptc
				End If
			Return _CpfCnpjPagador_Ptc_W
			End Get
		End Property
		
		#End Region	
		
		#Region "NomePagador_Ptc"
		
		''' <summary>
		''' Same lazy register-then-cache pattern, applied to the NomePagador_Ptc column.
		''' </summary>
		Public ReadOnly Property NomePagador_Ptc() As WhereParameter
			Get
				If _NomePagador_Ptc_W Is Nothing Then
					_NomePagador_Ptc_W = TearOff.NomePagador_Ptc
				End If
			Return _NomePagador_Ptc_W
			End Get
		End Property
		
		#End Region	
		
		#Region "DataCancelamento_Ptc"
		
		''' <summary>
		''' After WhereClauseReset, the first read of DataCancelamento_Ptc registers a brand-new
		''' parameter. Any object obtained before the reset is no longer the one in the query.
		''' </summary>
		Public ReadOnly Property DataCancelamento_Ptc() As WhereParameter
			Get
				If _DataCancelamento_Ptc_W Is Nothing Then
					_DataCancelamento_Ptc_W = TearOff.DataCancelamento_Ptc
				End If
			Return _DataCancelamento_Ptc_W
			End Get
		End Property
		
		#End Region	
		
		#Region "UsrCancelamento_Ptc"
		
		''' <summary>
		''' The UsrCancelamento_Ptc condition is registered once, on first read.
		''' </summary>
		Public ReadOnly Property UsrCancelamento_Ptc() As WhereParameter
			Get
				If _UsrCancelamento_Ptc_W Is Nothing Then
					_UsrCancelamento_Ptc_W = TearOff.UsrCancelamento_Ptc
				End If
			Return _UsrCancelamento_Ptc_W
			End Get
		End Property
		
		#End Region	
		
		#Region "DataVencimento_Ptc"
		
		''' <summary>
		''' Same pattern for DataVencimento_Ptc. Reading the property is enough to add the
		''' condition, even if the returned value is never used.
		''' </summary>
		Public ReadOnly Property DataVencimento_Ptc() As WhereParameter
			Get
				If _DataVencimento_Ptc_W Is Nothing Then
					_DataVencimento_Ptc_W = TearOff.DataVencimento_Ptc
				End If
			Return _DataVencimento_Ptc_W
			End Get
		End Property
		
		#End Region	
		
		#Region "ExpiracaoSegundos_Ptc"
		
		''' <summary>
		''' The ExpiracaoSegundos_Ptc condition is created on first read. It compares with Equal
		''' because the tear-off builds every parameter with that operand.
		''' </summary>
		Public ReadOnly Property ExpiracaoSegundos_Ptc() As WhereParameter
			Get
				If _ExpiracaoSegundos_Ptc_W Is Nothing Then
					_ExpiracaoSegundos_Ptc_W = TearOff.ExpiracaoSegundos_Ptc
				End If
			Return _ExpiracaoSegundos_Ptc_W
			End Get
		End Property
		
		#End Region	
		
		#Region "ClienteVen_Ptc"
		
		''' <summary>
		''' ClienteVen_Ptc follows the same lazily registered, cached pattern.
		''' </summary>
		Public ReadOnly Property ClienteVen_Ptc() As WhereParameter
			Get
				If _ClienteVen_Ptc_W Is Nothing Then
					_ClienteVen_Ptc_W = TearOff.ClienteVen_Ptc
				End If
			Return _ClienteVen_Ptc_W
			End Get
		End Property
		
		#End Region	
		
		#Region "DataCriacaoShort_Ptc"
		
		''' <summary>
		''' DataCriacaoShort_Ptc has its own cache field, separate from the one behind
		''' DataCriacao_ptc, so each column registers its own condition.
		''' </summary>
		Public ReadOnly Property DataCriacaoShort_Ptc() As WhereParameter
			Get
				If _DataCriacaoShort_Ptc_W Is Nothing Then
					_DataCriacaoShort_Ptc_W = TearOff.DataCriacaoShort_Ptc
				End If
			Return _DataCriacaoShort_Ptc_W
			End Get
		End Property
		
		#End Region	
		
		#Region "QRCodeBase64_Ptc"
		
		''' <summary>
		''' QRCodeBase64_Ptc is registered on first read and cached afterwards.
		''' </summary>
		Public ReadOnly Property QRCodeBase64_Ptc() As WhereParameter
			Get
				If _QRCodeBase64_Ptc_W Is Nothing Then
					_QRCodeBase64_Ptc_W = TearOff.QRCodeBase64_Ptc
				End If
			Return _QRCodeBase64_Ptc_W
			End Get
		End Property
		
		#End Region	
		
		#Region "ValorTotalCob_Ptc"
		
		''' <summary>
		''' The ValorTotalCob_Ptc condition is added to the query the first time this is read.
		''' </summary>
		Public ReadOnly Property ValorTotalCob_Ptc() As WhereParameter
			Get
				If _ValorTotalCob_Ptc_W Is Nothing Then
					_ValorTotalCob_Ptc_W = TearOff.ValorTotalCob_Ptc
				End If
			Return _ValorTotalCob_Ptc_W
			End Get
		End Property
		
		#End Region	
		
		#Region "NumPadraoCob_Ptc"
		
		''' <summary>
		''' Same cached registration, for NumPadraoCob_Ptc.
		''' </summary>
		Public ReadOnly Property NumPadraoCob_Ptc() As WhereParameter
			Get
				If _NumPadraoCob_Ptc_W Is Nothing Then
					_NumPadraoCob_Ptc_W = TearOff.NumPadraoCob_Ptc
				End If
			Return _NumPadraoCob_Ptc_W
			End Get
		End Property
		
		#End Region	
		
		#Region "DescricaoInfoAdicionais_Ptc"
		
		''' <summary>
		''' Same cached registration, for DescricaoInfoAdicionais_Ptc.
		''' </summary>
		Public ReadOnly Property DescricaoInfoAdicionais_Ptc() As WhereParameter
			Get
				If _DescricaoInfoAdicionais_Ptc_W Is Nothing Then
					_DescricaoInfoAdicionais_Ptc_W = TearOff.DescricaoInfoAdicionais_Ptc
				End If
			Return _DescricaoInfoAdicionais_Ptc_W
			End Get
		End Property
		
		#End Region	
		
		#Region "PixCopiaCola_Ptc"
		
		''' <summary>
		''' Same cached registration, for PixCopiaCola_Ptc.
		''' </summary>
		Public ReadOnly Property PixCopiaCola_Ptc() As WhereParameter
			Get
				If _PixCopiaCola_Ptc_W Is Nothing Then
					_PixCopiaCola_Ptc_W = TearOff.PixCopiaCola_Ptc
				End If
			Return _PixCopiaCola_Ptc_W
			End Get
		End Property
		
		#End Region	
		
		#Region "JsonRetornoPagamento_Ptc"
		
		''' <summary>
		''' Same cached registration, for JsonRetornoPagamento_Ptc.
		''' </summary>
		Public ReadOnly Property JsonRetornoPagamento_Ptc() As WhereParameter
			Get
				If _JsonRetornoPagamento_Ptc_W Is Nothing Then
					_JsonRetornoPagamento_Ptc_W = TearOff.JsonRetornoPagamento_Ptc
				End If
			Return _JsonRetornoPagamento_Ptc_W
			End Get
		End Property
		
		#End Region	
		
		#Region "DataCalculo_Ptc"
		
		''' <summary>
		''' Same cached registration, for DataCalculo_Ptc.
		''' </summary>
		Public ReadOnly Property DataCalculo_Ptc() As WhereParameter
			Get
				If _DataCalculo_Ptc_W Is Nothing Then
					_DataCalculo_Ptc_W = TearOff.DataCalculo_Ptc
				End If
			Return _DataCalculo_Ptc_W
			End Get
		End Property
		
		#End Region	
		
		#Region "TipoTransacao_Ptc"
		
		''' <summary>
		''' TipoTransacao_Ptc is the last column in the reset list below. A new column needs both a
		''' property here and a line in WhereClauseReset.
		''' </summary>
		Public ReadOnly Property TipoTransacao_Ptc() As WhereParameter
			Get
				If _TipoTransacao_Ptc_W Is Nothing Then
					_TipoTransacao_Ptc_W = TearOff.TipoTransacao_Ptc
				End If
			Return _TipoTransacao_Ptc_W
			End Get
		End Property
		
		#End Region	
		
	#End Region

		#Region "Members"
		
		''' <summary>
		''' Restores the clause to an empty state so a new query can be built on the same entity. It
		''' clears all 32 cached where parameters, then drops the ones already registered with the
		''' query.
		''' </summary>
		Public Sub WhereClauseReset()

		' Every cache field must be set to Nothing here. A field left set would keep returning a
		' parameter the query no longer holds, and a value assigned to it would not filter
		' anything.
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
		_TipoTransacao_Ptc_W = Nothing
		
			' The flush runs after the caches are cleared. Together these leave neither the caches
			' nor the query holding the old conditions, so the next property read registers a new
			' parameter.
			Me._entity.Query.FlushWhereParameters()

		End Sub
		#End Region	
	
		''' <summary>
		''' Builds a new where parameter on every property read, with no caching. The cached
		''' properties of WhereClause call into this class, and callers can also use it directly to
		''' add several conditions on one column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning clause so each property can reach that clause's entity and its
			''' Query.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Every read creates a new parameter and registers it at once. For example, reading
			''' Id_Ptc twice here adds two Id_Ptc conditions to the query.
			''' </summary>
			Public ReadOnly Property Id_Ptc() As WhereParameter
				Get
					' The column name string, the matching entry from Parameters and the Equal
					' operand are fixed at construction.
					Dim where As WhereParameter = New WhereParameter("Id_Ptc", Parameters.Id_Ptc, WhereParameter.Operand.Equal)
					' The parameter is added against the entity's QuerySource before it is
					' returned. Because of this, the condition is in the query even if the caller
					' discards the result.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Txid_Ptc: a new equality parameter is built and registered each time this is read.
			''' </summary>
			Public ReadOnly Property Txid_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Txid_Ptc", Parameters.Txid_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' NumRevisao_Ptc: this reaches the same entity query as every other property in this
			''' class.
			''' </summary>
			Public ReadOnly Property NumRevisao_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumRevisao_Ptc", Parameters.NumRevisao_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' EmpresaPixEmissor_ptc is registered on every read, unlike the cached WhereClause
			''' property of the same name.
			''' </summary>
			Public ReadOnly Property EmpresaPixEmissor_ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EmpresaPixEmissor_ptc", Parameters.EmpresaPixEmissor_ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BancoPixEmissor_ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("BancoPixEmissor_ptc", Parameters.BancoPixEmissor_ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaPixEmissor_ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ContaPixEmissor_ptc", Parameters.ContaPixEmissor_ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ChavePixEmissor_ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ChavePixEmissor_ptc", Parameters.ChavePixEmissor_ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The column string passed for UsrCad_ptc keeps the lower-case suffix used by the
			''' property name.
			''' </summary>
			Public ReadOnly Property UsrCad_ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrCad_ptc", Parameters.UsrCad_ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCriacao_ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCriacao_ptc", Parameters.DataCriacao_ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' StatusPixCob_Ptc adds one equality condition per read.
			''' </summary>
			Public ReadOnly Property StatusPixCob_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("StatusPixCob_Ptc", Parameters.StatusPixCob_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UrlPayloadLocation_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UrlPayloadLocation_Ptc", Parameters.UrlPayloadLocation_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property JsonRegistro_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("JsonRegistro_Ptc", Parameters.JsonRegistro_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Endtoendid_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Endtoendid_Ptc", Parameters.Endtoendid_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' ValorPago_Ptc: each call produces a separate registered condition, so repeated calls
			''' stack conditions.
			''' </summary>
			Public ReadOnly Property ValorPago_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorPago_Ptc", Parameters.ValorPago_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataHoraPagamento_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataHoraPagamento_Ptc", Parameters.DataHoraPagamento_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InfoPagador_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("InfoPagador_Ptc", Parameters.InfoPagador_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CpfCnpjPagador_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CpfCnpjPagador_Ptc", Parameters.CpfCnpjPagador_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NomePagador_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NomePagador_Ptc", Parameters.NomePagador_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCancelamento_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCancelamento_Ptc", Parameters.DataCancelamento_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCancelamento_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrCancelamento_Ptc", Parameters.UsrCancelamento_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' DataVencimento_Ptc: a new equality parameter is registered on each read.
			''' </summary>
			Public ReadOnly Property DataVencimento_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataVencimento_Ptc", Parameters.DataVencimento_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ExpiracaoSegundos_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ExpiracaoSegundos_Ptc", Parameters.ExpiracaoSegundos_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ClienteVen_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ClienteVen_Ptc", Parameters.ClienteVen_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCriacaoShort_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCriacaoShort_Ptc", Parameters.DataCriacaoShort_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QRCodeBase64_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("QRCodeBase64_Ptc", Parameters.QRCodeBase64_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTotalCob_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValorTotalCob_Ptc", Parameters.ValorTotalCob_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPadraoCob_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumPadraoCob_Ptc", Parameters.NumPadraoCob_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescricaoInfoAdicionais_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DescricaoInfoAdicionais_Ptc", Parameters.DescricaoInfoAdicionais_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PixCopiaCola_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("PixCopiaCola_Ptc", Parameters.PixCopiaCola_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property JsonRetornoPagamento_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("JsonRetornoPagamento_Ptc", Parameters.JsonRetornoPagamento_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCalculo_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCalculo_Ptc", Parameters.DataCalculo_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' TipoTransacao_Ptc is the last of the 32 column properties, one for each cache field
			''' cleared in WhereClauseReset.
			''' </summary>
			Public ReadOnly Property TipoTransacao_Ptc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoTransacao_Ptc", Parameters.TipoTransacao_Ptc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The back-reference set in the constructor. Every property depends on it to reach the
			''' entity, so it must not be Nothing.
			''' </summary>
			Private _clause as WhereClause
		End Class
		
#Region "TearOff's"
		
#End Region

	End Class
	
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class AggregateClause

		''' <summary>
		''' Stores the entity whose query the aggregate parameters belong to.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' The tear-off object is created on first use and then reused for the life of this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The first read takes Id_Ptc from the aggregate tear-off and caches it, so later reads
		''' return the same AggregateParameter.
		''' </summary>
		Public ReadOnly Property Id_Ptc() As AggregateParameter 
			Get
				If _Id_Ptc_W Is Nothing Then
					_Id_Ptc_W = TearOff.Id_Ptc
				End If
				Return _Id_Ptc_W
			End Get
		End Property

		''' <summary>
		''' Txid_Ptc uses the same lazy cache as Id_Ptc.
		''' </summary>
		Public ReadOnly Property Txid_Ptc() As AggregateParameter 
			Get
				If _Txid_Ptc_W Is Nothing Then
					_Txid_Ptc_W = TearOff.Txid_Ptc
				End If
				Return _Txid_Ptc_W
			End Get
		End Property

		''' <summary>
		''' NumRevisao_Ptc uses the same lazy cache as Id_Ptc.
		''' </summary>
		Public ReadOnly Property NumRevisao_Ptc() As AggregateParameter 
			Get
				If _NumRevisao_Ptc_W Is Nothing Then
					_NumRevisao_Ptc_W = TearOff.NumRevisao_Ptc
				End If
				Return _NumRevisao_Ptc_W
			End Get
		End Property

		''' <summary>
		''' EmpresaPixEmissor_ptc uses the same lazy cache as Id_Ptc.
		''' </summary>
		Public ReadOnly Property EmpresaPixEmissor_ptc() As AggregateParameter 
			Get
				If _EmpresaPixEmissor_ptc_W Is Nothing Then
					_EmpresaPixEmissor_ptc_W = TearOff.EmpresaPixEmissor_ptc
				End If
				Return _EmpresaPixEmissor_ptc_W
			End Get
		End Property


		''' <summary>
		''' These are the per-column caches for aggregate parameters, one per column, 32 in all.
		''' Each stays Nothing until the matching property is first read.
		''' </summary>
		Private _Id_Ptc_W As AggregateParameter = Nothing
		Private _Txid_Ptc_W As AggregateParameter = Nothing
		Private _NumRevisao_Ptc_W As AggregateParameter = Nothing
		Private _EmpresaPixEmissor_ptc_W As AggregateParameter = Nothing
		Private _BancoPixEmissor_ptc_W As AggregateParameter = Nothing
		Private _ContaPixEmissor_ptc_W As AggregateParameter = Nothing
		Private _ChavePixEmissor_ptc_W As AggregateParameter = Nothing
		Private _UsrCad_ptc_W As AggregateParameter = Nothing
		Private _DataCriacao_ptc_W As AggregateParameter = Nothing
		Private _StatusPixCob_Ptc_W As AggregateParameter = Nothing
		Private _UrlPayloadLocation_Ptc_W As AggregateParameter = Nothing
		Private _JsonRegistro_Ptc_W As AggregateParameter = Nothing
		Private _Endtoendid_Ptc_W As AggregateParameter = Nothing
		Private _ValorPago_Ptc_W As AggregateParameter = Nothing
		Private _DataHoraPagamento_Ptc_W As AggregateParameter = Nothing
		Private _InfoPagador_Ptc_W As AggregateParameter = Nothing
		Private _CpfCnpjPagador_Ptc_W As AggregateParameter = Nothing
		Private _NomePagador_Ptc_W As AggregateParameter = Nothing
		Private _DataCancelamento_Ptc_W As AggregateParameter = Nothing
		Private _UsrCancelamento_Ptc_W As AggregateParameter = Nothing
		Private _DataVencimento_Ptc_W As AggregateParameter = Nothing
		Private _ExpiracaoSegundos_Ptc_W As AggregateParameter = Nothing
		Private _ClienteVen_Ptc_W As AggregateParameter = Nothing
		Private _DataCriacaoShort_Ptc_W As AggregateParameter = Nothing
		Private _QRCodeBase64_Ptc_W As AggregateParameter = Nothing
		Private _ValorTotalCob_Ptc_W As AggregateParameter = Nothing
		Private _NumPadraoCob_Ptc_W As AggregateParameter = Nothing
		Private _DescricaoInfoAdicionais_Ptc_W As AggregateParameter = Nothing
		Private _PixCopiaCola_Ptc_W As AggregateParameter = Nothing
		Private _JsonRetornoPagamento_Ptc_W As AggregateParameter = Nothing
		Private _DataCalculo_Ptc_W As AggregateParameter = Nothing
		Private _TipoTransacao_Ptc_W As AggregateParameter = Nothing

		''' <summary>
		''' Set only by the constructor. This is the entity the aggregate parameters work against.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Backs the TearOff property and stays Nothing until that property is first read.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
		
	End Class
	#End Region	

End Class
