' Builds aggregate and join query parameters over the ProcPar columns of the _DadosProcParam
' entity. For aggregates, TearOffAggregateParameter makes a new AggregateParameter named after a
' column and registers it with the owning entity's Query on every read. The AggregateClause
' properties store that first result in a _W field, so a column is registered once until
' AggregateClauseReset clears those fields and flushes the query's aggregate parameters. For
' joins, JoinClause wraps one JoinParameter and passes result-column calls through to it. It finds
' or creates JoinCondition objects keyed by column text and caches per-column conditions in _J
' fields, which ClearJoinConditions resets together with the JoinParameter's condition dictionary.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Imports UAUADODB

Partial Public MustInherit Class _DadosProcParam
	Inherits SqlClientEntity

#Region "Query Logic"
	Partial Public Class AggregateClause

		''' <summary>
		''' Returns the aggregate clause to its empty state. Every cached _W field is set back to
		''' Nothing, and then the entity's query flushes the aggregate parameters it collected. The
		''' next read of any column property then builds and registers a fresh parameter instead of
		''' handing back an old one.
		''' </summary>
		Public Sub AggregateClauseReset()

			' Clearing is by assignment only. The objects these fields held are not modified here;
			' only the references kept by this clause are dropped.
			_Empresa_ProcPar_W = Nothing
			_Obra_ProcPar_W = Nothing
			_NumProc_ProcPar_W = Nothing
			_CasaDecQtde_ProcPar_W = Nothing
			_CasaDecPreco_ProcPar_W = Nothing
			_CodDepartamento_ProcPar_W = Nothing
			_ReterImposto_ProcPar_W = Nothing
			_TipoImposto_ProcPar_W = Nothing
			_Aliquota_ProcPar_W = Nothing
			_DataBaseImposto_ProcPar_W = Nothing
			_Protocolo_ProcPar_W = Nothing
			_Adiantamento_ProcPar_W = Nothing
			_TipoFolha_ProcPar_W = Nothing
			_PorcJuro_ProcPar_W = Nothing
			_PorcMulta_ProcPar_W = Nothing
			_TipoJuro_ProcPar_W = Nothing
			_QtdeParcelas_ProcPar_W = Nothing
			_Retroagir_ProcPar_W = Nothing
			_NumCsf_ProcPar_W = Nothing
			_NumCidPracaPgto_ProcPar_W = Nothing
			_ChaveNFe_ProcPar_W = Nothing
			_StatusNFe_ProcPar_W = Nothing
			_EmpresaProcPaiReemb_ProcPar_W = Nothing
			_ObraProcPaiReemb_ProcPar_W = Nothing
			_NumProcPaiReemb_ProcPar_W = Nothing
			_ApropDataPgto_procpar_W = Nothing
			_ObservacaoErro_ProcPar_W = Nothing
			_NumCimp_procpar_W = Nothing
			_MedicaoZero_ProcPar_W = Nothing
			_StatusReemb_ProcPar_W = Nothing
			' The list of fields has to match the set of cached column properties. A column whose
			' _W field is left out here would keep returning its old parameter after a reset.
			_Frete_ProcPar_W = Nothing

			' Both halves of the reset are needed. If the query were flushed but the caches kept,
			' the properties would return parameters the query no longer holds, because their Is
			' Nothing check would skip registration. If the caches were cleared without a flush,
			' the old parameters would stay in the query next to the new ones.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' The attribute hides this class from COM callers. Each property here makes a new
		''' AggregateParameter and registers it on every read, with no caching, so reading the same
		''' property twice adds two parameters to the query. The AggregateClause properties further
		''' down store the first result so that a column is added only once per reset.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public class TearOffAggregateParameter

			''' <summary>
			''' Keeps the owning clause so each property can reach the clause's entity and its
			''' Query. If Nothing is passed, every later property read fails with a
			''' NullReferenceException when it reaches _clause._entity.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

		''' <summary>
		''' Pairs the column name written as text with the Parameters member of the same name. The
		''' two are separate literals, so renaming a column means changing both.
		''' </summary>
		Public ReadOnly Property Empresa_ProcPar() As AggregateParameter
			Get
				' A new object is created on each read. Nothing here checks whether the query
				' already holds a parameter for this column.
				Dim where As AggregateParameter = New AggregateParameter("Empresa_ProcPar", Parameters.Empresa_ProcPar)
				' Registration happens inside the getter, so merely reading this property changes
				' the query's state.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Obra_ProcPar", Parameters.Obra_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumProc_ProcPar", Parameters.NumProc_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CasaDecQtde_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CasaDecQtde_ProcPar", Parameters.CasaDecQtde_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CasaDecPreco_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("CasaDecPreco_ProcPar", Parameters.CasaDecPreco_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodDepartamento_ProcPar() As AggregateParameter
			Get
				' Same build, register and return sequence as the properties above. Only the
				' column name and the Parameters member change.
				Dim where As AggregateParameter = New AggregateParameter("CodDepartamento_ProcPar", Parameters.CodDepartamento_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ReterImposto_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ReterImposto_ProcPar", Parameters.ReterImposto_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoImposto_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TipoImposto_ProcPar", Parameters.TipoImposto_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Aliquota_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Aliquota_ProcPar", Parameters.Aliquota_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataBaseImposto_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataBaseImposto_ProcPar", Parameters.DataBaseImposto_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Protocolo_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Protocolo_ProcPar", Parameters.Protocolo_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Adiantamento_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Adiantamento_ProcPar", Parameters.Adiantamento_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoFolha_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TipoFolha_ProcPar", Parameters.TipoFolha_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcJuro_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcJuro_ProcPar", Parameters.PorcJuro_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PorcMulta_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PorcMulta_ProcPar", Parameters.PorcMulta_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoJuro_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("TipoJuro_ProcPar", Parameters.TipoJuro_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeParcelas_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("QtdeParcelas_ProcPar", Parameters.QtdeParcelas_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Retroagir_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Retroagir_ProcPar", Parameters.Retroagir_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCsf_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumCsf_ProcPar", Parameters.NumCsf_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCidPracaPgto_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumCidPracaPgto_ProcPar", Parameters.NumCidPracaPgto_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ChaveNFe_ProcPar() As AggregateParameter
			Get
				' Reading this twice directly, for example TearOff.ChaveNFe_ProcPar and then
				' TearOff.ChaveNFe_ProcPar again, leaves two aggregate parameters for the column
				' in the query.
				Dim where As AggregateParameter = New AggregateParameter("ChaveNFe_ProcPar", Parameters.ChaveNFe_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property StatusNFe_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("StatusNFe_ProcPar", Parameters.StatusNFe_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpresaProcPaiReemb_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("EmpresaProcPaiReemb_ProcPar", Parameters.EmpresaProcPaiReemb_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraProcPaiReemb_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ObraProcPaiReemb_ProcPar", Parameters.ObraProcPaiReemb_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProcPaiReemb_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumProcPaiReemb_ProcPar", Parameters.NumProcPaiReemb_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ApropDataPgto_procpar() As AggregateParameter
			Get
				' The name keeps the lowercase "procpar" ending exactly as the Parameters member
				' and the matching _W field use it. A change to one of them must be made to all of
				' them.
				Dim where As AggregateParameter = New AggregateParameter("ApropDataPgto_procpar", Parameters.ApropDataPgto_procpar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObservacaoErro_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ObservacaoErro_ProcPar", Parameters.ObservacaoErro_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCimp_procpar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("NumCimp_procpar", Parameters.NumCimp_procpar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property MedicaoZero_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("MedicaoZero_ProcPar", Parameters.MedicaoZero_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property StatusReemb_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("StatusReemb_ProcPar", Parameters.StatusReemb_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Frete_ProcPar() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Frete_ProcPar", Parameters.Frete_ProcPar)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			''' <summary>
			''' Set once by the constructor and read by every property. It is the only link from a
			''' tear-off back to the entity whose query collects the parameters.
			''' </summary>
			Private _clause as AggregateClause
		End Class

		''' <summary>
		''' Caches the tear-off result. The first read after construction or AggregateClauseReset
		''' creates and registers the parameter, and later reads return the stored one. For example,
		''' reading this property three times registers one parameter, while reading
		''' TearOff.Protocolo_ProcPar three times would register three.
		''' </summary>
		Public ReadOnly Property Protocolo_ProcPar() As AggregateParameter 
			Get
				' Nothing marks "not yet registered". This is why AggregateClauseReset sets these
				' fields to Nothing rather than removing anything from the objects they hold.
				If _Protocolo_ProcPar_W Is Nothing Then
					_Protocolo_ProcPar_W = TearOff.Protocolo_ProcPar
				End If
				Return _Protocolo_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property Adiantamento_ProcPar() As AggregateParameter 
			Get
				If _Adiantamento_ProcPar_W Is Nothing Then
					_Adiantamento_ProcPar_W = TearOff.Adiantamento_ProcPar
				End If
				Return _Adiantamento_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property TipoFolha_ProcPar() As AggregateParameter 
			Get
				If _TipoFolha_ProcPar_W Is Nothing Then
					_TipoFolha_ProcPar_W = TearOff.TipoFolha_ProcPar
				End If
				Return _TipoFolha_ProcPar_W
			End Get
		End Property

		''' <summary>
		''' The stored object lives until AggregateClauseReset, so any settings a caller makes on it
		''' are still there on the next read.
		''' </summary>
		Public ReadOnly Property PorcJuro_ProcPar() As AggregateParameter 
			Get
				If _PorcJuro_ProcPar_W Is Nothing Then
					_PorcJuro_ProcPar_W = TearOff.PorcJuro_ProcPar
				End If
				Return _PorcJuro_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property PorcMulta_ProcPar() As AggregateParameter 
			Get
				If _PorcMulta_ProcPar_W Is Nothing Then
					_PorcMulta_ProcPar_W = TearOff.PorcMulta_ProcPar
				End If
				Return _PorcMulta_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property TipoJuro_ProcPar() As AggregateParameter 
			Get
				If _TipoJuro_ProcPar_W Is Nothing Then
					_TipoJuro_ProcPar_W = TearOff.TipoJuro_ProcPar
				End If
				Return _TipoJuro_ProcPar_W
			End Get
		End Property

		''' <summary>
		''' The same first-read rule holds: the query gains at most one QtdeParcelas_ProcPar
		''' parameter between resets when it is reached through this property.
		''' </summary>
		Public ReadOnly Property QtdeParcelas_ProcPar() As AggregateParameter 
			Get
				If _QtdeParcelas_ProcPar_W Is Nothing Then
					_QtdeParcelas_ProcPar_W = TearOff.QtdeParcelas_ProcPar
				End If
				Return _QtdeParcelas_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property Retroagir_ProcPar() As AggregateParameter 
			Get
				If _Retroagir_ProcPar_W Is Nothing Then
					_Retroagir_ProcPar_W = TearOff.Retroagir_ProcPar
				End If
				Return _Retroagir_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property NumCsf_ProcPar() As AggregateParameter 
			Get
				If _NumCsf_ProcPar_W Is Nothing Then
					_NumCsf_ProcPar_W = TearOff.NumCsf_ProcPar
				End If
				Return _NumCsf_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property NumCidPracaPgto_ProcPar() As AggregateParameter 
			Get
				If _NumCidPracaPgto_ProcPar_W Is Nothing Then
					_NumCidPracaPgto_ProcPar_W = TearOff.NumCidPracaPgto_ProcPar
				End If
				Return _NumCidPracaPgto_ProcPar_W
			End Get
		End Property

		''' <summary>
		''' A caller that wants a second aggregate on this column cannot get one through this
		''' property without a reset, because the cached parameter is returned instead.
		''' </summary>
		Public ReadOnly Property ChaveNFe_ProcPar() As AggregateParameter 
			Get
				If _ChaveNFe_ProcPar_W Is Nothing Then
					_ChaveNFe_ProcPar_W = TearOff.ChaveNFe_ProcPar
				End If
				Return _ChaveNFe_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property StatusNFe_ProcPar() As AggregateParameter 
			Get
				If _StatusNFe_ProcPar_W Is Nothing Then
					_StatusNFe_ProcPar_W = TearOff.StatusNFe_ProcPar
				End If
				Return _StatusNFe_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProcPaiReemb_ProcPar() As AggregateParameter 
			Get
				If _EmpresaProcPaiReemb_ProcPar_W Is Nothing Then
					_EmpresaProcPaiReemb_ProcPar_W = TearOff.EmpresaProcPaiReemb_ProcPar
				End If
				Return _EmpresaProcPaiReemb_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property ObraProcPaiReemb_ProcPar() As AggregateParameter 
			Get
				If _ObraProcPaiReemb_ProcPar_W Is Nothing Then
					_ObraProcPaiReemb_ProcPar_W = TearOff.ObraProcPaiReemb_ProcPar
				End If
				Return _ObraProcPaiReemb_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property NumProcPaiReemb_ProcPar() As AggregateParameter 
			Get
				If _NumProcPaiReemb_ProcPar_W Is Nothing Then
					_NumProcPaiReemb_ProcPar_W = TearOff.NumProcPaiReemb_ProcPar
				End If
				Return _NumProcPaiReemb_ProcPar_W
			End Get
		End Property

		''' <summary>
		''' The member name ends in lowercase "procpar", unlike most others here. The cached field
		''' and the tear-off member use the same casing.
		''' </summary>
		Public ReadOnly Property ApropDataPgto_procpar() As AggregateParameter 
			Get
				If _ApropDataPgto_procpar_W Is Nothing Then
					_ApropDataPgto_procpar_W = TearOff.ApropDataPgto_procpar
				End If
				Return _ApropDataPgto_procpar_W
			End Get
		End Property

		Public ReadOnly Property ObservacaoErro_ProcPar() As AggregateParameter 
			Get
				If _ObservacaoErro_ProcPar_W Is Nothing Then
					_ObservacaoErro_ProcPar_W = TearOff.ObservacaoErro_ProcPar
				End If
				Return _ObservacaoErro_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property NumCimp_procpar() As AggregateParameter 
			Get
				If _NumCimp_procpar_W Is Nothing Then
					_NumCimp_procpar_W = TearOff.NumCimp_procpar
				End If
				Return _NumCimp_procpar_W
			End Get
		End Property

		Public ReadOnly Property MedicaoZero_ProcPar() As AggregateParameter 
			Get
				If _MedicaoZero_ProcPar_W Is Nothing Then
					_MedicaoZero_ProcPar_W = TearOff.MedicaoZero_ProcPar
				End If
				Return _MedicaoZero_ProcPar_W
			End Get
		End Property

		Public ReadOnly Property StatusReemb_ProcPar() As AggregateParameter 
			Get
				If _StatusReemb_ProcPar_W Is Nothing Then
					_StatusReemb_ProcPar_W = TearOff.StatusReemb_ProcPar
				End If
				Return _StatusReemb_ProcPar_W
			End Get
		End Property

		''' <summary>
		''' Like every wrapper in this clause, this one depends on a matching _W field that
		''' AggregateClauseReset clears. A wrapper added without that reset line would never
		''' re-register.
		''' </summary>
		Public ReadOnly Property Frete_ProcPar() As AggregateParameter 
			Get
				If _Frete_ProcPar_W Is Nothing Then
					_Frete_ProcPar_W = TearOff.Frete_ProcPar
				End If
				Return _Frete_ProcPar_W
			End Get
		End Property

	End Class


