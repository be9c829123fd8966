' Builds aggregate query parameters, one per column of the entity, and holds per-column join state
' for the same columns. A caller reads a property on AggregateClause. On the first read since the
' last reset, the clause asks the tear-off, which creates an AggregateParameter from a column name
' string and the matching Parameters member and adds it to the owning entity's query. The clause
' then caches that object in a field whose name ends in _W. AggregateClauseReset clears every
' cache and then flushes the query's aggregates, and it has to run before a fresh set of
' aggregates is built on the same entity. JoinClause keeps one JoinCondition field per column,
' along with a join parameter and a join tear-off.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ExtratoAuditoria
	Inherits SqlClientEntity

#Region "ExtratoAuditoria Aggregate Parameters Container"

	Partial Public class AggregateClause

		''' <summary>
		''' Each property in this clause caches the parameter that the tear-off returns on first
		''' read. The tear-off getter builds a new AggregateParameter and adds it to the entity's
		''' query every time it runs. Without this cache, every read would register the same column
		''' once more. Repeated reads of one property return the same object until
		''' AggregateClauseReset sets its field back to Nothing.
		''' </summary>
		Public ReadOnly Property StatusConciliacao_exa() as AggregateParameter 
			Get
				' The getter never looks at the query itself. The field and the query stay in step
				' only because AggregateClauseReset clears both together.
				If _StatusConciliacao_exa_W Is Nothing Then
					' Example: reading StatusConciliacao_exa three times in a row calls the
					' tear-off once. AddAggregateParameter therefore runs once, and all three
					' reads return the same object.
					_StatusConciliacao_exa_W = TearOff.StatusConciliacao_exa
				End If
				Return _StatusConciliacao_exa_W
			End Get
		End Property

		''' <summary>
		''' Every property in this clause pairs with a field named after it plus _W. A new column
		''' needs its property, its field and an assignment in AggregateClauseReset. Without that
		''' assignment the field would survive a reset, and the getter would keep handing out a
		''' parameter that the flushed query no longer holds.
		''' </summary>
		Public ReadOnly Property ValSaldoIniUau_exa() as AggregateParameter 
			Get
				If _ValSaldoIniUau_exa_W Is Nothing Then
					' The tear-off getter on the right creates and registers a parameter each time
					' it is evaluated. This assignment is what holds ValSaldoIniUau_exa to a
					' single entry in the query per reset cycle.
					_ValSaldoIniUau_exa_W = TearOff.ValSaldoIniUau_exa
				End If
				Return _ValSaldoIniUau_exa_W
			End Get
		End Property

		Public ReadOnly Property ValCredEletUAU_exa() as AggregateParameter 
			Get
				' Even a read made only to inspect ValCredEletUAU_exa registers the column the
				' first time, because the cache is filled by calling the tear-off. This clause
				' offers no way to ask whether a column was already read without adding it.
				If _ValCredEletUAU_exa_W Is Nothing Then
					_ValCredEletUAU_exa_W = TearOff.ValCredEletUAU_exa
				End If
				Return _ValCredEletUAU_exa_W
			End Get
		End Property

		''' <summary>
		''' The order in which callers read these properties decides the order of
		''' AddAggregateParameter calls. For example, reading ValDebEletUAU_exa before
		''' ValCredEletUAU_exa registers the debit column first.
		''' </summary>
		Public ReadOnly Property ValDebEletUAU_exa() as AggregateParameter 
			Get
				If _ValDebEletUAU_exa_W Is Nothing Then
					_ValDebEletUAU_exa_W = TearOff.ValDebEletUAU_exa
				End If
				Return _ValDebEletUAU_exa_W
			End Get
		End Property

		''' <summary>
		''' After AggregateClauseReset, the first read of ValSaldoFimUau_exa returns a different
		''' object than before the reset. A caller still holding the earlier object is holding one
		''' that the flush has already cleared from the query.
		''' </summary>
		Public ReadOnly Property ValSaldoFimUau_exa() as AggregateParameter 
			Get
				If _ValSaldoFimUau_exa_W Is Nothing Then
					_ValSaldoFimUau_exa_W = TearOff.ValSaldoFimUau_exa
				End If
				Return _ValSaldoFimUau_exa_W
			End Get
		End Property

		Public ReadOnly Property ValSaldoIniExtrato_exa() as AggregateParameter 
			Get
				If _ValSaldoIniExtrato_exa_W Is Nothing Then
					_ValSaldoIniExtrato_exa_W = TearOff.ValSaldoIniExtrato_exa
				End If
				Return _ValSaldoIniExtrato_exa_W
			End Get
		End Property

		Public ReadOnly Property ValCredEletExtrato_exa() as AggregateParameter 
			Get
				' No property depends on another. Each can be read alone or in any combination,
				' and only the columns actually read reach the query.
				If _ValCredEletExtrato_exa_W Is Nothing Then
					_ValCredEletExtrato_exa_W = TearOff.ValCredEletExtrato_exa
				End If
				Return _ValCredEletExtrato_exa_W
			End Get
		End Property

		Public ReadOnly Property ValDebEletExtrato_exa() as AggregateParameter 
			Get
				If _ValDebEletExtrato_exa_W Is Nothing Then
					_ValDebEletExtrato_exa_W = TearOff.ValDebEletExtrato_exa
				End If
				Return _ValDebEletExtrato_exa_W
			End Get
		End Property

		Public ReadOnly Property ValSaldoFimExtrato_exa() as AggregateParameter 
			Get
				If _ValSaldoFimExtrato_exa_W Is Nothing Then
					_ValSaldoFimExtrato_exa_W = TearOff.ValSaldoFimExtrato_exa
				End If
				Return _ValSaldoFimExtrato_exa_W
			End Get
		End Property

		Public ReadOnly Property ValDifSaldoIni_exa() as AggregateParameter 
			Get
				If _ValDifSaldoIni_exa_W Is Nothing Then
					_ValDifSaldoIni_exa_W = TearOff.ValDifSaldoIni_exa
				End If
				Return _ValDifSaldoIni_exa_W
			End Get
		End Property

		Public ReadOnly Property ValDifCredElet_exa() as AggregateParameter 
			Get
				' A cached object is returned as it is. It is never rebuilt or refreshed, so any
				' change a caller makes to it is seen by every later read of ValDifCredElet_exa
				' until the reset.
				If _ValDifCredElet_exa_W Is Nothing Then
					_ValDifCredElet_exa_W = TearOff.ValDifCredElet_exa
				End If
				Return _ValDifCredElet_exa_W
			End Get
		End Property

		Public ReadOnly Property ValDifDebElet_exa() as AggregateParameter 
			Get
				If _ValDifDebElet_exa_W Is Nothing Then
					_ValDifDebElet_exa_W = TearOff.ValDifDebElet_exa
				End If
				Return _ValDifDebElet_exa_W
			End Get
		End Property

		Public ReadOnly Property ValDifSaldoFim_exa() as AggregateParameter 
			Get
				' Example: reading ValDifSaldoFim_exa and ValDifSaldoIni_exa once each adds two
				' parameters to the query, one per column. Reading either one again adds nothing
				' until the next reset.
				If _ValDifSaldoFim_exa_W Is Nothing Then
					_ValDifSaldoFim_exa_W = TearOff.ValDifSaldoFim_exa
				End If
				Return _ValDifSaldoFim_exa_W
			End Get
		End Property

		Public ReadOnly Property StatusControleFin_exa() as AggregateParameter 
			Get
				' Status columns take the same path as the numeric ones. The clause does no
				' per-type handling, and whatever differs between columns is carried by the
				' Parameters member that the tear-off passes when it constructs the parameter.
				If _StatusControleFin_exa_W Is Nothing Then
					_StatusControleFin_exa_W = TearOff.StatusControleFin_exa
				End If
				Return _StatusControleFin_exa_W
			End Get
		End Property

		Public ReadOnly Property CodigoCmf_exa() as AggregateParameter 
			Get
				If _CodigoCmf_exa_W Is Nothing Then
					_CodigoCmf_exa_W = TearOff.CodigoCmf_exa
				End If
				Return _CodigoCmf_exa_W
			End Get
		End Property

		Public ReadOnly Property ObsValidacao_exa() as AggregateParameter 
			Get
				If _ObsValidacao_exa_W Is Nothing Then
					_ObsValidacao_exa_W = TearOff.ObsValidacao_exa
				End If
				Return _ObsValidacao_exa_W
			End Get
		End Property

		Public ReadOnly Property DataValidacao_exa() as AggregateParameter 
			Get
				If _DataValidacao_exa_W Is Nothing Then
					_DataValidacao_exa_W = TearOff.DataValidacao_exa
				End If
				Return _DataValidacao_exa_W
			End Get
		End Property

		Public ReadOnly Property UsrValidou_exa() as AggregateParameter 
			Get
				If _UsrValidou_exa_W Is Nothing Then
					_UsrValidou_exa_W = TearOff.UsrValidou_exa
				End If
				Return _UsrValidou_exa_W
			End Get
		End Property

		Public ReadOnly Property PossuiRetroativo_exa() as AggregateParameter 
			Get
				If _PossuiRetroativo_exa_W Is Nothing Then
					_PossuiRetroativo_exa_W = TearOff.PossuiRetroativo_exa
				End If
				Return _PossuiRetroativo_exa_W
			End Get
		End Property

		Public ReadOnly Property DataExtrato_exa() as AggregateParameter 
			Get
				If _DataExtrato_exa_W Is Nothing Then
					_DataExtrato_exa_W = TearOff.DataExtrato_exa
				End If
				Return _DataExtrato_exa_W
			End Get
		End Property

		Public ReadOnly Property ArquivoExtrato_exa() as AggregateParameter 
			Get
				If _ArquivoExtrato_exa_W Is Nothing Then
					_ArquivoExtrato_exa_W = TearOff.ArquivoExtrato_exa
				End If
				Return _ArquivoExtrato_exa_W
			End Get
		End Property

		Public ReadOnly Property ValSaldoBloqueado24h_exa() as AggregateParameter 
			Get
				If _ValSaldoBloqueado24h_exa_W Is Nothing Then
					' Each property has its own cache field. ValSaldoBloqueado24h_exa and
					' ValSaldoBloqueadoAcima24h_exa are therefore cached and registered
					' independently, even though one name starts the same way as the other.
					_ValSaldoBloqueado24h_exa_W = TearOff.ValSaldoBloqueado24h_exa
				End If
				Return _ValSaldoBloqueado24h_exa_W
			End Get
		End Property

		Public ReadOnly Property ValSaldoBloqueadoAcima24h_exa() as AggregateParameter 
			Get
				If _ValSaldoBloqueadoAcima24h_exa_W Is Nothing Then
					_ValSaldoBloqueadoAcima24h_exa_W = TearOff.ValSaldoBloqueadoAcima24h_exa
				End If
				Return _ValSaldoBloqueadoAcima24h_exa_W
			End Get
		End Property

		Public ReadOnly Property NomeArquivo_exa() as AggregateParameter 
			Get
				If _NomeArquivo_exa_W Is Nothing Then
					_NomeArquivo_exa_W = TearOff.NomeArquivo_exa
				End If
				Return _NomeArquivo_exa_W
			End Get
		End Property

		Public ReadOnly Property LocalArquivo_exa() as AggregateParameter 
			Get
				If _LocalArquivo_exa_W Is Nothing Then
					' LocalArquivo_exa is the last cached column in this clause, and its field is
					' the last one AggregateClauseReset clears. Keeping the property list and the
					' reset list in the same order makes a forgotten reset assignment easy to
					' spot.
					_LocalArquivo_exa_W = TearOff.LocalArquivo_exa
				End If
				Return _LocalArquivo_exa_W
			End Get
		End Property

		''' <summary>
		''' Clears the cached parameter of every column, then flushes the aggregate parameters held
		''' by the entity's query. After this, the next read of any property goes through the
		''' tear-off again. To start a new set of aggregates on the same entity this has to run
		''' first, or parameters from the earlier set stay cached. Running it when nothing has been
		''' read is harmless, since each step only assigns Nothing.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Example: after one read of ValSaldoFimUau_exa, the query holds one parameter. After this
		' reset and one more read, the query again holds one parameter, but it is a new object,
		' distinct from the one returned before.
		_DataAud_exa_W = Nothing
		_Num_exa_W = Nothing
		_Empresa_exa_W = Nothing
		_NumeroBanco_exa_W = Nothing
		_ContaBanco_exa_W = Nothing
		_UsrCad_exa_W = Nothing
		_DataCad_exa_W = Nothing
		_Status_exa_W = Nothing
		_ValCredUAU_exa_W = Nothing
		_ValCredExtrato_exa_W = Nothing
		_ValDifCred_exa_W = Nothing
		_ValDebUAU_exa_W = Nothing
		_ValDebExtrato_exa_W = Nothing
		_ValDifDeb_exa_W = Nothing
		_NumeroBancoExtrato_exa_W = Nothing
		_ContaBancoExtrato_exa_W = Nothing
		_CNPJCPFExtrato_exa_W = Nothing
		' The assignments among themselves can run in any order, because each only stores Nothing.
		' What matters is that every field is covered and that all of them come before the flush.
		_StatusConciliacao_exa_W = Nothing
		_ValSaldoIniUau_exa_W = Nothing
		_ValCredEletUAU_exa_W = Nothing
		_ValDebEletUAU_exa_W = Nothing
		_ValSaldoFimUau_exa_W = Nothing
		_ValSaldoIniExtrato_exa_W = Nothing
		_ValCredEletExtrato_exa_W = Nothing
		_ValDebEletExtrato_exa_W = Nothing
		_ValSaldoFimExtrato_exa_W = Nothing
		_ValDifSaldoIni_exa_W = Nothing
		_ValDifCredElet_exa_W = Nothing
		_ValDifDebElet_exa_W = Nothing
		_ValDifSaldoFim_exa_W = Nothing
		_StatusControleFin_exa_W = Nothing
		_CodigoCmf_exa_W = Nothing
		_ObsValidacao_exa_W = Nothing
		_DataValidacao_exa_W = Nothing
		_UsrValidou_exa_W = Nothing
		_PossuiRetroativo_exa_W = Nothing
		_DataExtrato_exa_W = Nothing
		_ArquivoExtrato_exa_W = Nothing
		_ValSaldoBloqueado24h_exa_W = Nothing
		_ValSaldoBloqueadoAcima24h_exa_W = Nothing
		_NomeArquivo_exa_W = Nothing
		_LocalArquivo_exa_W = Nothing
			' The flush runs after every cached field has been set to Nothing, and both steps are
			' needed. A getter calls the tear-off, and so adds its parameter to the query again,
			' only when its cached field is Nothing. A field left set after the flush would keep
			' returning its old object without adding it to the query again.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Builds and registers one aggregate parameter per column. The attribute hides this type
		''' from COM interop.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public class TearOffAggregateParameter

			''' <summary>
			''' The clause is kept so each getter can reach the clause's entity and its query.
			''' Parameters built here always go to that one entity's query.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				' A clause of Nothing is not rejected here. The first getter read would then fail
				' when it reaches through _clause to the entity.
				Me._clause = clause
			End Sub
		
			''' <summary>
			''' Unlike the cached properties on AggregateClause, this getter has a side effect on
			''' every read: it creates a fresh parameter and adds it to the query. Reading it twice
			''' registers the column twice. AggregateClause reads it at most once between resets.
			''' Every property below behaves the same way.
			''' </summary>
			Public ReadOnly Property DataAud_exa() as AggregateParameter
				Get
					' The name string and the Parameters member refer to the same column. Each
					' property below keeps that pairing, so adding or renaming a column means
					' changing both together.
					Dim where As AggregateParameter = New AggregateParameter("DataAud_exa", Parameters.DataAud_exa)
					' Registration happens inside the getter, before the caller receives the
					' parameter. Merely evaluating the property changes the query, even if the
					' returned object is discarded.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_exa() as AggregateParameter
				Get
					' The first argument is a string literal, so the compiler does not check it
					' against the column. Only the Parameters member in the second argument is
					' checked at build time, which means a rename has to update the string by
					' hand.
					Dim where As AggregateParameter = New AggregateParameter("Num_exa", Parameters.Num_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Empresa_exa", Parameters.Empresa_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumeroBanco_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumeroBanco_exa", Parameters.NumeroBanco_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaBanco_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ContaBanco_exa", Parameters.ContaBanco_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrCad_exa", Parameters.UsrCad_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCad_exa", Parameters.DataCad_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Status_exa", Parameters.Status_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCredUAU_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValCredUAU_exa", Parameters.ValCredUAU_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCredExtrato_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValCredExtrato_exa", Parameters.ValCredExtrato_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDifCred_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValDifCred_exa", Parameters.ValDifCred_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDebUAU_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValDebUAU_exa", Parameters.ValDebUAU_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDebExtrato_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValDebExtrato_exa", Parameters.ValDebExtrato_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDifDeb_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValDifDeb_exa", Parameters.ValDifDeb_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumeroBancoExtrato_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumeroBancoExtrato_exa", Parameters.NumeroBancoExtrato_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaBancoExtrato_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ContaBancoExtrato_exa", Parameters.ContaBancoExtrato_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CNPJCPFExtrato_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CNPJCPFExtrato_exa", Parameters.CNPJCPFExtrato_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusConciliacao_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("StatusConciliacao_exa", Parameters.StatusConciliacao_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValSaldoIniUau_exa() as AggregateParameter
				Get
					' The cached property on AggregateClause calls this getter only while its
					' field is Nothing. Any other caller bypasses that guard and adds another
					' parameter for this column to the query.
					Dim where As AggregateParameter = New AggregateParameter("ValSaldoIniUau_exa", Parameters.ValSaldoIniUau_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCredEletUAU_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValCredEletUAU_exa", Parameters.ValCredEletUAU_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDebEletUAU_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValDebEletUAU_exa", Parameters.ValDebEletUAU_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValSaldoFimUau_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValSaldoFimUau_exa", Parameters.ValSaldoFimUau_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValSaldoIniExtrato_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValSaldoIniExtrato_exa", Parameters.ValSaldoIniExtrato_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCredEletExtrato_exa() as AggregateParameter
				Get
					' Example: reading AggregateClause.ValCredEletExtrato_exa twice calls this
					' getter once. Reading this getter directly twice calls AddAggregateParameter
					' twice, with two separate objects.
					Dim where As AggregateParameter = New AggregateParameter("ValCredEletExtrato_exa", Parameters.ValCredEletExtrato_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDebEletExtrato_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValDebEletExtrato_exa", Parameters.ValDebEletExtrato_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValSaldoFimExtrato_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValSaldoFimExtrato_exa", Parameters.ValSaldoFimExtrato_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDifSaldoIni_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValDifSaldoIni_exa", Parameters.ValDifSaldoIni_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDifCredElet_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValDifCredElet_exa", Parameters.ValDifCredElet_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDifDebElet_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValDifDebElet_exa", Parameters.ValDifDebElet_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDifSaldoFim_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValDifSaldoFim_exa", Parameters.ValDifSaldoFim_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusControleFin_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("StatusControleFin_exa", Parameters.StatusControleFin_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoCmf_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodigoCmf_exa", Parameters.CodigoCmf_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObsValidacao_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ObsValidacao_exa", Parameters.ObsValidacao_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataValidacao_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataValidacao_exa", Parameters.DataValidacao_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrValidou_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrValidou_exa", Parameters.UsrValidou_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PossuiRetroativo_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PossuiRetroativo_exa", Parameters.PossuiRetroativo_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataExtrato_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataExtrato_exa", Parameters.DataExtrato_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ArquivoExtrato_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ArquivoExtrato_exa", Parameters.ArquivoExtrato_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValSaldoBloqueado24h_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValSaldoBloqueado24h_exa", Parameters.ValSaldoBloqueado24h_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValSaldoBloqueadoAcima24h_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValSaldoBloqueadoAcima24h_exa", Parameters.ValSaldoBloqueadoAcima24h_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NomeArquivo_exa() as AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NomeArquivo_exa", Parameters.NomeArquivo_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property LocalArquivo_exa() as AggregateParameter
				Get
					' The tear-off keeps no cache of its own, so AggregateClauseReset does not
					' need to touch it. Clearing the clause's fields and flushing the query is
					' enough for the next read to register LocalArquivo_exa again.
					Dim where As AggregateParameter = New AggregateParameter("LocalArquivo_exa", Parameters.LocalArquivo_exa)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Assigned only in the constructor, so a tear-off stays bound to one clause for its
			''' whole lifetime.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	
	
	End Class

