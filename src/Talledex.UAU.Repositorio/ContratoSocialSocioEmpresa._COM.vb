' Maps the ContratoSocialSocioEmpresa table onto an entity built on SqlClientEntity, keyed by the
' pair EmpresaSocia_csse and Empresa_csse. Typed properties and their s_ text twins read and write
' columns of the current row. LoadAll and LoadByPrimaryKey fill the rows, and the Info-based
' AddNew, Insert, Alter and Delete methods move data between those rows and a
' ContratoSocialSocioEmpresaInfo. Where, Aggregate and Joins are created lazily, and each
' registers conditions on the shared Query the first time one of its column properties is read.
' The insert, update and delete commands all take their parameters from the Parameters class, and
' the append order in CreateParameters decides which value binds to which column.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

''' <summary>
''' Being MustInherit, this class is used through a derived class, such as the
''' ContratoSocialSocioEmpresa that the Info overload of Delete instantiates. Every SQL statement
''' and where registration in it targets the table named by QuerySource.
''' </summary>
Public MustInherit Class _ContratoSocialSocioEmpresa
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' One MyFields instance per entity holds a Field slot for each column. Each typed property
	''' passes its slot to GetField together with the literal column name, so the slot and the name
	''' must refer to the same column.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' QuerySource is set before any other member can run. LoadAll, LoadByPrimaryKey, the three
		' command builders and the where registration all read it to name the table.
		Me.QuerySource = "ContratoSocialSocioEmpresa"
	End Sub

	#Region "Where Clause"
	''' <summary>
	''' Builds equality conditions on the owning entity's Query. Each column property caches the
	''' WhereParameter it first gets from TearOff. Repeated reads of, say, Where.Obra_csse therefore
	''' add one condition and return the same object for the caller to work with.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause
	
		''' <summary>
		''' There is one cache slot per column. Nothing means no condition has been registered
		''' through the cached property since construction or since the last WhereClauseReset.
		''' </summary>
		Private _Empresa_csse_W As WhereParameter = Nothing
		Private _EmpresaSocia_csse_W As WhereParameter = Nothing
		Private _PorcCota_csse_W As WhereParameter = Nothing
		Private _ValCota_csse_W As WhereParameter = Nothing
		Private _VinculoSocietario_csse_W As WhereParameter = Nothing
		Private _Cap_csse_W As WhereParameter = Nothing
		Private _PorcCotaVotante_csse_W As WhereParameter = Nothing
		Private _TipoRelacionamentoSocietario_csse_W As WhereParameter = Nothing
		Private _Obra_csse_W As WhereParameter = Nothing
		Private _CodPesRepLegal_csse_W As WhereParameter = Nothing
		Private _QualificacaoPesSped_csse_W As WhereParameter = Nothing
		Private _ObraInsumo_csse_W As WhereParameter = Nothing
		Private _ItemProcesso_csse_W As WhereParameter = Nothing
		Private _InsumoPlanejado_csse_W As WhereParameter = Nothing
		Private _Produto_csse_W As WhereParameter = Nothing
		Private _Contrato_csse_W As WhereParameter = Nothing
		Private _Item_csse_W As WhereParameter = Nothing
		Private _Comp_csse_W As WhereParameter = Nothing

		''' <summary>
		''' The caches must be cleared and the query flushed together. Flushing alone would leave
		''' the caches returning parameters that are no longer in the query. Clearing the caches
		''' alone would leave the old conditions in place, so the next cached read would add a
		''' second condition for the same column.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_csse_W = Nothing
			_EmpresaSocia_csse_W = Nothing
			_PorcCota_csse_W = Nothing
			_ValCota_csse_W = Nothing
			_VinculoSocietario_csse_W = Nothing
			_Cap_csse_W = Nothing
			_PorcCotaVotante_csse_W = Nothing
			_TipoRelacionamentoSocietario_csse_W = Nothing
			_Obra_csse_W = Nothing
			_CodPesRepLegal_csse_W = Nothing
			_QualificacaoPesSped_csse_W = Nothing
			_ObraInsumo_csse_W = Nothing
			_ItemProcesso_csse_W = Nothing
			_InsumoPlanejado_csse_W = Nothing
			_Produto_csse_W = Nothing
			_Contrato_csse_W = Nothing
			_Item_csse_W = Nothing
			_Comp_csse_W = Nothing
			' Removes every where parameter from the shared Query, including those added directly
			' through TearOff that have no cache slot in this class.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity supplies both the Query that conditions go into and the QuerySource they are
		''' registered under.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first access and then reused. It holds a reference back to this clause so its
		''' properties can reach _entity.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties of WhereClause, each property read here builds and
		''' registers a new condition. Reading TearOff.Obra_csse twice therefore puts two Obra_csse
		''' conditions in the query. This lets a caller place, for example, a lower and an upper
		''' bound on the same column.
		''' </summary>
		<ComVisible(False)> Public class TearOffWhereParameter

			Public Sub New(ByVal clause As _ContratoSocialSocioEmpresa.WhereClause)
				Me._clause = clause
			End Sub
	

			Public ReadOnly Property Empresa_csse() As WhereParameter
				Get
					' The column name and the matching parameter from Parameters travel together,
					' with Operand.Equal as the operand passed to the constructor.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_csse, Parameters.Empresa_csse, WhereParameter.Operand.Equal)
					' Registering under QuerySource ties the condition to this entity's table in
					' the shared Query. Every column property below repeats this
					' build-register-return step.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Combined with Empresa_csse, a read here gives one condition on each of the two key
			''' columns, both registered under the same QuerySource.
			''' </summary>
			Public ReadOnly Property EmpresaSocia_csse() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaSocia_csse, Parameters.EmpresaSocia_csse, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcCota_csse() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcCota_csse, Parameters.PorcCota_csse, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCota_csse() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValCota_csse, Parameters.ValCota_csse, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VinculoSocietario_csse() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.VinculoSocietario_csse, Parameters.VinculoSocietario_csse, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_csse() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_csse, Parameters.Cap_csse, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcCotaVotante_csse() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcCotaVotante_csse, Parameters.PorcCotaVotante_csse, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoRelacionamentoSocietario_csse() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoRelacionamentoSocietario_csse, Parameters.TipoRelacionamentoSocietario_csse, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_csse() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_csse, Parameters.Obra_csse, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesRepLegal_csse() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesRepLegal_csse, Parameters.CodPesRepLegal_csse, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QualificacaoPesSped_csse() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QualificacaoPesSped_csse, Parameters.QualificacaoPesSped_csse, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraInsumo_csse() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraInsumo_csse, Parameters.ObraInsumo_csse, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemProcesso_csse() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemProcesso_csse, Parameters.ItemProcesso_csse, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InsumoPlanejado_csse() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.InsumoPlanejado_csse, Parameters.InsumoPlanejado_csse, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Produto_csse() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Produto_csse, Parameters.Produto_csse, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_csse() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_csse, Parameters.Contrato_csse, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_csse() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_csse, Parameters.Item_csse, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Comp_csse() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Comp_csse, Parameters.Comp_csse, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference set by the constructor. Every property reaches _entity.Query through
			''' it.
			''' </summary>
			Private _clause as _ContratoSocialSocioEmpresa.WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers a condition through TearOff and stores it. Later reads return
		''' the stored object and add nothing to the query until WhereClauseReset clears the slot.
		''' </summary>
		Public ReadOnly Property Empresa_csse() As WhereParameter 
			Get
				If _Empresa_csse_W Is Nothing Then
					_Empresa_csse_W = TearOff.Empresa_csse
				End If
				Return _Empresa_csse_W
			End Get
		End Property

		''' <summary>
		''' Reading this together with Where.Empresa_csse filters on the full composite key, one
		''' equality condition per column.
		''' </summary>
		Public ReadOnly Property EmpresaSocia_csse() As WhereParameter 
			Get
				If _EmpresaSocia_csse_W Is Nothing Then
					_EmpresaSocia_csse_W = TearOff.EmpresaSocia_csse
				End If
				Return _EmpresaSocia_csse_W
			End Get
		End Property

		Public ReadOnly Property PorcCota_csse() As WhereParameter 
			Get
				If _PorcCota_csse_W Is Nothing Then
					_PorcCota_csse_W = TearOff.PorcCota_csse
				End If
				Return _PorcCota_csse_W
			End Get
		End Property

		Public ReadOnly Property ValCota_csse() As WhereParameter 
			Get
				If _ValCota_csse_W Is Nothing Then
					_ValCota_csse_W = TearOff.ValCota_csse
				End If
				Return _ValCota_csse_W
			End Get
		End Property

		Public ReadOnly Property VinculoSocietario_csse() As WhereParameter 
			Get
				If _VinculoSocietario_csse_W Is Nothing Then
					_VinculoSocietario_csse_W = TearOff.VinculoSocietario_csse
				End If
				Return _VinculoSocietario_csse_W
			End Get
		End Property

		Public ReadOnly Property Cap_csse() As WhereParameter 
			Get
				If _Cap_csse_W Is Nothing Then
					_Cap_csse_W = TearOff.Cap_csse
				End If
				Return _Cap_csse_W
			End Get
		End Property

		Public ReadOnly Property PorcCotaVotante_csse() As WhereParameter 
			Get
				If _PorcCotaVotante_csse_W Is Nothing Then
					_PorcCotaVotante_csse_W = TearOff.PorcCotaVotante_csse
				End If
				Return _PorcCotaVotante_csse_W
			End Get
		End Property

		Public ReadOnly Property TipoRelacionamentoSocietario_csse() As WhereParameter 
			Get
				If _TipoRelacionamentoSocietario_csse_W Is Nothing Then
					_TipoRelacionamentoSocietario_csse_W = TearOff.TipoRelacionamentoSocietario_csse
				End If
				Return _TipoRelacionamentoSocietario_csse_W
			End Get
		End Property

		Public ReadOnly Property Obra_csse() As WhereParameter 
			Get
				If _Obra_csse_W Is Nothing Then
					_Obra_csse_W = TearOff.Obra_csse
				End If
				Return _Obra_csse_W
			End Get
		End Property

		Public ReadOnly Property CodPesRepLegal_csse() As WhereParameter 
			Get
				If _CodPesRepLegal_csse_W Is Nothing Then
					_CodPesRepLegal_csse_W = TearOff.CodPesRepLegal_csse
				End If
				Return _CodPesRepLegal_csse_W
			End Get
		End Property

		Public ReadOnly Property QualificacaoPesSped_csse() As WhereParameter 
			Get
				If _QualificacaoPesSped_csse_W Is Nothing Then
					_QualificacaoPesSped_csse_W = TearOff.QualificacaoPesSped_csse
				End If
				Return _QualificacaoPesSped_csse_W
			End Get
		End Property

		Public ReadOnly Property ObraInsumo_csse() As WhereParameter 
			Get
				If _ObraInsumo_csse_W Is Nothing Then
					_ObraInsumo_csse_W = TearOff.ObraInsumo_csse
				End If
				Return _ObraInsumo_csse_W
			End Get
		End Property

		Public ReadOnly Property ItemProcesso_csse() As WhereParameter 
			Get
				If _ItemProcesso_csse_W Is Nothing Then
					_ItemProcesso_csse_W = TearOff.ItemProcesso_csse
				End If
				Return _ItemProcesso_csse_W
			End Get
		End Property

		Public ReadOnly Property InsumoPlanejado_csse() As WhereParameter 
			Get
				If _InsumoPlanejado_csse_W Is Nothing Then
					_InsumoPlanejado_csse_W = TearOff.InsumoPlanejado_csse
				End If
				Return _InsumoPlanejado_csse_W
			End Get
		End Property

		Public ReadOnly Property Produto_csse() As WhereParameter 
			Get
				If _Produto_csse_W Is Nothing Then
					_Produto_csse_W = TearOff.Produto_csse
				End If
				Return _Produto_csse_W
			End Get
		End Property

		Public ReadOnly Property Contrato_csse() As WhereParameter 
			Get
				If _Contrato_csse_W Is Nothing Then
					_Contrato_csse_W = TearOff.Contrato_csse
				End If
				Return _Contrato_csse_W
			End Get
		End Property

		Public ReadOnly Property Item_csse() As WhereParameter 
			Get
				If _Item_csse_W Is Nothing Then
					_Item_csse_W = TearOff.Item_csse
				End If
				Return _Item_csse_W
			End Get
		End Property

		''' <summary>
		''' This is the last cached column property. A new column needs a slot, a reset line, a
		''' TearOff property and a cached property like this one, or it cannot be filtered through
		''' Where.
		''' </summary>
		Public ReadOnly Property Comp_csse() As WhereParameter 
			Get
				If _Comp_csse_W Is Nothing Then
					_Comp_csse_W = TearOff.Comp_csse
				End If
				Return _Comp_csse_W
			End Get
		End Property

		''' <summary>
		''' The owning entity, passed in by the Where property. Its Query receives every condition
		''' built here.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Created on first access with Me as the entity, then reused. Conditions added across several
	''' statements therefore accumulate on one Query until WhereClauseReset runs.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Stays Nothing until Where is first read.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregate parameters. The cached column properties register once
	''' through TearOff, and AggregateClauseReset clears both the caches and the Query's aggregate
	''' list.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

		Private _Empresa_csse_W As AggregateParameter = Nothing
		Private _EmpresaSocia_csse_W As AggregateParameter = Nothing
		Private _PorcCota_csse_W As AggregateParameter = Nothing
		Private _ValCota_csse_W As AggregateParameter = Nothing
		Private _VinculoSocietario_csse_W As AggregateParameter = Nothing
		Private _Cap_csse_W As AggregateParameter = Nothing
		Private _PorcCotaVotante_csse_W As AggregateParameter = Nothing
		Private _TipoRelacionamentoSocietario_csse_W As AggregateParameter = Nothing
		Private _Obra_csse_W As AggregateParameter = Nothing
		Private _CodPesRepLegal_csse_W As AggregateParameter = Nothing
		Private _QualificacaoPesSped_csse_W As AggregateParameter = Nothing
		Private _ObraInsumo_csse_W As AggregateParameter = Nothing
		Private _ItemProcesso_csse_W As AggregateParameter = Nothing
		Private _InsumoPlanejado_csse_W As AggregateParameter = Nothing
		Private _Produto_csse_W As AggregateParameter = Nothing
		Private _Contrato_csse_W As AggregateParameter = Nothing
		Private _Item_csse_W As AggregateParameter = Nothing
		Private _Comp_csse_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the slots and flushes the query together, for the same reason as
		''' WhereClauseReset. A query built after this call starts with no aggregates, and the next
		''' read of a cached property registers anew.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Empresa_csse_W = Nothing
			_EmpresaSocia_csse_W = Nothing
			_PorcCota_csse_W = Nothing
			_ValCota_csse_W = Nothing
			_VinculoSocietario_csse_W = Nothing
			_Cap_csse_W = Nothing
			_PorcCotaVotante_csse_W = Nothing
			_TipoRelacionamentoSocietario_csse_W = Nothing
			_Obra_csse_W = Nothing
			_CodPesRepLegal_csse_W = Nothing
			_QualificacaoPesSped_csse_W = Nothing
			_ObraInsumo_csse_W = Nothing
			_ItemProcesso_csse_W = Nothing
			_InsumoPlanejado_csse_W = Nothing
			_Produto_csse_W = Nothing
			_Contrato_csse_W = Nothing
			_Item_csse_W = Nothing
			_Comp_csse_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' The entity's Query is the target of every AggregateParameter added through this clause.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' Created once per AggregateClause and reused.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read creates and adds a new AggregateParameter, so two reads of the same property
		''' give two aggregates on that column.
		''' </summary>
		<ComVisible(False)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As _ContratoSocialSocioEmpresa.AggregateClause)
				Me._clause = clause
			End Sub
	
	
			Public ReadOnly Property Empresa_csse() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_csse, Parameters.Empresa_csse)
					' Aggregates are added without the QuerySource argument that where conditions
					' carry.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaSocia_csse() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaSocia_csse, Parameters.EmpresaSocia_csse)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcCota_csse() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcCota_csse, Parameters.PorcCota_csse)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCota_csse() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValCota_csse, Parameters.ValCota_csse)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VinculoSocietario_csse() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.VinculoSocietario_csse, Parameters.VinculoSocietario_csse)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_csse() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cap_csse, Parameters.Cap_csse)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcCotaVotante_csse() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcCotaVotante_csse, Parameters.PorcCotaVotante_csse)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoRelacionamentoSocietario_csse() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoRelacionamentoSocietario_csse, Parameters.TipoRelacionamentoSocietario_csse)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_csse() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_csse, Parameters.Obra_csse)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesRepLegal_csse() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesRepLegal_csse, Parameters.CodPesRepLegal_csse)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QualificacaoPesSped_csse() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QualificacaoPesSped_csse, Parameters.QualificacaoPesSped_csse)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraInsumo_csse() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraInsumo_csse, Parameters.ObraInsumo_csse)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemProcesso_csse() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemProcesso_csse, Parameters.ItemProcesso_csse)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InsumoPlanejado_csse() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsumoPlanejado_csse, Parameters.InsumoPlanejado_csse)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Produto_csse() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Produto_csse, Parameters.Produto_csse)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_csse() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_csse, Parameters.Contrato_csse)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_csse() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_csse, Parameters.Item_csse)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Comp_csse() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Comp_csse, Parameters.Comp_csse)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference through which every property reaches the entity's Query.
			''' </summary>
			Private _clause as _ContratoSocialSocioEmpresa.AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached like the where properties: one aggregate per column until AggregateClauseReset
		''' clears the slot.
		''' </summary>
		Public ReadOnly Property Empresa_csse() As AggregateParameter 
			Get
				If _Empresa_csse_W Is Nothing Then
					_Empresa_csse_W = TearOff.Empresa_csse
				End If
				Return _Empresa_csse_W
			End Get
		End Property

		Public ReadOnly Property EmpresaSocia_csse() As AggregateParameter 
			Get
				If _EmpresaSocia_csse_W Is Nothing Then
					_EmpresaSocia_csse_W = TearOff.EmpresaSocia_csse
				End If
				Return _EmpresaSocia_csse_W
			End Get
		End Property

		Public ReadOnly Property PorcCota_csse() As AggregateParameter 
			Get
				If _PorcCota_csse_W Is Nothing Then
					_PorcCota_csse_W = TearOff.PorcCota_csse
				End If
				Return _PorcCota_csse_W
			End Get
		End Property

		Public ReadOnly Property ValCota_csse() As AggregateParameter 
			Get
				If _ValCota_csse_W Is Nothing Then
					_ValCota_csse_W = TearOff.ValCota_csse
				End If
				Return _ValCota_csse_W
			End Get
		End Property

		Public ReadOnly Property VinculoSocietario_csse() As AggregateParameter 
			Get
				If _VinculoSocietario_csse_W Is Nothing Then
					_VinculoSocietario_csse_W = TearOff.VinculoSocietario_csse
				End If
				Return _VinculoSocietario_csse_W
			End Get
		End Property

		Public ReadOnly Property Cap_csse() As AggregateParameter 
			Get
				If _Cap_csse_W Is Nothing Then
					_Cap_csse_W = TearOff.Cap_csse
				End If
				Return _Cap_csse_W
			End Get
		End Property

		Public ReadOnly Property PorcCotaVotante_csse() As AggregateParameter 
			Get
				If _PorcCotaVotante_csse_W Is Nothing Then
					_PorcCotaVotante_csse_W = TearOff.PorcCotaVotante_csse
				End If
				Return _PorcCotaVotante_csse_W
			End Get
		End Property

		Public ReadOnly Property TipoRelacionamentoSocietario_csse() As AggregateParameter 
			Get
				If _TipoRelacionamentoSocietario_csse_W Is Nothing Then
					_TipoRelacionamentoSocietario_csse_W = TearOff.TipoRelacionamentoSocietario_csse
				End If
				Return _TipoRelacionamentoSocietario_csse_W
			End Get
		End Property

		Public ReadOnly Property Obra_csse() As AggregateParameter 
			Get
				If _Obra_csse_W Is Nothing Then
					_Obra_csse_W = TearOff.Obra_csse
				End If
				Return _Obra_csse_W
			End Get
		End Property

		Public ReadOnly Property CodPesRepLegal_csse() As AggregateParameter 
			Get
				If _CodPesRepLegal_csse_W Is Nothing Then
					_CodPesRepLegal_csse_W = TearOff.CodPesRepLegal_csse
				End If
				Return _CodPesRepLegal_csse_W
			End Get
		End Property

		Public ReadOnly Property QualificacaoPesSped_csse() As AggregateParameter 
			Get
				If _QualificacaoPesSped_csse_W Is Nothing Then
					_QualificacaoPesSped_csse_W = TearOff.QualificacaoPesSped_csse
				End If
				Return _QualificacaoPesSped_csse_W
			End Get
		End Property

		Public ReadOnly Property ObraInsumo_csse() As AggregateParameter 
			Get
				If _ObraInsumo_csse_W Is Nothing Then
					_ObraInsumo_csse_W = TearOff.ObraInsumo_csse
				End If
				Return _ObraInsumo_csse_W
			End Get
		End Property

		Public ReadOnly Property ItemProcesso_csse() As AggregateParameter 
			Get
				If _ItemProcesso_csse_W Is Nothing Then
					_ItemProcesso_csse_W = TearOff.ItemProcesso_csse
				End If
				Return _ItemProcesso_csse_W
			End Get
		End Property

		Public ReadOnly Property InsumoPlanejado_csse() As AggregateParameter 
			Get
				If _InsumoPlanejado_csse_W Is Nothing Then
					_InsumoPlanejado_csse_W = TearOff.InsumoPlanejado_csse
				End If
				Return _InsumoPlanejado_csse_W
			End Get
		End Property

		Public ReadOnly Property Produto_csse() As AggregateParameter 
			Get
				If _Produto_csse_W Is Nothing Then
					_Produto_csse_W = TearOff.Produto_csse
				End If
				Return _Produto_csse_W
			End Get
		End Property

		Public ReadOnly Property Contrato_csse() As AggregateParameter 
			Get
				If _Contrato_csse_W Is Nothing Then
					_Contrato_csse_W = TearOff.Contrato_csse
				End If
				Return _Contrato_csse_W
			End Get
		End Property

		Public ReadOnly Property Item_csse() As AggregateParameter 
			Get
				If _Item_csse_W Is Nothing Then
					_Item_csse_W = TearOff.Item_csse
				End If
				Return _Item_csse_W
			End Get
		End Property

		Public ReadOnly Property Comp_csse() As AggregateParameter 
			Get
				If _Comp_csse_W Is Nothing Then
					_Comp_csse_W = TearOff.Comp_csse
				End If
				Return _Comp_csse_W
			End Get
		End Property

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Created lazily and shared, like Where. Aggregates added through it stay on the Query until
	''' AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
	#End Region	

	''' <summary>
	''' Forwards to the base class. The Info overload of AddNew calls MyBase.AddNew directly and so
	''' does not go through this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' parms stays Nothing because the statement below has no placeholders.
		Dim parms As ListDictionary = Nothing

		' Example: with the QuerySource set by the constructor, the text is SELECT * FROM
		' ContratoSocialSocioEmpresa, which loads every row.
		Dim sqlAcesso As String = "SELECT * FROM " & Me.QuerySource

		Return MyBase.LoadFromSql(sqlAcesso, parms, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the rows that match both key values. The signature takes EmpresaSocia_csse first, but
	''' the dictionary below adds Empresa_csse first, and the declaration prefix is built from the
	''' dictionary in that order.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( ByVal EmpresaSocia_csse As Int16 _
		                                        , ByVal Empresa_csse As Int16 _
		                                        ) As Boolean

		Dim parms As ListDictionary = New ListDictionary()
		Dim strSql As String = ""
		' Each key is a Parameter object from Parameters, paired with the caller's value.
		parms.Add(Parameters.Empresa_csse,Empresa_csse)
		parms.Add(Parameters.EmpresaSocia_csse,EmpresaSocia_csse)

		' Builds text that goes ahead of the SELECT, from the two entries in parms.
		Dim strCriaParam as String = UAUADODBUtil.CriaDeclaracaoParametros(parms)


		' strSql is still empty here, so this line ends with WHERE followed by nothing. The key
		' condition is appended by the next two lines.
		strCriaParam = strCriaParam + "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strSql
		strSql = MyBase.GetWherePrimaryKey()
		' The final text is the declaration prefix, then SELECT * FROM
		' [ContratoSocialSocioEmpresa] WHERE, then the base class's primary-key condition. parms
		' is passed alongside to supply the values.
		Return MyBase.LoadFromSql(strCriaParam + strSql, parms, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Cache for the COM-visible name holder, created on the first call to ColumnNamesCOM.
	''' </summary>
	Private mi As ContratoSocialSocioEmpresaColumnNames 
	''' <summary>
	''' ColumnNames is marked ComVisible(False). This method gives COM clients the same column
	''' strings through an instance with plain properties, and it returns the same instance on every
	''' call.
	''' </summary>
	Public Function ColumnNamesCOM() As ContratoSocialSocioEmpresaColumnNames
		If mi Is Nothing Then
			mi = New ContratoSocialSocioEmpresaColumnNames()
		End If   
		Return mi
	End Function

	#Region "Parameters"
	''' <summary>
	''' Parameter factory for the where, aggregate and join builders and for every command built
	''' here. Each property read calls CriaADODBAParameter again; nothing is stored in this class.
	''' </summary>
	<ComVisible(False)> Public class Parameters

		''' <summary>
		''' The names carry an @ prefix. GetInsertCommand and AddJoinCondition strip it to recover
		''' the column name, so the text after @ must match the ColumnNames constant exactly.
		''' </summary>
		Public Shared ReadOnly Property Empresa_csse As Parameter
			Get
				' Key column declared as SmallInt, matching the Int16 property and the argument
				' type of LoadByPrimaryKey.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_csse", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaSocia_csse As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaSocia_csse", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PorcCota_csse As Parameter
			Get
				' The three Double columns pass an ADO DataTypeEnum and two further numbers, where
				' the other columns pass a SqlDbType and one number.
				Return UAUADODBUtil.CriaADODBAParameter("@PorcCota_csse", DataTypeEnum.adDouble, 18, 15)
			End Get
		End Property

		Public Shared ReadOnly Property ValCota_csse As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValCota_csse", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property VinculoSocietario_csse As Parameter
			Get
				' SmallInt columns pair with the Int16 properties. This one is copied without a
				' null test in AddNew and GetInfoData.
				Return UAUADODBUtil.CriaADODBAParameter("@VinculoSocietario_csse", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Cap_csse As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cap_csse", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property PorcCotaVotante_csse As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcCotaVotante_csse", DataTypeEnum.adDouble, 18, 15)
			End Get
		End Property

		Public Shared ReadOnly Property TipoRelacionamentoSocietario_csse As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoRelacionamentoSocietario_csse", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_csse As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_csse", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property CodPesRepLegal_csse As Parameter
			Get
				' Int columns pair with the Int32 properties and with the integer string
				' conversions in the s_ properties.
				Return UAUADODBUtil.CriaADODBAParameter("@CodPesRepLegal_csse", SqlDbType.[Int], 0)
			End Get
		End Property

		Public Shared ReadOnly Property QualificacaoPesSped_csse As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QualificacaoPesSped_csse", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property ObraInsumo_csse As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraInsumo_csse", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property ItemProcesso_csse As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ItemProcesso_csse", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property InsumoPlanejado_csse As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@InsumoPlanejado_csse", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Produto_csse As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Produto_csse", SqlDbType.[Int], 0)
			End Get
		End Property

		Public Shared ReadOnly Property Contrato_csse As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_csse", SqlDbType.[Int], 0)
			End Get
		End Property

		Public Shared ReadOnly Property Item_csse As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_csse", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property Comp_csse As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Comp_csse", SqlDbType.VarChar, 20)
			End Get
		End Property

	End Class
	#End Region	

	#Region "ColumnNames"
	''' <summary>
	''' Constants used as keys by IsColumnNull, SetColumnNull and the join tear-offs. Each constant
	''' equals the name used in the typed property getters and equals the Parameters name with @
	''' removed.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames

		Public Const Empresa_csse As String = "Empresa_csse"
		Public Const EmpresaSocia_csse As String = "EmpresaSocia_csse"
		Public Const PorcCota_csse As String = "PorcCota_csse"
		Public Const ValCota_csse As String = "ValCota_csse"
		Public Const VinculoSocietario_csse As String = "VinculoSocietario_csse"
		Public Const Cap_csse As String = "Cap_csse"
		Public Const PorcCotaVotante_csse As String = "PorcCotaVotante_csse"
		Public Const TipoRelacionamentoSocietario_csse As String = "TipoRelacionamentoSocietario_csse"
		Public Const Obra_csse As String = "Obra_csse"
		Public Const CodPesRepLegal_csse As String = "CodPesRepLegal_csse"
		Public Const QualificacaoPesSped_csse As String = "QualificacaoPesSped_csse"
		Public Const ObraInsumo_csse As String = "ObraInsumo_csse"
		Public Const ItemProcesso_csse As String = "ItemProcesso_csse"
		Public Const InsumoPlanejado_csse As String = "InsumoPlanejado_csse"
		Public Const Produto_csse As String = "Produto_csse"
		Public Const Contrato_csse As String = "Contrato_csse"
		Public Const Item_csse As String = "Item_csse"
		Public Const Comp_csse As String = "Comp_csse"
	End Class
	#End Region	

	#Region "ColumnNames Combo"
	''' <summary>
	''' Exposed to COM through ComClass. Each property returns the matching ColumnNames constant, so
	''' the two classes must change together.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> Public Class ContratoSocialSocioEmpresaColumnNames

		Public ReadOnly Property Empresa_csse() As String
			Get
				Return ColumnNames.Empresa_csse 
			End Get
		End Property

		Public ReadOnly Property EmpresaSocia_csse() As String
			Get
				Return ColumnNames.EmpresaSocia_csse 
			End Get
		End Property

		Public ReadOnly Property PorcCota_csse() As String
			Get
				Return ColumnNames.PorcCota_csse 
			End Get
		End Property

		Public ReadOnly Property ValCota_csse() As String
			Get
				Return ColumnNames.ValCota_csse 
			End Get
		End Property

		Public ReadOnly Property VinculoSocietario_csse() As String
			Get
				Return ColumnNames.VinculoSocietario_csse 
			End Get
		End Property

		Public ReadOnly Property Cap_csse() As String
			Get
				Return ColumnNames.Cap_csse 
			End Get
		End Property

		Public ReadOnly Property PorcCotaVotante_csse() As String
			Get
				Return ColumnNames.PorcCotaVotante_csse 
			End Get
		End Property

		Public ReadOnly Property TipoRelacionamentoSocietario_csse() As String
			Get
				Return ColumnNames.TipoRelacionamentoSocietario_csse 
			End Get
		End Property

		Public ReadOnly Property Obra_csse() As String
			Get
				Return ColumnNames.Obra_csse 
			End Get
		End Property

		Public ReadOnly Property CodPesRepLegal_csse() As String
			Get
				Return ColumnNames.CodPesRepLegal_csse 
			End Get
		End Property

		Public ReadOnly Property QualificacaoPesSped_csse() As String
			Get
				Return ColumnNames.QualificacaoPesSped_csse 
			End Get
		End Property

		Public ReadOnly Property ObraInsumo_csse() As String
			Get
				Return ColumnNames.ObraInsumo_csse 
			End Get
		End Property

		Public ReadOnly Property ItemProcesso_csse() As String
			Get
				Return ColumnNames.ItemProcesso_csse 
			End Get
		End Property

		Public ReadOnly Property InsumoPlanejado_csse() As String
			Get
				Return ColumnNames.InsumoPlanejado_csse 
			End Get
		End Property

		Public ReadOnly Property Produto_csse() As String
			Get
				Return ColumnNames.Produto_csse 
			End Get
		End Property

		Public ReadOnly Property Contrato_csse() As String
			Get
				Return ColumnNames.Contrato_csse 
			End Get
		End Property

		Public ReadOnly Property Item_csse() As String
			Get
				Return ColumnNames.Item_csse 
			End Get
		End Property

		Public ReadOnly Property Comp_csse() As String
			Get
				Return ColumnNames.Comp_csse 
			End Get
		End Property

	End Class
	#End Region	

	#Region "MyFields"
	''' <summary>
	''' Private holder of one Field per column. The entity owns a single instance of it in fields.
	''' </summary>
	Private Class MyFields

		Private _Empresa_csse As Field
		Private _EmpresaSocia_csse As Field
		Private _PorcCota_csse As Field
		Private _ValCota_csse As Field
		Private _VinculoSocietario_csse As Field
		Private _Cap_csse As Field
		Private _PorcCotaVotante_csse As Field
		Private _TipoRelacionamentoSocietario_csse As Field
		Private _Obra_csse As Field
		Private _CodPesRepLegal_csse As Field
		Private _QualificacaoPesSped_csse As Field
		Private _ObraInsumo_csse As Field
		Private _ItemProcesso_csse As Field
		Private _InsumoPlanejado_csse As Field
		Private _Produto_csse As Field
		Private _Contrato_csse As Field
		Private _Item_csse As Field
		Private _Comp_csse As Field

		''' <summary>
		''' A plain get/set pair. The typed Empresa_csse property hands this slot to GetField.
		''' </summary>
		Public Property Empresa_csse As Field
			Get
				Return _Empresa_csse
			End Get
			Set(ByVal Value As Field)
				_Empresa_csse = Value
			End Set
		End Property

		Public Property EmpresaSocia_csse As Field
			Get
				Return _EmpresaSocia_csse
			End Get
			Set(ByVal Value As Field)
				_EmpresaSocia_csse = Value
			End Set
		End Property

		Public Property PorcCota_csse As Field
			Get
				Return _PorcCota_csse
			End Get
			Set(ByVal Value As Field)
				_PorcCota_csse = Value
			End Set
		End Property

		Public Property ValCota_csse As Field
			Get
				Return _ValCota_csse
			End Get
			Set(ByVal Value As Field)
				_ValCota_csse = Value
			End Set
		End Property

		Public Property VinculoSocietario_csse As Field
			Get
				Return _VinculoSocietario_csse
			End Get
			Set(ByVal Value As Field)
				_VinculoSocietario_csse = Value
			End Set
		End Property

		Public Property Cap_csse As Field
			Get
				Return _Cap_csse
			End Get
			Set(ByVal Value As Field)
				_Cap_csse = Value
			End Set
		End Property

		Public Property PorcCotaVotante_csse As Field
			Get
				Return _PorcCotaVotante_csse
			End Get
			Set(ByVal Value As Field)
				_PorcCotaVotante_csse = Value
			End Set
		End Property

		Public Property TipoRelacionamentoSocietario_csse As Field
			Get
				Return _TipoRelacionamentoSocietario_csse
			End Get
			Set(ByVal Value As Field)
				_TipoRelacionamentoSocietario_csse = Value
			End Set
		End Property

		Public Property Obra_csse As Field
			Get
				Return _Obra_csse
			End Get
			Set(ByVal Value As Field)
				_Obra_csse = Value
			End Set
		End Property

		Public Property CodPesRepLegal_csse As Field
			Get
				Return _CodPesRepLegal_csse
			End Get
			Set(ByVal Value As Field)
				_CodPesRepLegal_csse = Value
			End Set
		End Property

		Public Property QualificacaoPesSped_csse As Field
			Get
				Return _QualificacaoPesSped_csse
			End Get
			Set(ByVal Value As Field)
				_QualificacaoPesSped_csse = Value
			End Set
		End Property

		Public Property ObraInsumo_csse As Field
			Get
				Return _ObraInsumo_csse
			End Get
			Set(ByVal Value As Field)
				_ObraInsumo_csse = Value
			End Set
		End Property

		Public Property ItemProcesso_csse As Field
			Get
				Return _ItemProcesso_csse
			End Get
			Set(ByVal Value As Field)
				_ItemProcesso_csse = Value
			End Set
		End Property

		Public Property InsumoPlanejado_csse As Field
			Get
				Return _InsumoPlanejado_csse
			End Get
			Set(ByVal Value As Field)
				_InsumoPlanejado_csse = Value
			End Set
		End Property

		Public Property Produto_csse As Field
			Get
				Return _Produto_csse
			End Get
			Set(ByVal Value As Field)
				_Produto_csse = Value
			End Set
		End Property

		Public Property Contrato_csse As Field
			Get
				Return _Contrato_csse
			End Get
			Set(ByVal Value As Field)
				_Contrato_csse = Value
			End Set
		End Property

		Public Property Item_csse As Field
			Get
				Return _Item_csse
			End Get
			Set(ByVal Value As Field)
				_Item_csse = Value
			End Set
		End Property

		Public Property Comp_csse As Field
			Get
				Return _Comp_csse
			End Get
			Set(ByVal Value As Field)
				_Comp_csse = Value
			End Set
		End Property

	End Class
	#End Region

#Region "Property Empresa_csse"
	''' <summary>
	''' Reads and writes the first key column of the current row as Int16 through the base class's
	''' short helpers.
	''' </summary>
	Public Overridable Property Empresa_csse As Int16 
		Get
		    Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_csse, "Empresa_csse"))
		End Get
		Set(ByVal Value As Int16)
		  	MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_csse, "Empresa_csse"), Value)
		End Set
	End Property
#End Region	

#Region "Property EmpresaSocia_csse"
	''' <summary>
	''' The second key column. Together with Empresa_csse it is the pair that FindByPrimaryKey and
	''' the delete paths match on.
	''' </summary>
	Public Overridable Property EmpresaSocia_csse As Int16 
		Get
		    Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaSocia_csse, "EmpresaSocia_csse"))
		End Get
		Set(ByVal Value As Int16)
		  	MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaSocia_csse, "EmpresaSocia_csse"), Value)
		End Set
	End Property
#End Region	

#Region "Property PorcCota_csse"
	''' <summary>
	''' PorcCota_csse is one of four columns, with the two keys and VinculoSocietario_csse, that
	''' AddNew and GetInfoData copy without a null test.
	''' </summary>
	Public Overridable Property PorcCota_csse As [Double] 
		Get
		    Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcCota_csse, "PorcCota_csse"))
		End Get
		Set(ByVal Value As [Double])
		  	MyBase.SetDouble(MyBase.GetField(Me.fields.PorcCota_csse, "PorcCota_csse"), Value)
		End Set
	End Property
#End Region	

#Region "Property ValCota_csse"
	''' <summary>
	''' ValCota_csse is tested for null in AddNew and GetInfoData before it is copied, unlike
	''' PorcCota_csse.
	''' </summary>
	Public Overridable Property ValCota_csse As [Double] 
		Get
		    Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValCota_csse, "ValCota_csse"))
		End Get
		Set(ByVal Value As [Double])
		  	MyBase.SetDouble(MyBase.GetField(Me.fields.ValCota_csse, "ValCota_csse"), Value)
		End Set
	End Property
#End Region	

#Region "Property VinculoSocietario_csse"
	Public Overridable Property VinculoSocietario_csse As Int16 
		Get
		    Return MyBase.GetShort(MyBase.GetField(Me.fields.VinculoSocietario_csse, "VinculoSocietario_csse"))
		End Get
		Set(ByVal Value As Int16)
		  	MyBase.SetShort(MyBase.GetField(Me.fields.VinculoSocietario_csse, "VinculoSocietario_csse"), Value)
		End Set
	End Property
#End Region	

#Region "Property Cap_csse"
	''' <summary>
	''' String columns go through GetString and SetString. This setter does not test for an empty
	''' string, while s_Cap_csse turns one into a null.
	''' </summary>
	Public Overridable Property Cap_csse As String 
		Get
		    Return MyBase.GetString(MyBase.GetField(Me.fields.Cap_csse, "Cap_csse"))
		End Get
		Set(ByVal Value As String)
		  	MyBase.SetString(MyBase.GetField(Me.fields.Cap_csse, "Cap_csse"), Value)
		End Set
	End Property
#End Region	

#Region "Property PorcCotaVotante_csse"
	Public Overridable Property PorcCotaVotante_csse As [Double] 
		Get
		    Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcCotaVotante_csse, "PorcCotaVotante_csse"))
		End Get
		Set(ByVal Value As [Double])
		  	MyBase.SetDouble(MyBase.GetField(Me.fields.PorcCotaVotante_csse, "PorcCotaVotante_csse"), Value)
		End Set
	End Property
#End Region	

#Region "Property TipoRelacionamentoSocietario_csse"
	''' <summary>
	''' SmallInt like VinculoSocietario_csse, but treated as nullable in the Info copy code.
	''' </summary>
	Public Overridable Property TipoRelacionamentoSocietario_csse As Int16 
		Get
		    Return MyBase.GetShort(MyBase.GetField(Me.fields.TipoRelacionamentoSocietario_csse, "TipoRelacionamentoSocietario_csse"))
		End Get
		Set(ByVal Value As Int16)
		  	MyBase.SetShort(MyBase.GetField(Me.fields.TipoRelacionamentoSocietario_csse, "TipoRelacionamentoSocietario_csse"), Value)
		End Set
	End Property
#End Region	

#Region "Property Obra_csse"
	Public Overridable Property Obra_csse As String 
		Get
		    Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_csse, "Obra_csse"))
		End Get
		Set(ByVal Value As String)
		  	MyBase.SetString(MyBase.GetField(Me.fields.Obra_csse, "Obra_csse"), Value)
		End Set
	End Property