#End Region	

#Region "Quick Join"
	<System.Runtime.InteropServices.ComVisible(false)>
	Partial Public Class JoinClause


		''' <summary>
		''' Stores the join parameter that every member below reads from or writes to. Apart from
		''' the per-column caches and the tear-off, the clause keeps no state of its own.
		''' </summary>
		Public Sub New(ByVal JParameter as JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off is made on first use from the same JoinParameter and then reused, so all
		''' per-column properties draw their conditions through one object for the life of this
		''' clause. ClearJoinConditions does not replace it.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds the specified result column to the select clause assicieted to this join.
		''' </summary>
		''' <param name="ColumnName">The column name that will be added.</param>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Passes the name straight to the join parameter. No check is made here on the column
			' name.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Clear the result table.
		''' </summary>
		Public Sub ClearResultColumn()
			' Only result columns are cleared. Join conditions and the cached _J fields are left
			' as they are; ClearJoinConditions resets those.
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The conditions held by the join parameter are cleared and the cached _J fields are
		''' set back to Nothing, so a property read after this call registers a new condition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' Both steps are needed. Clearing only the dictionary would leave the properties
			' returning conditions the join parameter no longer holds, because their Is Nothing
			' check would skip the tear-off.
			_joinparameter.JoinConditions.Clear()
			_Empresa_ProcPar_J = Nothing
			_Obra_ProcPar_J = Nothing
			_NumProc_ProcPar_J = Nothing
			_CasaDecQtde_ProcPar_J = Nothing
			_CasaDecPreco_ProcPar_J = Nothing
			_CodDepartamento_ProcPar_J = Nothing
			_ReterImposto_ProcPar_J = Nothing
			_TipoImposto_ProcPar_J = Nothing
			_Aliquota_ProcPar_J = Nothing
			_DataBaseImposto_ProcPar_J = Nothing
			_Protocolo_ProcPar_J = Nothing
			_Adiantamento_ProcPar_J = Nothing
			_TipoFolha_ProcPar_J = Nothing
			_PorcJuro_ProcPar_J = Nothing
			_PorcMulta_ProcPar_J = Nothing
			_TipoJuro_ProcPar_J = Nothing
			_QtdeParcelas_ProcPar_J = Nothing
			_Retroagir_ProcPar_J = Nothing
			_NumCsf_ProcPar_J = Nothing
			_NumCidPracaPgto_ProcPar_J = Nothing
			_ChaveNFe_ProcPar_J = Nothing
			_StatusNFe_ProcPar_J = Nothing
			_EmpresaProcPaiReemb_ProcPar_J = Nothing
			_ObraProcPaiReemb_ProcPar_J = Nothing
			_NumProcPaiReemb_ProcPar_J = Nothing
			_ApropDataPgto_procpar_J = Nothing
			_ObservacaoErro_ProcPar_J = Nothing
			_NumCimp_procpar_J = Nothing
			_MedicaoZero_ProcPar_J = Nothing
			_StatusReemb_ProcPar_J = Nothing
			' All 31 _J fields declared at the bottom of the class are reset here. A new cache
			' field that is left out of this list would keep its condition across a clear.
			_Frete_ProcPar_J = Nothing
		End Sub

		''' <summary>
		''' Adds a join condition to the select clause asscociated to this Join.
		''' </summary>
		''' <param name="FromJoinClause">The source join clause for the join.</param>
		''' <param name="ColumnParameter">The dataColumn name and parameter associated to this join.</param>
		''' <param name="Operand">The operator between the join fields.</param>
		''' <returns>The Join condition object.</returns>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
		  ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.equal) As JoinCondition

			' Finds or creates a condition keyed by its column text. The Operand is applied only
			' when the condition is new. When the key already exists, the stored condition is
			' returned unchanged, so a second call with a different operator keeps the first
			' operator.
			Dim condition As JoinCondition
			Dim columnName As String

			' Without a source clause, the key is the bare column name. The same column reached
			' once bare and once qualified gives two different keys and so two separate
			' conditions.
			If FromJoinClause Is Nothing Then
				' DirectCast throws InvalidCastException when ColumnParameter is not a _Parameter.
				' Replace removes every "@", not only a leading one. For example, a parameter
				' named "@Obra_ProcPar" gives the key "Obra_ProcPar".
				columnName = DirectCast(ColumnParameter, _Parameter).Name.Replace("@", "")
			Else
				' The alias of the source clause's join parameter qualifies the column. For
				' example, alias "P1" with parameter "@Obra_ProcPar" gives the key
				' "[P1].[Obra_ProcPar]".
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + DirectCast(ColumnParameter, _Parameter).Name.Replace("@", "") + "]"
			End If

			' A key already present means this column was joined before, through this method or
			' another path that filled JoinConditions. In that case, no second condition is
			' created.
			If _joinparameter.JoinConditions.ContainsKey(columnName) then
				condition = _joinparameter.JoinConditions.Item(columnName)
			Else
				' Only the key, the parameter and the operator come from the caller. The other
				' constructor arguments are fixed as an empty string, False and two Nothing
				' values.
				condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condition)
			End If

			' On the lookup branch, the returned object is the one held in JoinConditions, so
			' changes made to it act on the join itself.
			Return condition
		End Function

		''' <summary>
		''' Gets the join condition associated to the Empresa_ProcPar column.
		''' </summary>
		''' <value>The Join condition object.</value>
		Public ReadOnly Property Empresa_ProcPar() As JoinCondition 
			Get
				' The condition is taken from TearOff on the first read and kept. Later reads
				' return the same object until ClearJoinConditions resets this field.
				If _Empresa_ProcPar_J Is Nothing Then
					' Goes through the shared TearOff rather than calling AddJoinCondition
					' directly, so every column property gets its condition the same way.
					_Empresa_ProcPar_J = TearOff.Empresa_ProcPar
				End If
				Return _Empresa_ProcPar_J
			End Get
		End Property

		''' <summary>
		''' Gets the join condition associated to the Obra_ProcPar column.
		''' </summary>
		''' <value>The Join condition object.</value>
		Public ReadOnly Property Obra_ProcPar() As JoinCondition 
			Get
				' Stays Nothing until the first read. Code that tests the field directly, rather
				' than the property, sees no condition until the property has been read once.
				If _Obra_ProcPar_J Is Nothing Then
					_Obra_ProcPar_J = TearOff.Obra_ProcPar
				End If
				Return _Obra_ProcPar_J
			End Get
		End Property

		''' <summary>
		''' Gets the join condition associated to the NumProc_ProcPar column.
		''' </summary>
		''' <value>The Join condition object.</value>
		Public ReadOnly Property NumProc_ProcPar() As JoinCondition 
			Get
				' After ClearJoinConditions this field is Nothing again. The next read then asks
				' TearOff for a condition on a join parameter whose conditions have just been
				' cleared.
				If _NumProc_ProcPar_J Is Nothing Then
					_NumProc_ProcPar_J = TearOff.NumProc_ProcPar
				End If
				Return _NumProc_ProcPar_J
			End Get
		End Property

		''' <summary>
		''' Gets the join condition associated to the CasaDecQtde_ProcPar column.
		''' </summary>
		''' <value>The Join condition object.</value>
		Public ReadOnly Property CasaDecQtde_ProcPar() As JoinCondition 
			Get
				If _CasaDecQtde_ProcPar_J Is Nothing Then
					_CasaDecQtde_ProcPar_J = TearOff.CasaDecQtde_ProcPar
				End If
				Return _CasaDecQtde_ProcPar_J
			End Get
		End Property

		''' <summary>
		''' Gets the join condition associated to the CasaDecPreco_ProcPar column.
		''' </summary>
		''' <value>The Join condition object.</value>
		Public ReadOnly Property CasaDecPreco_ProcPar() As JoinCondition 
			Get
				If _CasaDecPreco_ProcPar_J Is Nothing Then
					_CasaDecPreco_ProcPar_J = TearOff.CasaDecPreco_ProcPar
				End If
				Return _CasaDecPreco_ProcPar_J
			End Get
		End Property

		''' <summary>
		''' Gets the join condition associated to the CodDepartamento_ProcPar column.
		''' </summary>
		''' <value>The Join condition object.</value>
		Public ReadOnly Property CodDepartamento_ProcPar() As JoinCondition 
			Get
				If _CodDepartamento_ProcPar_J Is Nothing Then
					_CodDepartamento_ProcPar_J = TearOff.CodDepartamento_ProcPar
				End If
				' Returns the stored condition, so two callers reading this property between
				' clears share one object.
				Return _CodDepartamento_ProcPar_J
			End Get
		End Property

		''' <summary>
		''' Gets the join condition associated to the ReterImposto_ProcPar column.
		''' </summary>
		''' <value>The Join condition object.</value>
		Public ReadOnly Property ReterImposto_ProcPar() As JoinCondition 
			Get
				If _ReterImposto_ProcPar_J Is Nothing Then
					_ReterImposto_ProcPar_J = TearOff.ReterImposto_ProcPar
				End If
				Return _ReterImposto_ProcPar_J
			End Get
		End Property

		''' <summary>
		''' Gets the join condition associated to the TipoImposto_ProcPar column.
		''' </summary>
		''' <value>The Join condition object.</value>
		Public ReadOnly Property TipoImposto_ProcPar() As JoinCondition 
			Get
				If _TipoImposto_ProcPar_J Is Nothing Then
					_TipoImposto_ProcPar_J = TearOff.TipoImposto_ProcPar
				End If
				Return _TipoImposto_ProcPar_J
			End Get
		End Property

		''' <summary>
		''' Gets the join condition associated to the Aliquota_ProcPar column.
		''' </summary>
		''' <value>The Join condition object.</value>
		Public ReadOnly Property Aliquota_ProcPar() As JoinCondition 
			Get
				If _Aliquota_ProcPar_J Is Nothing Then
					_Aliquota_ProcPar_J = TearOff.Aliquota_ProcPar
				End If
				' The value is the object held in the field, not a copy, so changes to its
				' operator or values are seen by every later read.
				Return _Aliquota_ProcPar_J
			End Get
		End Property

		''' <summary>
		''' Gets the join condition associated to the DataBaseImposto_ProcPar column.
		''' </summary>
		''' <value>The Join condition object.</value>
		Public ReadOnly Property DataBaseImposto_ProcPar() As JoinCondition 
			Get
				If _DataBaseImposto_ProcPar_J Is Nothing Then
					_DataBaseImposto_ProcPar_J = TearOff.DataBaseImposto_ProcPar
				End If
				Return _DataBaseImposto_ProcPar_J
			End Get
		End Property

		''' <summary>
		''' Gets the join condition associated to the Protocolo_ProcPar column.
		''' </summary>
		''' <value>The Join condition object.</value>
		Public ReadOnly Property Protocolo_ProcPar() As JoinCondition 
			Get
				' Each property in this class pairs with exactly one _J field below. A new column
				' property needs a field here and a line in ClearJoinConditions.
				If _Protocolo_ProcPar_J Is Nothing Then
					_Protocolo_ProcPar_J = TearOff.Protocolo_ProcPar
				End If
				Return _Protocolo_ProcPar_J
			End Get
		End Property


		''' <summary>
		''' Per-column cache of join conditions. Nothing means the column has not been read since
		''' construction or since the last ClearJoinConditions.
		''' </summary>
		Private _Empresa_ProcPar_J As JoinCondition = Nothing
		Private _Obra_ProcPar_J As JoinCondition = Nothing
		Private _NumProc_ProcPar_J As JoinCondition = Nothing
		Private _CasaDecQtde_ProcPar_J As JoinCondition = Nothing
		Private _CasaDecPreco_ProcPar_J As JoinCondition = Nothing
		Private _CodDepartamento_ProcPar_J As JoinCondition = Nothing
		Private _ReterImposto_ProcPar_J As JoinCondition = Nothing
		Private _TipoImposto_ProcPar_J As JoinCondition = Nothing
		Private _Aliquota_ProcPar_J As JoinCondition = Nothing
		Private _DataBaseImposto_ProcPar_J As JoinCondition = Nothing
		Private _Protocolo_ProcPar_J As JoinCondition = Nothing
		Private _Adiantamento_ProcPar_J As JoinCondition = Nothing
		Private _TipoFolha_ProcPar_J As JoinCondition = Nothing
		Private _PorcJuro_ProcPar_J As JoinCondition = Nothing
		Private _PorcMulta_ProcPar_J As JoinCondition = Nothing
		Private _TipoJuro_ProcPar_J As JoinCondition = Nothing
		Private _QtdeParcelas_ProcPar_J As JoinCondition = Nothing
		''' <summary>
		''' Declared with its cache cleared by ClearJoinConditions like the rest, even though no
		''' property in this class reads it.
		''' </summary>
		Private _Retroagir_ProcPar_J As JoinCondition = Nothing
		Private _NumCsf_ProcPar_J As JoinCondition = Nothing
		Private _NumCidPracaPgto_ProcPar_J As JoinCondition = Nothing
		Private _ChaveNFe_ProcPar_J As JoinCondition = Nothing
		Private _StatusNFe_ProcPar_J As JoinCondition = Nothing
		Private _EmpresaProcPaiReemb_ProcPar_J As JoinCondition = Nothing
		Private _ObraProcPaiReemb_ProcPar_J As JoinCondition = Nothing
		Private _NumProcPaiReemb_ProcPar_J As JoinCondition = Nothing
		Private _ApropDataPgto_procpar_J As JoinCondition = Nothing
		Private _ObservacaoErro_ProcPar_J As JoinCondition = Nothing
		Private _NumCimp_procpar_J As JoinCondition = Nothing
		Private _MedicaoZero_ProcPar_J As JoinCondition = Nothing
		Private _StatusReemb_ProcPar_J As JoinCondition = Nothing
		Private _Frete_ProcPar_J As JoinCondition = Nothing
		''' <summary>
		''' Set by the constructor and never reassigned. Every join call in this class, and the
		''' tear-off made from it, works on this object.
		''' </summary>
		Private _joinparameter as JoinParameter
		''' <summary>
		''' Made lazily by the TearOff property from _joinparameter and kept for the lifetime of the
		''' clause.
		''' </summary>
		Private _tearOff as TearOffJoinParameter


	End Class
#End Region	

End Class