#End Region	

#Region "ExtratoAuditoria Join Parameters Class"

	''' <summary>
	''' To be used exclusively as a container for ExtratoAuditoria Join Parameters
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Partial Public class JoinClause

		''' <summary>
		''' One cached join condition per column. The list covers the same columns that
		''' AggregateClauseReset clears for aggregates.
		''' </summary>
		Private _DataAud_exa_J as JoinCondition
		''' <summary>
		''' Join fields end in _J, while the aggregate cache fields end in _W. A column added to the
		''' entity needs a field here as well as its aggregate property and reset assignment, so
		''' that the two lists keep covering the same columns.
		''' </summary>
		Private _Num_exa_J as JoinCondition
		Private _Empresa_exa_J as JoinCondition
		Private _NumeroBanco_exa_J as JoinCondition
		Private _ContaBanco_exa_J as JoinCondition
		Private _UsrCad_exa_J as JoinCondition
		Private _DataCad_exa_J as JoinCondition
		Private _Status_exa_J as JoinCondition
		Private _ValCredUAU_exa_J as JoinCondition
		Private _ValCredExtrato_exa_J as JoinCondition
		Private _ValDifCred_exa_J as JoinCondition
		Private _ValDebUAU_exa_J as JoinCondition
		Private _ValDebExtrato_exa_J as JoinCondition
		Private _ValDifDeb_exa_J as JoinCondition
		Private _NumeroBancoExtrato_exa_J as JoinCondition
		Private _ContaBancoExtrato_exa_J as JoinCondition
		Private _CNPJCPFExtrato_exa_J as JoinCondition
		Private _StatusConciliacao_exa_J as JoinCondition
		Private _ValSaldoIniUau_exa_J as JoinCondition
		Private _ValCredEletUAU_exa_J as JoinCondition
		Private _ValDebEletUAU_exa_J as JoinCondition
		Private _ValSaldoFimUau_exa_J as JoinCondition
		Private _ValSaldoIniExtrato_exa_J as JoinCondition
		Private _ValCredEletExtrato_exa_J as JoinCondition
		Private _ValDebEletExtrato_exa_J as JoinCondition
		Private _ValSaldoFimExtrato_exa_J as JoinCondition
		Private _ValDifSaldoIni_exa_J as JoinCondition
		Private _ValDifCredElet_exa_J as JoinCondition
		Private _ValDifDebElet_exa_J as JoinCondition
		Private _ValDifSaldoFim_exa_J as JoinCondition
		Private _StatusControleFin_exa_J as JoinCondition
		Private _CodigoCmf_exa_J as JoinCondition
		Private _ObsValidacao_exa_J as JoinCondition
		Private _DataValidacao_exa_J as JoinCondition
		Private _UsrValidou_exa_J as JoinCondition
		Private _PossuiRetroativo_exa_J as JoinCondition
		Private _DataExtrato_exa_J as JoinCondition
		Private _ArquivoExtrato_exa_J as JoinCondition
		Private _ValSaldoBloqueado24h_exa_J as JoinCondition
		Private _ValSaldoBloqueadoAcima24h_exa_J as JoinCondition
		Private _NomeArquivo_exa_J as JoinCondition
		''' <summary>
		''' LocalArquivo_exa closes this list in the same position it holds in the aggregate reset.
		''' Comparing the two lists in order shows quickly whether they still cover the same
		''' columns.
		''' </summary>
		Private _LocalArquivo_exa_J as JoinCondition

		''' <summary>
		''' Both fields start as Nothing until assigned. The tear-off here plays the same role for
		''' joins that TearOff plays for AggregateClause.
		''' </summary>
		Private _joinparameter As JoinParameter
		''' <summary>
		''' Join conditions are built by their own tear-off type, TearOffJoinParameter, separate
		''' from TearOffAggregateParameter. Changes to how aggregates are registered therefore do
		''' not touch the join path.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

	End Class

#End Region	

End Class