#End Region	

#Region "Property CodPesRepLegal_csse"
	''' <summary>
	''' Int32 for the SQL Int columns, where the SmallInt columns use Int16.
	''' </summary>
	Public Overridable Property CodPesRepLegal_csse As [Int32] 
		Get
		    Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPesRepLegal_csse, "CodPesRepLegal_csse"))
		End Get
		Set(ByVal Value As [Int32])
		  	MyBase.SetInteger(MyBase.GetField(Me.fields.CodPesRepLegal_csse, "CodPesRepLegal_csse"), Value)
		End Set
	End Property
#End Region	

#Region "Property QualificacaoPesSped_csse"
	Public Overridable Property QualificacaoPesSped_csse As String 
		Get
		    Return MyBase.GetString(MyBase.GetField(Me.fields.QualificacaoPesSped_csse, "QualificacaoPesSped_csse"))
		End Get
		Set(ByVal Value As String)
		  	MyBase.SetString(MyBase.GetField(Me.fields.QualificacaoPesSped_csse, "QualificacaoPesSped_csse"), Value)
		End Set
	End Property
#End Region	

#Region "Property ObraInsumo_csse"
	Public Overridable Property ObraInsumo_csse As String 
		Get
		    Return MyBase.GetString(MyBase.GetField(Me.fields.ObraInsumo_csse, "ObraInsumo_csse"))
		End Get
		Set(ByVal Value As String)
		  	MyBase.SetString(MyBase.GetField(Me.fields.ObraInsumo_csse, "ObraInsumo_csse"), Value)
		End Set
	End Property
#End Region	

#Region "Property ItemProcesso_csse"
	Public Overridable Property ItemProcesso_csse As String 
		Get
		    Return MyBase.GetString(MyBase.GetField(Me.fields.ItemProcesso_csse, "ItemProcesso_csse"))
		End Get
		Set(ByVal Value As String)
		  	MyBase.SetString(MyBase.GetField(Me.fields.ItemProcesso_csse, "ItemProcesso_csse"), Value)
		End Set
	End Property
#End Region	

#Region "Property InsumoPlanejado_csse"
	Public Overridable Property InsumoPlanejado_csse As String 
		Get
		    Return MyBase.GetString(MyBase.GetField(Me.fields.InsumoPlanejado_csse, "InsumoPlanejado_csse"))
		End Get
		Set(ByVal Value As String)
		  	MyBase.SetString(MyBase.GetField(Me.fields.InsumoPlanejado_csse, "InsumoPlanejado_csse"), Value)
		End Set
	End Property
#End Region	

#Region "Property Produto_csse"
	Public Overridable Property Produto_csse As [Int32] 
		Get
		    Return MyBase.GetInteger(MyBase.GetField(Me.fields.Produto_csse, "Produto_csse"))
		End Get
		Set(ByVal Value As [Int32])
		  	MyBase.SetInteger(MyBase.GetField(Me.fields.Produto_csse, "Produto_csse"), Value)
		End Set
	End Property
#End Region	

#Region "Property Contrato_csse"
	Public Overridable Property Contrato_csse As [Int32] 
		Get
		    Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_csse, "Contrato_csse"))
		End Get
		Set(ByVal Value As [Int32])
		  	MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_csse, "Contrato_csse"), Value)
		End Set
	End Property
#End Region	

#Region "Property Item_csse"
	Public Overridable Property Item_csse As String 
		Get
		    Return MyBase.GetString(MyBase.GetField(Me.fields.Item_csse, "Item_csse"))
		End Get
		Set(ByVal Value As String)
		  	MyBase.SetString(MyBase.GetField(Me.fields.Item_csse, "Item_csse"), Value)
		End Set
	End Property
#End Region	

#Region "Property Comp_csse"
	''' <summary>
	''' A new column needs matching entries in MyFields, ColumnNames, Parameters, CreateParameters
	''' and the Info copy code, alongside a property like this one.
	''' </summary>
	Public Overridable Property Comp_csse As String 
		Get
		    Return MyBase.GetString(MyBase.GetField(Me.fields.Comp_csse, "Comp_csse"))
		End Get
		Set(ByVal Value As String)
		  	MyBase.SetString(MyBase.GetField(Me.fields.Comp_csse, "Comp_csse"), Value)
		End Set
	End Property
#End Region	

#Region "String Properties"

	''' <summary>
	''' Text view of the column. A null reads as an empty string, and assigning an empty string
	''' writes a null. VB's = treats Nothing and String.Empty as equal, so assigning Nothing also
	''' nulls the column.
	''' </summary>
	Public Overridable Property s_Empresa_csse As String
		Get
			' The null test uses the column name, not the Field slot, and runs before any
			' conversion, so a null column never reaches GetShortAsString.
			If MyBase.IsColumnNull(ColumnNames.Empresa_csse) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_csse, "Empresa_csse"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_csse)
			Else
				' Example: assigning "12" converts through SetShortAsString and stores the result
				' through Empresa_csse, which runs the same SetShort path as a direct assignment.
				Me.Empresa_csse = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The empty-to-null rule applies to the key columns as well as to the others.
	''' </summary>
	Public Overridable Property s_EmpresaSocia_csse As String
		Get
			If MyBase.IsColumnNull(ColumnNames.EmpresaSocia_csse) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaSocia_csse, "EmpresaSocia_csse"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.EmpresaSocia_csse)
			Else
				Me.EmpresaSocia_csse = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Doubles follow the same null rule. Text conversion is left to GetDoubleAsString and
	''' SetDoubleAsString, so their number formatting applies.
	''' </summary>
	Public Overridable Property s_PorcCota_csse As String
		Get
			If MyBase.IsColumnNull(ColumnNames.PorcCota_csse) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcCota_csse, "PorcCota_csse"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.PorcCota_csse)
			Else
				Me.PorcCota_csse = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValCota_csse As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValCota_csse) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValCota_csse, "ValCota_csse"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ValCota_csse)
			Else
				Me.ValCota_csse = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same pattern as s_Empresa_csse, with the short conversions.
	''' </summary>
	Public Overridable Property s_VinculoSocietario_csse As String
		Get
			If MyBase.IsColumnNull(ColumnNames.VinculoSocietario_csse) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.VinculoSocietario_csse, "VinculoSocietario_csse"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.VinculoSocietario_csse)
			Else
				Me.VinculoSocietario_csse = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Because an empty string becomes a null, an empty text value never reaches SetString through
	''' this property. Assign Cap_csse directly to pass one on.
	''' </summary>
	Public Overridable Property s_Cap_csse As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Cap_csse) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Cap_csse, "Cap_csse"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Cap_csse)
			Else
				Me.Cap_csse = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcCotaVotante_csse As String
		Get
			If MyBase.IsColumnNull(ColumnNames.PorcCotaVotante_csse) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcCotaVotante_csse, "PorcCotaVotante_csse"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.PorcCotaVotante_csse)
			Else
				Me.PorcCotaVotante_csse = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoRelacionamentoSocietario_csse As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoRelacionamentoSocietario_csse) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.TipoRelacionamentoSocietario_csse, "TipoRelacionamentoSocietario_csse"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.TipoRelacionamentoSocietario_csse)
			Else
				Me.TipoRelacionamentoSocietario_csse = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_csse As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obra_csse) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_csse, "Obra_csse"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Obra_csse)
			Else
				Me.Obra_csse = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Int32 columns use GetIntegerAsString and SetIntegerAsString. The null rule is otherwise
	''' unchanged.
	''' </summary>
	Public Overridable Property s_CodPesRepLegal_csse As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodPesRepLegal_csse) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPesRepLegal_csse, "CodPesRepLegal_csse"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodPesRepLegal_csse)
			Else
				Me.CodPesRepLegal_csse = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same text-column behaviour as s_Cap_csse: an empty assignment writes a null.
	''' </summary>
	Public Overridable Property s_QualificacaoPesSped_csse As String
		Get
			If MyBase.IsColumnNull(ColumnNames.QualificacaoPesSped_csse) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.QualificacaoPesSped_csse, "QualificacaoPesSped_csse"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.QualificacaoPesSped_csse)
			Else
				Me.QualificacaoPesSped_csse = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraInsumo_csse As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ObraInsumo_csse) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraInsumo_csse, "ObraInsumo_csse"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ObraInsumo_csse)
			Else
				Me.ObraInsumo_csse = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ItemProcesso_csse As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ItemProcesso_csse) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ItemProcesso_csse, "ItemProcesso_csse"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ItemProcesso_csse)
			Else
				Me.ItemProcesso_csse = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_InsumoPlanejado_csse As String
		Get
			If MyBase.IsColumnNull(ColumnNames.InsumoPlanejado_csse) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.InsumoPlanejado_csse, "InsumoPlanejado_csse"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.InsumoPlanejado_csse)
			Else
				Me.InsumoPlanejado_csse = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Produto_csse As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Produto_csse) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Produto_csse, "Produto_csse"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Produto_csse)
			Else
				Me.Produto_csse = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Contrato_csse As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Contrato_csse) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_csse, "Contrato_csse"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Contrato_csse)
			Else
				Me.Contrato_csse = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Item_csse As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Item_csse) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Item_csse, "Item_csse"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Item_csse)
			Else
				Me.Item_csse = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same empty-to-null rule as every other s_ property.
	''' </summary>
	Public Overridable Property s_Comp_csse As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Comp_csse) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Comp_csse, "Comp_csse"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Comp_csse)
			Else
				Me.Comp_csse = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	#End Region  

	#Region "Insert Command"
		''' <summary>
		''' Builds a positional INSERT from whatever CreateParameters appended. Each parameter name
		''' minus @ becomes a bracketed column and adds one ? placeholder, so columns and values
		''' line up by position.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As Command 
		Dim cmd As Command = New Command

		Dim colNames As StringBuilder = New StringBuilder()
		Dim paramNames As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		Dim param As Parameter
		' Example with the first two parameters: colNames becomes
		' [Empresa_csse],[EmpresaSocia_csse], and paramNames becomes ?,?, before the trailing
		' commas are cut.
		For Each param In cmd.Parameters
			colNames.Append("[")
			colNames.Append(param.Name.Replace("@", ""))
			colNames.Append("],")
			paramNames.Append("?,")
		Next

		' ToString(0, Length - 1) drops the final comma. CreateParameters always appends eighteen
		' parameters, so neither builder is empty. With none, the length would be -1 and
		' StringBuilder.ToString would throw.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colNames.ToString(0, colNames.Length - 1), paramNames.ToString(0, paramNames.Length - 1))  

	return cmd
	End Function
	#End Region  

	#Region "Update Command"
		''' <summary>
		''' Uses the same eighteen parameters as the insert. The statement text comes from the base
		''' class's GetSQLUpdate, which receives the parameter collection.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As Command 
		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
	return cmd
	End Function
	#End Region  

	#Region "Delete Command"
		''' <summary>
		''' Appends only the two key parameters, Empresa_csse first, the same order LoadByPrimaryKey
		''' uses for its dictionary.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As Command 
		Dim strSQL As StringBuilder = New StringBuilder()
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
	cmd.Parameters.Append(Parameters.Empresa_csse)
	cmd.Parameters.Append(Parameters.EmpresaSocia_csse)
		' The declaration prefix is built from the command's own parameter list, so the two
		' appends above must come first.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' += appends to the prefix. The final text is the declaration, then DELETE FROM
		' [ContratoSocialSocioEmpresa] WHERE, then the base class's primary-key condition.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		return cmd 
	End Function
	#End Region  

	#Region "Create Parameters"
	''' <summary>
	''' Append order matters. GetInsertCommand builds its column list from it and binds values to ?
	''' placeholders by position, so moving a line here changes which value lands in which column.
	''' </summary>
	Private Sub CreateParameters ( SQLAcesso As Command)
	SQLAcesso.Parameters.Append(Parameters.Empresa_csse)
	SQLAcesso.Parameters.Append(Parameters.EmpresaSocia_csse)
	SQLAcesso.Parameters.Append(Parameters.PorcCota_csse)
	SQLAcesso.Parameters.Append(Parameters.ValCota_csse)
	SQLAcesso.Parameters.Append(Parameters.VinculoSocietario_csse)
	SQLAcesso.Parameters.Append(Parameters.Cap_csse)
	SQLAcesso.Parameters.Append(Parameters.PorcCotaVotante_csse)
	SQLAcesso.Parameters.Append(Parameters.TipoRelacionamentoSocietario_csse)
	SQLAcesso.Parameters.Append(Parameters.Obra_csse)
	SQLAcesso.Parameters.Append(Parameters.CodPesRepLegal_csse)
	SQLAcesso.Parameters.Append(Parameters.QualificacaoPesSped_csse)
	SQLAcesso.Parameters.Append(Parameters.ObraInsumo_csse)
	SQLAcesso.Parameters.Append(Parameters.ItemProcesso_csse)
	SQLAcesso.Parameters.Append(Parameters.InsumoPlanejado_csse)
	SQLAcesso.Parameters.Append(Parameters.Produto_csse)
	SQLAcesso.Parameters.Append(Parameters.Contrato_csse)
	SQLAcesso.Parameters.Append(Parameters.Item_csse)
	SQLAcesso.Parameters.Append(Parameters.Comp_csse)
	End Sub
	#End Region


	''' <summary>
	''' Names the composite key, EmpresaSocia_csse then Empresa_csse. This is the same pair
	''' LoadByPrimaryKey, both Delete overloads and GetDeleteCommand work with.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		return New String() {"EmpresaSocia_csse", "Empresa_csse"}
	End Function

	''' <summary>
	''' Positions the cursor by zero-based row index by rewinding and stepping forward, so the
	''' cost grows with Index. Out-of-range values are clamped. With three rows, Item(2) makes
	''' two MoveNext calls and stops on the third row, while Item(5) makes two and ends on the
	''' last row.
	''' </summary>
	Public Sub Item(Index as Integer)

		' This branch also covers an empty set. With RowCount 0, any Index from 0 up lands here,
		' Rewind runs, and the loop from 0 to -2 makes no calls.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' Making RowCount - 1 MoveNext calls from the first row ends on the last row.
			For count As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Exit Sub
		End If

		' Negative indexes clamp to the first row, the same as 0.
		If Index <= 0 Then
			MyBase.Rewind()
			Exit Sub
		End If

		MyBase.Rewind()
		' Makes Index MoveNext calls from the first row. Index 1 makes one call and stops on the
		' second row.
		For count As Integer = 0 To Index - 1
			MyBase.MoveNext()
		Next

	End Sub

	#Region "Joins Collection"
		''' <summary>
		''' Created once and handed to the Query through SetJoins on first access, so the Query and
		''' this property share one list. Later reads return the same proxy.
		''' </summary>
		Public ReadOnly Property Joins() As JoinsProxy
			Get
				If _joins Is Nothing Then
					_joins = New JoinsProxy()
					MyBase.Query.SetJoins(_joins)
				End If

				Return _joins
			End Get
		End Property

		''' <summary>
		''' Wraps one JoinParameter. JoinsProxy builds a new JoinClause on every indexer read, so
		''' the _J caches and the tear-off last only as long as the wrapper the caller keeps. The
		''' conditions themselves persist in the JoinParameter.
		''' </summary>
		<ComVisible(False)> Public Class JoinClause


		''' <summary>
		''' Stores the JoinParameter that the proxy found by alias. Every member works on it.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created lazily, one per JoinClause, over the same JoinParameter.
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
		''' Adds a column of the joined table to the result. ClearResultColumn removes every column
		''' added this way.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears every condition on the join, including those cached in the _J fields. Those
		''' fields are also set back to Nothing, so the next read registers a new condition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_csse_J = Nothing
			Me._EmpresaSocia_csse_J = Nothing
			Me._PorcCota_csse_J = Nothing
			Me._ValCota_csse_J = Nothing
			Me._VinculoSocietario_csse_J = Nothing
			Me._Cap_csse_J = Nothing
			Me._PorcCotaVotante_csse_J = Nothing
			Me._TipoRelacionamentoSocietario_csse_J = Nothing
			Me._Obra_csse_J = Nothing
			Me._CodPesRepLegal_csse_J = Nothing
			Me._QualificacaoPesSped_csse_J = Nothing
			Me._ObraInsumo_csse_J = Nothing
			Me._ItemProcesso_csse_J = Nothing
			Me._InsumoPlanejado_csse_J = Nothing
			Me._Produto_csse_J = Nothing
			Me._Contrato_csse_J = Nothing
			Me._Item_csse_J = Nothing
			Me._Comp_csse_J = Nothing
		End Sub

		''' <summary>
		''' Finds or creates a condition keyed by column text. Without FromJoinClause the key is the
		''' bare column. With one, the key is qualified by that clause's alias: Parameters.Obra_csse
		''' from a clause aliased T1 gives [T1].[Obra_csse].
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause , ColumnParameter As Parameter , Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition 

			Dim jc As JoinCondition
			Dim Key As String
							
			If FromJoinClause Is Nothing Then
                      ' Stripping @ makes this key equal the ColumnNames constant, which is the
                      ' key the tear-off properties use. Both routes therefore reach the same
                      ' condition.
                      Key = ColumnParameter.Name.Replace("@", "")

			Else
                      Key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' When the key already exists, the stored condition is returned unchanged, and the
			' Operand passed to this call is not applied to it.
			If _joinparameter.JoinConditions.ContainsKey(Key) Then
				jc = _joinparameter.JoinConditions(Key)
			Else
				' A new condition takes the caller's Operand, Equal by default, and is registered
				' on the JoinParameter before it is returned.
				jc = New JoinCondition(Key, ColumnParameter, "", Operand, False , Nothing ,nothing)
				_joinparameter.AddJoinCondition(jc)	 
			End If

			return jc
		

		End Function

		#Region "TearOff's"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, these properties first look for an existing
		''' condition, so repeated reads never duplicate a condition for the same column. The key is
		''' the bare ColumnNames value, the same key AddJoinCondition forms when FromJoinClause is
		''' Nothing.
		''' </summary>
		<ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	

			Public ReadOnly Property Empresa_csse() As JoinCondition
				Get 
					' Returning early keeps the stored condition as it stands, including whatever
					' operand it already has.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_csse) Then
						Return Me._clause.JoinConditions(ColumnNames.Empresa_csse)
					End If

					' New conditions start with Operand.Equal and name this table as the last
					' argument.
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Empresa_csse, Parameters.Empresa_csse, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresa")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaSocia_csse() As JoinCondition
				Get 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaSocia_csse) Then
						Return Me._clause.JoinConditions(ColumnNames.EmpresaSocia_csse)
					End If

					Dim where As JoinCondition = New JoinCondition(ColumnNames.EmpresaSocia_csse, Parameters.EmpresaSocia_csse, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresa")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcCota_csse() As JoinCondition
				Get 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcCota_csse) Then
						Return Me._clause.JoinConditions(ColumnNames.PorcCota_csse)
					End If

					Dim where As JoinCondition = New JoinCondition(ColumnNames.PorcCota_csse, Parameters.PorcCota_csse, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresa")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCota_csse() As JoinCondition
				Get 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValCota_csse) Then
						Return Me._clause.JoinConditions(ColumnNames.ValCota_csse)
					End If

					Dim where As JoinCondition = New JoinCondition(ColumnNames.ValCota_csse, Parameters.ValCota_csse, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresa")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property VinculoSocietario_csse() As JoinCondition
				Get 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.VinculoSocietario_csse) Then
						Return Me._clause.JoinConditions(ColumnNames.VinculoSocietario_csse)
					End If

					Dim where As JoinCondition = New JoinCondition(ColumnNames.VinculoSocietario_csse, Parameters.VinculoSocietario_csse, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresa")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_csse() As JoinCondition
				Get 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cap_csse) Then
						Return Me._clause.JoinConditions(ColumnNames.Cap_csse)
					End If

					Dim where As JoinCondition = New JoinCondition(ColumnNames.Cap_csse, Parameters.Cap_csse, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresa")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcCotaVotante_csse() As JoinCondition
				Get 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcCotaVotante_csse) Then
						Return Me._clause.JoinConditions(ColumnNames.PorcCotaVotante_csse)
					End If

					Dim where As JoinCondition = New JoinCondition(ColumnNames.PorcCotaVotante_csse, Parameters.PorcCotaVotante_csse, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresa")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoRelacionamentoSocietario_csse() As JoinCondition
				Get 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoRelacionamentoSocietario_csse) Then
						Return Me._clause.JoinConditions(ColumnNames.TipoRelacionamentoSocietario_csse)
					End If

					Dim where As JoinCondition = New JoinCondition(ColumnNames.TipoRelacionamentoSocietario_csse, Parameters.TipoRelacionamentoSocietario_csse, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresa")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_csse() As JoinCondition
				Get 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_csse) Then
						Return Me._clause.JoinConditions(ColumnNames.Obra_csse)
					End If

					Dim where As JoinCondition = New JoinCondition(ColumnNames.Obra_csse, Parameters.Obra_csse, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresa")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesRepLegal_csse() As JoinCondition
				Get 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPesRepLegal_csse) Then
						Return Me._clause.JoinConditions(ColumnNames.CodPesRepLegal_csse)
					End If

					Dim where As JoinCondition = New JoinCondition(ColumnNames.CodPesRepLegal_csse, Parameters.CodPesRepLegal_csse, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresa")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QualificacaoPesSped_csse() As JoinCondition
				Get 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.QualificacaoPesSped_csse) Then
						Return Me._clause.JoinConditions(ColumnNames.QualificacaoPesSped_csse)
					End If

					Dim where As JoinCondition = New JoinCondition(ColumnNames.QualificacaoPesSped_csse, Parameters.QualificacaoPesSped_csse, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresa")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraInsumo_csse() As JoinCondition
				Get 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObraInsumo_csse) Then
						Return Me._clause.JoinConditions(ColumnNames.ObraInsumo_csse)
					End If

					Dim where As JoinCondition = New JoinCondition(ColumnNames.ObraInsumo_csse, Parameters.ObraInsumo_csse, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresa")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemProcesso_csse() As JoinCondition
				Get 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ItemProcesso_csse) Then
						Return Me._clause.JoinConditions(ColumnNames.ItemProcesso_csse)
					End If

					Dim where As JoinCondition = New JoinCondition(ColumnNames.ItemProcesso_csse, Parameters.ItemProcesso_csse, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresa")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InsumoPlanejado_csse() As JoinCondition
				Get 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.InsumoPlanejado_csse) Then
						Return Me._clause.JoinConditions(ColumnNames.InsumoPlanejado_csse)
					End If

					Dim where As JoinCondition = New JoinCondition(ColumnNames.InsumoPlanejado_csse, Parameters.InsumoPlanejado_csse, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresa")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Produto_csse() As JoinCondition
				Get 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Produto_csse) Then
						Return Me._clause.JoinConditions(ColumnNames.Produto_csse)
					End If

					Dim where As JoinCondition = New JoinCondition(ColumnNames.Produto_csse, Parameters.Produto_csse, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresa")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_csse() As JoinCondition
				Get 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_csse) Then
						Return Me._clause.JoinConditions(ColumnNames.Contrato_csse)
					End If

					Dim where As JoinCondition = New JoinCondition(ColumnNames.Contrato_csse, Parameters.Contrato_csse, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresa")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_csse() As JoinCondition
				Get 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_csse) Then
						Return Me._clause.JoinConditions(ColumnNames.Item_csse)
					End If

					Dim where As JoinCondition = New JoinCondition(ColumnNames.Item_csse, Parameters.Item_csse, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresa")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Comp_csse() As JoinCondition
				Get 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Comp_csse) Then
						Return Me._clause.JoinConditions(ColumnNames.Comp_csse)
					End If

					Dim where As JoinCondition = New JoinCondition(ColumnNames.Comp_csse, Parameters.Comp_csse, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresa")
					Me._clause.AddJoinCondition(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The JoinParameter this tear-off reads and writes, shared with the owning JoinClause.
			''' </summary>
			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Because the tear-off checks JoinConditions first, a new wrapper for the same alias gets
		''' back the condition an earlier wrapper created instead of adding a second one.
		''' </summary>
		Public ReadOnly Property Empresa_csse() As JoinCondition
			Get
				If _Empresa_csse_J Is Nothing Then
					_Empresa_csse_J = TearOff.Empresa_csse
				End If
				Return _Empresa_csse_J
			End Get
		End Property

		Public ReadOnly Property EmpresaSocia_csse() As JoinCondition
			Get
				If _EmpresaSocia_csse_J Is Nothing Then
					_EmpresaSocia_csse_J = TearOff.EmpresaSocia_csse
				End If
				Return _EmpresaSocia_csse_J
			End Get
		End Property

		Public ReadOnly Property PorcCota_csse() As JoinCondition
			Get
				If _PorcCota_csse_J Is Nothing Then
					_PorcCota_csse_J = TearOff.PorcCota_csse
				End If
				Return _PorcCota_csse_J
			End Get
		End Property

		Public ReadOnly Property ValCota_csse() As JoinCondition
			Get
				If _ValCota_csse_J Is Nothing Then
					_ValCota_csse_J = TearOff.ValCota_csse
				End If
				Return _ValCota_csse_J
			End Get
		End Property

		Public ReadOnly Property VinculoSocietario_csse() As JoinCondition
			Get
				If _VinculoSocietario_csse_J Is Nothing Then
					_VinculoSocietario_csse_J = TearOff.VinculoSocietario_csse
				End If
				Return _VinculoSocietario_csse_J
			End Get
		End Property

		Public ReadOnly Property Cap_csse() As JoinCondition
			Get
				If _Cap_csse_J Is Nothing Then
					_Cap_csse_J = TearOff.Cap_csse
				End If
				Return _Cap_csse_J
			End Get
		End Property

		Public ReadOnly Property PorcCotaVotante_csse() As JoinCondition
			Get
				If _PorcCotaVotante_csse_J Is Nothing Then
					_PorcCotaVotante_csse_J = TearOff.PorcCotaVotante_csse
				End If
				Return _PorcCotaVotante_csse_J
			End Get
		End Property

		Public ReadOnly Property TipoRelacionamentoSocietario_csse() As JoinCondition
			Get
				If _TipoRelacionamentoSocietario_csse_J Is Nothing Then
					_TipoRelacionamentoSocietario_csse_J = TearOff.TipoRelacionamentoSocietario_csse
				End If
				Return _TipoRelacionamentoSocietario_csse_J
			End Get
		End Property

		Public ReadOnly Property Obra_csse() As JoinCondition
			Get
				If _Obra_csse_J Is Nothing Then
					_Obra_csse_J = TearOff.Obra_csse
				End If
				Return _Obra_csse_J
			End Get
		End Property

		Public ReadOnly Property CodPesRepLegal_csse() As JoinCondition
			Get
				If _CodPesRepLegal_csse_J Is Nothing Then
					_CodPesRepLegal_csse_J = TearOff.CodPesRepLegal_csse
				End If
				Return _CodPesRepLegal_csse_J
			End Get
		End Property

		Public ReadOnly Property QualificacaoPesSped_csse() As JoinCondition
			Get
				If _QualificacaoPesSped_csse_J Is Nothing Then
					_QualificacaoPesSped_csse_J = TearOff.QualificacaoPesSped_csse
				End If
				Return _QualificacaoPesSped_csse_J
			End Get
		End Property

		Public ReadOnly Property ObraInsumo_csse() As JoinCondition
			Get
				If _ObraInsumo_csse_J Is Nothing Then
					_ObraInsumo_csse_J = TearOff.ObraInsumo_csse
				End If
				Return _ObraInsumo_csse_J
			End Get
		End Property

		Public ReadOnly Property ItemProcesso_csse() As JoinCondition
			Get
				If _ItemProcesso_csse_J Is Nothing Then
					_ItemProcesso_csse_J = TearOff.ItemProcesso_csse
				End If
				Return _ItemProcesso_csse_J
			End Get
		End Property

		Public ReadOnly Property InsumoPlanejado_csse() As JoinCondition
			Get
				If _InsumoPlanejado_csse_J Is Nothing Then
					_InsumoPlanejado_csse_J = TearOff.InsumoPlanejado_csse
				End If
				Return _InsumoPlanejado_csse_J
			End Get
		End Property

		Public ReadOnly Property Produto_csse() As JoinCondition
			Get
				If _Produto_csse_J Is Nothing Then
					_Produto_csse_J = TearOff.Produto_csse
				End If
				Return _Produto_csse_J
			End Get
		End Property

		Public ReadOnly Property Contrato_csse() As JoinCondition
			Get
				If _Contrato_csse_J Is Nothing Then
					_Contrato_csse_J = TearOff.Contrato_csse
				End If
				Return _Contrato_csse_J
			End Get
		End Property

		Public ReadOnly Property Item_csse() As JoinCondition
			Get
				If _Item_csse_J Is Nothing Then
					_Item_csse_J = TearOff.Item_csse
				End If
				Return _Item_csse_J
			End Get
		End Property

		Public ReadOnly Property Comp_csse() As JoinCondition
			Get
				If _Comp_csse_J Is Nothing Then
					_Comp_csse_J = TearOff.Comp_csse
				End If
				Return _Comp_csse_J
			End Get
		End Property

		''' <summary>
		''' Per-wrapper caches of the conditions returned by the column properties.
		''' ClearJoinConditions resets all of them.
		''' </summary>
		Private _Empresa_csse_J As JoinCondition = Nothing
		Private _EmpresaSocia_csse_J As JoinCondition = Nothing
		Private _PorcCota_csse_J As JoinCondition = Nothing
		Private _ValCota_csse_J As JoinCondition = Nothing
		Private _VinculoSocietario_csse_J As JoinCondition = Nothing
		Private _Cap_csse_J As JoinCondition = Nothing
		Private _PorcCotaVotante_csse_J As JoinCondition = Nothing
		Private _TipoRelacionamentoSocietario_csse_J As JoinCondition = Nothing
		Private _Obra_csse_J As JoinCondition = Nothing
		Private _CodPesRepLegal_csse_J As JoinCondition = Nothing
		Private _QualificacaoPesSped_csse_J As JoinCondition = Nothing
		Private _ObraInsumo_csse_J As JoinCondition = Nothing
		Private _ItemProcesso_csse_J As JoinCondition = Nothing
		Private _InsumoPlanejado_csse_J As JoinCondition = Nothing
		Private _Produto_csse_J As JoinCondition = Nothing
		Private _Contrato_csse_J As JoinCondition = Nothing
		Private _Item_csse_J As JoinCondition = Nothing
		Private _Comp_csse_J As JoinCondition = Nothing

		''' <summary>
		''' The wrapped join. Conditions added through any member end up in its JoinConditions.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
		End Class		

		''' <summary>
		''' The joins list given to the Query, with an alias indexer that wraps matches in
		''' JoinClause objects.
		''' </summary>
		<ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Shadows the base indexer. An unknown alias gives Nothing, and a known one gives a new
		''' JoinClause on every read, so keep the returned object if you rely on its caches.
		''' </summary>
		Default Public Shadows ReadOnly Property Item( JoinedAlias as String) as JoinClause 
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
		End Class

		''' <summary>
		''' Stays Nothing until Joins is first read. Until then the Query has not been given a joins
		''' list from this entity.
		''' </summary>
		Private _joins As JoinsProxy = Nothing
	#End Region  
#Region "ValidaDados"
	''' <summary>
	''' Runs the checks before AddNew, Insert and Alter. It defers to ValidaDadosNotNull, and Throw
	''' with no operand rethrows the same exception with its stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objContratoSocialSocioEmpresaInfo as ContratoSocialSocioEmpresaInfo)

		Try
			ValidaDadosNotNull(objContratoSocialSocioEmpresaInfo)
		Catch ex As System.Exception
			Throw
		End Try	

	End Sub
#End Region	

#Region "ValidaDELETE"
	''' <summary>
	''' Called by both Delete overloads before any row is touched.
	''' </summary>
	Private Sub ValidaDELETE(ByVal EmpresaSocia_csse As Int16, ByVal Empresa_csse As Int16)
	End Sub
#End Region	

#Region "ValidaDadosNotNull"
	Private Sub ValidaDadosNotNull(ByVal objContratoSocialSocioEmpresaInfo as ContratoSocialSocioEmpresaInfo)


		' Problems are collected in exc. A non-empty exc is raised as ExceptionValoresInvalidos
		' with an empty first argument.
		Dim exc As String = ""
		Try
			If (exc <> "") Then
				Throw New ExceptionValoresInvalidos("", exc)
			End If
		Catch ex As System.Exception
			Throw
		End Try
	End Sub
#End Region	

#Region "AddNew"
	''' <summary>
	''' Writes an Info into the loaded rows and updates in place when a row with the same key is
	''' already loaded. With rows present, FindByPrimaryKey positions on the match, and a new row is
	''' added only when that leaves the view at EOF. With no rows loaded, a row is always added. The
	''' assignments below go to whichever row is current.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objContratoSocialSocioEmpresaInfo as ContratoSocialSocioEmpresaInfo)

		Try
			ValidaDados(objContratoSocialSocioEmpresaInfo)
			' Example: rows are loaded and the key pair is among them, so EOF is false. No row is
			' added, and the existing row's columns are overwritten.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objContratoSocialSocioEmpresaInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()	
				End If
			Else
				MyBase.AddNew()	
			End If
			' The two key columns, PorcCota_csse and VinculoSocietario_csse are copied without a
			' null test. The remaining columns mirror the Info's null state through SetColumnNull.
			Empresa_csse = objContratoSocialSocioEmpresaInfo.Empresa_csse
			EmpresaSocia_csse = objContratoSocialSocioEmpresaInfo.EmpresaSocia_csse
			PorcCota_csse = objContratoSocialSocioEmpresaInfo.PorcCota_csse
			' A null in the Info becomes a null in the row rather than a default value, so writing
			' through this overload can clear a column of an existing row.
			If objContratoSocialSocioEmpresaInfo.IsColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.ValCota_csse) Then
				MyBase.SetColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.ValCota_csse)
			Else
				ValCota_csse = objContratoSocialSocioEmpresaInfo.ValCota_csse
			End IF
			VinculoSocietario_csse = objContratoSocialSocioEmpresaInfo.VinculoSocietario_csse
			If objContratoSocialSocioEmpresaInfo.IsColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.Cap_csse) Then
				MyBase.SetColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.Cap_csse)
			Else
				Cap_csse = objContratoSocialSocioEmpresaInfo.Cap_csse
			End IF
			If objContratoSocialSocioEmpresaInfo.IsColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.PorcCotaVotante_csse) Then
				MyBase.SetColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.PorcCotaVotante_csse)
			Else
				PorcCotaVotante_csse = objContratoSocialSocioEmpresaInfo.PorcCotaVotante_csse
			End IF
			If objContratoSocialSocioEmpresaInfo.IsColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.TipoRelacionamentoSocietario_csse) Then
				MyBase.SetColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.TipoRelacionamentoSocietario_csse)
			Else
				TipoRelacionamentoSocietario_csse = objContratoSocialSocioEmpresaInfo.TipoRelacionamentoSocietario_csse
			End IF
			If objContratoSocialSocioEmpresaInfo.IsColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.Obra_csse) Then
				MyBase.SetColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.Obra_csse)
			Else
				Obra_csse = objContratoSocialSocioEmpresaInfo.Obra_csse
			End IF
			If objContratoSocialSocioEmpresaInfo.IsColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.CodPesRepLegal_csse) Then
				MyBase.SetColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.CodPesRepLegal_csse)
			Else
				CodPesRepLegal_csse = objContratoSocialSocioEmpresaInfo.CodPesRepLegal_csse
			End IF
			If objContratoSocialSocioEmpresaInfo.IsColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.QualificacaoPesSped_csse) Then
				MyBase.SetColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.QualificacaoPesSped_csse)
			Else
				QualificacaoPesSped_csse = objContratoSocialSocioEmpresaInfo.QualificacaoPesSped_csse
			End IF
			If objContratoSocialSocioEmpresaInfo.IsColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.ObraInsumo_csse) Then
				MyBase.SetColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.ObraInsumo_csse)
			Else
				ObraInsumo_csse = objContratoSocialSocioEmpresaInfo.ObraInsumo_csse
			End IF
			If objContratoSocialSocioEmpresaInfo.IsColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.ItemProcesso_csse) Then
				MyBase.SetColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.ItemProcesso_csse)
			Else
				ItemProcesso_csse = objContratoSocialSocioEmpresaInfo.ItemProcesso_csse
			End IF
			If objContratoSocialSocioEmpresaInfo.IsColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.InsumoPlanejado_csse) Then
				MyBase.SetColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.InsumoPlanejado_csse)
			Else
				InsumoPlanejado_csse = objContratoSocialSocioEmpresaInfo.InsumoPlanejado_csse
			End IF
			If objContratoSocialSocioEmpresaInfo.IsColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.Produto_csse) Then
				MyBase.SetColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.Produto_csse)
			Else
				Produto_csse = objContratoSocialSocioEmpresaInfo.Produto_csse
			End IF
			If objContratoSocialSocioEmpresaInfo.IsColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.Contrato_csse) Then
				MyBase.SetColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.Contrato_csse)
			Else
				Contrato_csse = objContratoSocialSocioEmpresaInfo.Contrato_csse
			End IF
			If objContratoSocialSocioEmpresaInfo.IsColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.Item_csse) Then
				MyBase.SetColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.Item_csse)
			Else
				Item_csse = objContratoSocialSocioEmpresaInfo.Item_csse
			End IF
			If objContratoSocialSocioEmpresaInfo.IsColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.Comp_csse) Then
				MyBase.SetColumnNull(objContratoSocialSocioEmpresaInfo.ColumnNames.Comp_csse)
			Else
				Comp_csse = objContratoSocialSocioEmpresaInfo.Comp_csse
			End IF
		Catch ex As System.Exception
			Throw
		End Try
	End Sub
#End Region

#Region "Insert"
	''' <summary>
	''' Validation runs before the base insert, so an exception from it stops the call before
	''' MyBase.Insert is reached.
	''' </summary>
	Public Sub Insert(ByVal objContratoSocialSocioEmpresaInfo as ContratoSocialSocioEmpresaInfo)
		Try
			ValidaDados(objContratoSocialSocioEmpresaInfo)
			MyBase.Insert(objContratoSocialSocioEmpresaInfo)
		Catch ex As System.Exception
			Throw
		End Try
	End Sub
#End Region

#Region "Alter"
	''' <summary>
	''' Same order as Insert: validate, then hand the Info to the base class's Alter.
	''' </summary>
	Public Sub Alter(ByVal objContratoSocialSocioEmpresaInfo as ContratoSocialSocioEmpresaInfo)
		Try
			ValidaDados(objContratoSocialSocioEmpresaInfo)
			MyBase.Alter(objContratoSocialSocioEmpresaInfo)
		Catch ex As System.Exception
			Throw
		End Try
	End Sub
#End Region

#Region "Delete"
	''' <summary>
	''' Builds an Info that holds only the two key values and delegates to the Info overload. The
	''' other columns stay unset because the delete path reads only the key.
	''' </summary>
	Public Sub Delete(ByVal EmpresaSocia_csse As Int16, ByVal Empresa_csse As Int16) 
		Try
			ValidaDELETE(EmpresaSocia_csse, Empresa_csse)
			Dim info As New ContratoSocialSocioEmpresaInfo
			info.Empresa_csse = Empresa_csse
			info.EmpresaSocia_csse = EmpresaSocia_csse
			Me.Delete(info)
		Catch ex As System.Exception
			Throw
		End Try		
	End Sub
#End Region

#Region "Delete"
	''' <summary>
	''' Deletes through the base class, then also removes the matching row from the loaded set, so
	''' the rows in memory agree with the deletion.
	''' </summary>
	Public Sub Delete(ByVal objContratoSocialSocioEmpresaInfo as ContratoSocialSocioEmpresaInfo)

		Dim objContratoSocialSocioEmpresa As ContratoSocialSocioEmpresa = New ContratoSocialSocioEmpresa()
		Try
			ValidaDELETE(objContratoSocialSocioEmpresaInfo.EmpresaSocia_csse, objContratoSocialSocioEmpresaInfo.Empresa_csse)
			MyBase.Delete(objContratoSocialSocioEmpresaInfo)

			' Skipped when nothing is loaded. Otherwise the current position and filter are saved,
			' so the lookup below does not leave the caller's cursor moved.
			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				' A fresh Info with only the key is used for the lookup, as in the two-argument
				' overload.
				Dim infoContratoSocialSocioEmpresa As New ContratoSocialSocioEmpresaInfo

				infoContratoSocialSocioEmpresa.Empresa_csse = objContratoSocialSocioEmpresaInfo.Empresa_csse
				infoContratoSocialSocioEmpresa.EmpresaSocia_csse = objContratoSocialSocioEmpresaInfo.EmpresaSocia_csse

				MyBase.FindByPrimaryKey(infoContratoSocialSocioEmpresa)
				' EOF after the lookup means the row was not among the loaded ones, so nothing is
				' removed.
				If not Me.DefaultView.EOF Then
					' adAffectCurrent limits both the delete and the accept to the row the lookup
					' positioned on.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				' Restores the position and filter saved before the lookup, whether or not a row
				' was removed.
				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As System.Exception
			Throw
		End Try
	End Sub
	#End Region

	#Region "GetInfoData"
	''' <summary>
	''' Copies the current row into a new Info object. The test below fails when BOF or EOF is
	''' true, that is, when there is no current row; that case returns an Info with no fields set.
	''' </summary>
	Public Function GetInfoData() As ContratoSocialSocioEmpresaInfo
		Dim objContratoSocialSocioEmpresaInfo as ContratoSocialSocioEmpresaInfo = New ContratoSocialSocioEmpresaInfo
			If not Me.DefaultView.EOF AndAlso NOT Me.DefaultView.BOF Then
				' The key pair, PorcCota_csse and VinculoSocietario_csse are read without a null
				' test, the same four columns AddNew copies unconditionally.
				objContratoSocialSocioEmpresaInfo.Empresa_csse = Empresa_csse
				objContratoSocialSocioEmpresaInfo.EmpresaSocia_csse = EmpresaSocia_csse
				objContratoSocialSocioEmpresaInfo.PorcCota_csse = PorcCota_csse
				' Nullable columns are assigned only when present, so a null leaves the Info's
				' field unassigned rather than set from a converted value.
				If Not MyBase.IsColumnNull("ValCota_csse") Then
					objContratoSocialSocioEmpresaInfo.ValCota_csse = ValCota_csse
				End If
				objContratoSocialSocioEmpresaInfo.VinculoSocietario_csse = VinculoSocietario_csse
				If Not MyBase.IsColumnNull("Cap_csse") Then
					objContratoSocialSocioEmpresaInfo.Cap_csse = Cap_csse
				End If
				If Not MyBase.IsColumnNull("PorcCotaVotante_csse") Then
					objContratoSocialSocioEmpresaInfo.PorcCotaVotante_csse = PorcCotaVotante_csse
				End If
				If Not MyBase.IsColumnNull("TipoRelacionamentoSocietario_csse") Then
					objContratoSocialSocioEmpresaInfo.TipoRelacionamentoSocietario_csse = TipoRelacionamentoSocietario_csse
				End If
				If Not MyBase.IsColumnNull("Obra_csse") Then
					objContratoSocialSocioEmpresaInfo.Obra_csse = Obra_csse
				End If
				If Not MyBase.IsColumnNull("CodPesRepLegal_csse") Then
					objContratoSocialSocioEmpresaInfo.CodPesRepLegal_csse = CodPesRepLegal_csse
				End If
				If Not MyBase.IsColumnNull("QualificacaoPesSped_csse") Then
					objContratoSocialSocioEmpresaInfo.QualificacaoPesSped_csse = QualificacaoPesSped_csse
				End If
				If Not MyBase.IsColumnNull("ObraInsumo_csse") Then
					objContratoSocialSocioEmpresaInfo.ObraInsumo_csse = ObraInsumo_csse
				End If
				If Not MyBase.IsColumnNull("ItemProcesso_csse") Then
					objContratoSocialSocioEmpresaInfo.ItemProcesso_csse = ItemProcesso_csse
				End If
				If Not MyBase.IsColumnNull("InsumoPlanejado_csse") Then
					objContratoSocialSocioEmpresaInfo.InsumoPlanejado_csse = InsumoPlanejado_csse
				End If
				If Not MyBase.IsColumnNull("Produto_csse") Then
					objContratoSocialSocioEmpresaInfo.Produto_csse = Produto_csse
				End If
				If Not MyBase.IsColumnNull("Contrato_csse") Then
					objContratoSocialSocioEmpresaInfo.Contrato_csse = Contrato_csse
				End If
				If Not MyBase.IsColumnNull("Item_csse") Then
					objContratoSocialSocioEmpresaInfo.Item_csse = Item_csse
				End If
				If Not MyBase.IsColumnNull("Comp_csse") Then
					objContratoSocialSocioEmpresaInfo.Comp_csse = Comp_csse
				End If
			End If
		' The same new object is returned whether or not a row was current.
		Return objContratoSocialSocioEmpresaInfo
	End Function
	#End Region
	
End Class
