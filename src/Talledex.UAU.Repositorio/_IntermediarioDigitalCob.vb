' Maps the IntermediarioDigitalCob table onto an entity backed by an ADO recordset. Typed and
' string-form properties read and write the current row, and the load methods fill the set with
' SELECT statements built from QuerySource. Nested Where, Aggregate and Join clause classes add
' conditions to the entity's Query, and each keeps one cached object per column until its reset or
' clear method runs. The Parameters class supplies the typed ADO parameters that the insert,
' update and delete builders append in a fixed order, with Id_idc last so the insert can return
' the new identity through it. AddNew, Insert, Alter and Delete take an
' IntermediarioDigitalCobInfo, and GetInfoData copies the current row back into one.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports UAUADODB

''' <summary>
''' Fornece acesso simplificado a tabela  
''' IntermediarioDigitalCob.
''' </summary>
Public MustInherit Class _IntermediarioDigitalCob
	Inherits SqlClientEntity

	''' <summary>
	''' The bare table name stored here is reused by the SQL strings built below and by the where
	''' clauses when they register parameters. LoadByPrimaryKey and the insert and delete commands
	''' add their own square brackets around it.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "IntermediarioDigitalCob"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Nothing is passed as the parameter list because the statement has no placeholders. The text
	''' sent is "SELECT * FROM IntermediarioDigitalCob", and the Boolean is whatever LoadFromSql
	''' reports for it.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim lstParametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, lstParametros, CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Id_idc As Long) As Boolean
		Dim lstParametros As New ListDictionary
		Dim strWhere As String = ""
		lstParametros.Add(_IntermediarioDigitalCob.Parameters.Id_idc, Id_idc)
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(lstParametros)
		' strWhere is still empty when it is concatenated here, so strSQL ends in "WHERE ". The
		' real key condition is fetched on the next line and appended in the LoadFromSql call.
		strSQL = strSQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere
		strWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSQL + strWhere, lstParametros, CommandTypeEnum.adCmdText)
	End Function

#Region "Where Clause"
	''' <summary>
	''' Keeps the entity and one cached WhereParameter per column. The first read of a column
	''' property registers an equality condition with the entity's Query. Later reads return that
	''' same object and do not register it again.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties of WhereClause, each getter here creates a new
		''' WhereParameter and adds it to the Query on every read. Reading Id_idc twice therefore
		''' gives two separate conditions on the same column.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_idc() As WhereParameter
				Get
					' The column name and its typed parameter are paired with an Equal operand.
					' The object is registered under the entity's QuerySource before it is
					' returned, so the caller receives a condition that is already part of the
					' query.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_idc, Parameters.Id_idc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_pcb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_pcb, Parameters.Empresa_pcb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_pcb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_pcb, Parameters.Num_pcb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumIntermediario_idc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumIntermediario_idc, Parameters.NumIntermediario_idc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_idc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_idc, Parameters.Status_idc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UrlWebHook_idc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UrlWebHook_idc, Parameters.UrlWebHook_idc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property LogoImpressaoBoleto_idc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.LogoImpressaoBoleto_idc, Parameters.LogoImpressaoBoleto_idc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapTarifa_idc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CapTarifa_idc, Parameters.CapTarifa_idc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCategFinan_idc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCategFinan_idc, Parameters.CodCategFinan_idc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeDiasBaixaBoleto_idc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeDiasBaixaBoleto_idc, Parameters.QtdeDiasBaixaBoleto_idc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeDiasBaixaBoletoAvulso_idc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeDiasBaixaBoletoAvulso_idc, Parameters.QtdeDiasBaixaBoletoAvulso_idc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property LayoutImpressao_idc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.LayoutImpressao_idc, Parameters.LayoutImpressao_idc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class

		''' <summary>
		''' Created on first use and then reused, so every tear-off condition refers back to this
		''' clause and through it to the same entity.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' A Nothing check is enough here because _tearOff is never set back to Nothing in
				' this class.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property
#End Region

		''' <summary>
		''' Each column property follows this pattern: the first read goes through TearOff and
		''' stores the result, so exactly one condition is registered. WhereClauseReset is the only
		''' code in this class that clears the cache.
		''' </summary>
		Public ReadOnly Property Id_idc() As WhereParameter
			Get
				If _Id_idc_W Is Nothing Then
					_Id_idc_W = TearOff.Id_idc
				End If
				Return _Id_idc_W
			End Get
		End Property

		Public ReadOnly Property Empresa_pcb() As WhereParameter
			Get
				If _Empresa_pcb_W Is Nothing Then
					_Empresa_pcb_W = TearOff.Empresa_pcb
				End If
				Return _Empresa_pcb_W
			End Get
		End Property

		Public ReadOnly Property Num_pcb() As WhereParameter
			Get
				If _Num_pcb_W Is Nothing Then
					_Num_pcb_W = TearOff.Num_pcb
				End If
				Return _Num_pcb_W
			End Get
		End Property

		Public ReadOnly Property NumIntermediario_idc() As WhereParameter
			Get
				If _NumIntermediario_idc_W Is Nothing Then
					_NumIntermediario_idc_W = TearOff.NumIntermediario_idc
				End If
				Return _NumIntermediario_idc_W
			End Get
		End Property

		Public ReadOnly Property Status_idc() As WhereParameter
			Get
				If _Status_idc_W Is Nothing Then
					_Status_idc_W = TearOff.Status_idc
				End If
				Return _Status_idc_W
			End Get
		End Property

		Public ReadOnly Property UrlWebHook_idc() As WhereParameter
			Get
				If _UrlWebHook_idc_W Is Nothing Then
					_UrlWebHook_idc_W = TearOff.UrlWebHook_idc
				End If
				Return _UrlWebHook_idc_W
			End Get
		End Property

		Public ReadOnly Property LogoImpressaoBoleto_idc() As WhereParameter
			Get
				If _LogoImpressaoBoleto_idc_W Is Nothing Then
					_LogoImpressaoBoleto_idc_W = TearOff.LogoImpressaoBoleto_idc
				End If
				Return _LogoImpressaoBoleto_idc_W
			End Get
		End Property

		Public ReadOnly Property CapTarifa_idc() As WhereParameter
			Get
				If _CapTarifa_idc_W Is Nothing Then
					_CapTarifa_idc_W = TearOff.CapTarifa_idc
				End If
				Return _CapTarifa_idc_W
			End Get
		End Property

		Public ReadOnly Property CodCategFinan_idc() As WhereParameter
			Get
				If _CodCategFinan_idc_W Is Nothing Then
					_CodCategFinan_idc_W = TearOff.CodCategFinan_idc
				End If
				Return _CodCategFinan_idc_W
			End Get
		End Property

		Public ReadOnly Property QtdeDiasBaixaBoleto_idc() As WhereParameter
			Get
				If _QtdeDiasBaixaBoleto_idc_W Is Nothing Then
					_QtdeDiasBaixaBoleto_idc_W = TearOff.QtdeDiasBaixaBoleto_idc
				End If
				Return _QtdeDiasBaixaBoleto_idc_W
			End Get
		End Property

		Public ReadOnly Property QtdeDiasBaixaBoletoAvulso_idc() As WhereParameter
			Get
				If _QtdeDiasBaixaBoletoAvulso_idc_W Is Nothing Then
					_QtdeDiasBaixaBoletoAvulso_idc_W = TearOff.QtdeDiasBaixaBoletoAvulso_idc
				End If
				Return _QtdeDiasBaixaBoletoAvulso_idc_W
			End Get
		End Property

		Public ReadOnly Property LayoutImpressao_idc() As WhereParameter
			Get
				If _LayoutImpressao_idc_W Is Nothing Then
					_LayoutImpressao_idc_W = TearOff.LayoutImpressao_idc
				End If
				Return _LayoutImpressao_idc_W
			End Get
		End Property

		''' <summary>
		''' Cache slots for the column properties above. Nothing means the column has not been read
		''' since construction or since the last WhereClauseReset.
		''' </summary>
		Private _Id_idc_W As WhereParameter = Nothing
		Private _Empresa_pcb_W As WhereParameter = Nothing
		Private _Num_pcb_W As WhereParameter = Nothing
		Private _NumIntermediario_idc_W As WhereParameter = Nothing
		Private _Status_idc_W As WhereParameter = Nothing
		Private _UrlWebHook_idc_W As WhereParameter = Nothing
		Private _LogoImpressaoBoleto_idc_W As WhereParameter = Nothing
		Private _CapTarifa_idc_W As WhereParameter = Nothing
		Private _CodCategFinan_idc_W As WhereParameter = Nothing
		Private _QtdeDiasBaixaBoleto_idc_W As WhereParameter = Nothing
		Private _QtdeDiasBaixaBoletoAvulso_idc_W As WhereParameter = Nothing
		Private _LayoutImpressao_idc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both sides together. Clearing only the caches would leave the old conditions in
		''' the Query. Flushing only the Query would leave cached objects that later reads return
		''' without registering them again.
		''' </summary>
		Public Sub WhereClauseReset()

			_Id_idc_W = Nothing
			_Empresa_pcb_W = Nothing
			_Num_pcb_W = Nothing
			_NumIntermediario_idc_W = Nothing
			_Status_idc_W = Nothing
			_UrlWebHook_idc_W = Nothing
			_LogoImpressaoBoleto_idc_W = Nothing
			_CapTarifa_idc_W = Nothing
			_CodCategFinan_idc_W = Nothing
			_QtdeDiasBaixaBoleto_idc_W = Nothing
			_QtdeDiasBaixaBoletoAvulso_idc_W = Nothing
			_LayoutImpressao_idc_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Created lazily and kept for the entity's lifetime, so its column caches persist across loads
	''' until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property
	Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Works like WhereClause for aggregates. The cached properties register one AggregateParameter
	''' per column, TearOff registers a new one on every read, and AggregateClauseReset clears the
	''' caches and the Query's aggregate list together.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

#Region "AggregateParameter TearOff's"
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_idc() As AggregateParameter
				Get
					' Unlike the where tear-offs, the parameter is added through
					' AddAggregateParameter and no source table name is passed with it.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_idc, Parameters.Id_idc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_pcb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_pcb, Parameters.Empresa_pcb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_pcb() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_pcb, Parameters.Num_pcb)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumIntermediario_idc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumIntermediario_idc, Parameters.NumIntermediario_idc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_idc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_idc, Parameters.Status_idc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UrlWebHook_idc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UrlWebHook_idc, Parameters.UrlWebHook_idc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property LogoImpressaoBoleto_idc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.LogoImpressaoBoleto_idc, Parameters.LogoImpressaoBoleto_idc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapTarifa_idc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapTarifa_idc, Parameters.CapTarifa_idc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCategFinan_idc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCategFinan_idc, Parameters.CodCategFinan_idc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeDiasBaixaBoleto_idc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeDiasBaixaBoleto_idc, Parameters.QtdeDiasBaixaBoleto_idc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeDiasBaixaBoletoAvulso_idc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeDiasBaixaBoletoAvulso_idc, Parameters.QtdeDiasBaixaBoletoAvulso_idc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property LayoutImpressao_idc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.LayoutImpressao_idc, Parameters.LayoutImpressao_idc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class

		''' <summary>
		''' A single tear-off per clause, created on first access. The class has no reset for it,
		''' because it keeps no per-column state.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter
#End Region

		''' <summary>
		''' The first read goes through TearOff and stores the result, so repeated reads of
		''' Aggregate.Id_idc refer to one registered aggregate.
		''' </summary>
		Public ReadOnly Property Id_idc() As AggregateParameter
			Get
				If _Id_idc_W Is Nothing Then
					_Id_idc_W = TearOff.Id_idc
				End If
				Return _Id_idc_W
			End Get
		End Property

		Public ReadOnly Property Empresa_pcb() As AggregateParameter
			Get
				If _Empresa_pcb_W Is Nothing Then
					_Empresa_pcb_W = TearOff.Empresa_pcb
				End If
				Return _Empresa_pcb_W
			End Get
		End Property

		Public ReadOnly Property Num_pcb() As AggregateParameter
			Get
				If _Num_pcb_W Is Nothing Then
					_Num_pcb_W = TearOff.Num_pcb
				End If
				Return _Num_pcb_W
			End Get
		End Property

		Public ReadOnly Property NumIntermediario_idc() As AggregateParameter
			Get
				If _NumIntermediario_idc_W Is Nothing Then
					_NumIntermediario_idc_W = TearOff.NumIntermediario_idc
				End If
				Return _NumIntermediario_idc_W
			End Get
		End Property

		Public ReadOnly Property Status_idc() As AggregateParameter
			Get
				If _Status_idc_W Is Nothing Then
					_Status_idc_W = TearOff.Status_idc
				End If
				Return _Status_idc_W
			End Get
		End Property

		Public ReadOnly Property UrlWebHook_idc() As AggregateParameter
			Get
				If _UrlWebHook_idc_W Is Nothing Then
					_UrlWebHook_idc_W = TearOff.UrlWebHook_idc
				End If
				Return _UrlWebHook_idc_W
			End Get
		End Property

		Public ReadOnly Property LogoImpressaoBoleto_idc() As AggregateParameter
			Get
				If _LogoImpressaoBoleto_idc_W Is Nothing Then
					_LogoImpressaoBoleto_idc_W = TearOff.LogoImpressaoBoleto_idc
				End If
				Return _LogoImpressaoBoleto_idc_W
			End Get
		End Property

		Public ReadOnly Property CapTarifa_idc() As AggregateParameter
			Get
				If _CapTarifa_idc_W Is Nothing Then
					_CapTarifa_idc_W = TearOff.CapTarifa_idc
				End If
				Return _CapTarifa_idc_W
			End Get
		End Property

		Public ReadOnly Property CodCategFinan_idc() As AggregateParameter
			Get
				If _CodCategFinan_idc_W Is Nothing Then
					_CodCategFinan_idc_W = TearOff.CodCategFinan_idc
				End If
				Return _CodCategFinan_idc_W
			End Get
		End Property

		Public ReadOnly Property QtdeDiasBaixaBoleto_idc() As AggregateParameter
			Get
				If _QtdeDiasBaixaBoleto_idc_W Is Nothing Then
					_QtdeDiasBaixaBoleto_idc_W = TearOff.QtdeDiasBaixaBoleto_idc
				End If
				Return _QtdeDiasBaixaBoleto_idc_W
			End Get
		End Property

		Public ReadOnly Property QtdeDiasBaixaBoletoAvulso_idc() As AggregateParameter
			Get
				If _QtdeDiasBaixaBoletoAvulso_idc_W Is Nothing Then
					_QtdeDiasBaixaBoletoAvulso_idc_W = TearOff.QtdeDiasBaixaBoletoAvulso_idc
				End If
				Return _QtdeDiasBaixaBoletoAvulso_idc_W
			End Get
		End Property

		Public ReadOnly Property LayoutImpressao_idc() As AggregateParameter
			Get
				If _LayoutImpressao_idc_W Is Nothing Then
					_LayoutImpressao_idc_W = TearOff.LayoutImpressao_idc
				End If
				Return _LayoutImpressao_idc_W
			End Get
		End Property

		''' <summary>
		''' Cache slots for the aggregate column properties. Nothing means the column has not been
		''' read since construction or since the last AggregateClauseReset.
		''' </summary>
		Private _Id_idc_W As AggregateParameter = Nothing
		Private _Empresa_pcb_W As AggregateParameter = Nothing
		Private _Num_pcb_W As AggregateParameter = Nothing
		Private _NumIntermediario_idc_W As AggregateParameter = Nothing
		Private _Status_idc_W As AggregateParameter = Nothing
		Private _UrlWebHook_idc_W As AggregateParameter = Nothing
		Private _LogoImpressaoBoleto_idc_W As AggregateParameter = Nothing
		Private _CapTarifa_idc_W As AggregateParameter = Nothing
		Private _CodCategFinan_idc_W As AggregateParameter = Nothing
		Private _QtdeDiasBaixaBoleto_idc_W As AggregateParameter = Nothing
		Private _QtdeDiasBaixaBoletoAvulso_idc_W As AggregateParameter = Nothing
		Private _LayoutImpressao_idc_W As AggregateParameter = Nothing

		''' <summary>
		''' Uses the same pairing as WhereClauseReset. The caches and the Query's aggregate
		''' parameters are cleared in one step so they cannot drift apart.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Id_idc_W = Nothing
			_Empresa_pcb_W = Nothing
			_Num_pcb_W = Nothing
			_NumIntermediario_idc_W = Nothing
			_Status_idc_W = Nothing
			_UrlWebHook_idc_W = Nothing
			_LogoImpressaoBoleto_idc_W = Nothing
			_CapTarifa_idc_W = Nothing
			_CodCategFinan_idc_W = Nothing
			_QtdeDiasBaixaBoleto_idc_W = Nothing
			_QtdeDiasBaixaBoletoAvulso_idc_W = Nothing
			_LayoutImpressao_idc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Created on first read and then reused, so the aggregate caches live as long as the entity.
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

#Region "Join Clause"
	''' <summary>
	''' Wraps a JoinParameter supplied by JoinsProxy and builds join conditions in its
	''' JoinConditions dictionary, keyed by field name. It also passes result-column choices for the
	''' joined table through to that JoinParameter.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause

#Region "TearOff's"
		''' <summary>
		''' Each getter looks the column up in the JoinParameter's JoinConditions before creating
		''' one. Repeated reads therefore return the same JoinCondition instead of adding
		''' duplicates, even across separate JoinClause wrappers around the same JoinParameter.
		''' </summary>
		<ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Id_idc() As JoinCondition
				Get
					Dim where As JoinCondition
					' The key is the bare column name, which is also the first JoinCondition
					' argument, so the lookup here and the entry added below use the same string.
					If Me._clause.JoinConditions.ContainsKey("Id_idc") Then
						where = Me._clause.JoinConditions("Id_idc")
					Else
						' Passes this table's name as the last argument and Equal as the operand.
						' The AddJoinCondition method below passes Nothing in that last position
						' instead.
						where = New JoinCondition("Id_idc", _IntermediarioDigitalCob.Parameters.Id_idc, "", WhereParameter.Operand.Equal, False, Nothing, "IntermediarioDigitalCob")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_pcb() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Empresa_pcb") Then
						where = Me._clause.JoinConditions("Empresa_pcb")
					Else
						where = New JoinCondition("Empresa_pcb", _IntermediarioDigitalCob.Parameters.Empresa_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "IntermediarioDigitalCob")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_pcb() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Num_pcb") Then
						where = Me._clause.JoinConditions("Num_pcb")
					Else
						where = New JoinCondition("Num_pcb", _IntermediarioDigitalCob.Parameters.Num_pcb, "", WhereParameter.Operand.Equal, False, Nothing, "IntermediarioDigitalCob")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumIntermediario_idc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumIntermediario_idc") Then
						where = Me._clause.JoinConditions("NumIntermediario_idc")
					Else
						where = New JoinCondition("NumIntermediario_idc", _IntermediarioDigitalCob.Parameters.NumIntermediario_idc, "", WhereParameter.Operand.Equal, False, Nothing, "IntermediarioDigitalCob")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_idc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Status_idc") Then
						where = Me._clause.JoinConditions("Status_idc")
					Else
						where = New JoinCondition("Status_idc", _IntermediarioDigitalCob.Parameters.Status_idc, "", WhereParameter.Operand.Equal, False, Nothing, "IntermediarioDigitalCob")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UrlWebHook_idc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UrlWebHook_idc") Then
						where = Me._clause.JoinConditions("UrlWebHook_idc")
					Else
						where = New JoinCondition("UrlWebHook_idc", _IntermediarioDigitalCob.Parameters.UrlWebHook_idc, "", WhereParameter.Operand.Equal, False, Nothing, "IntermediarioDigitalCob")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property LogoImpressaoBoleto_idc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("LogoImpressaoBoleto_idc") Then
						where = Me._clause.JoinConditions("LogoImpressaoBoleto_idc")
					Else
						where = New JoinCondition("LogoImpressaoBoleto_idc", _IntermediarioDigitalCob.Parameters.LogoImpressaoBoleto_idc, "", WhereParameter.Operand.Equal, False, Nothing, "IntermediarioDigitalCob")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CapTarifa_idc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CapTarifa_idc") Then
						where = Me._clause.JoinConditions("CapTarifa_idc")
					Else
						where = New JoinCondition("CapTarifa_idc", _IntermediarioDigitalCob.Parameters.CapTarifa_idc, "", WhereParameter.Operand.Equal, False, Nothing, "IntermediarioDigitalCob")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCategFinan_idc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodCategFinan_idc") Then
						where = Me._clause.JoinConditions("CodCategFinan_idc")
					Else
						where = New JoinCondition("CodCategFinan_idc", _IntermediarioDigitalCob.Parameters.CodCategFinan_idc, "", WhereParameter.Operand.Equal, False, Nothing, "IntermediarioDigitalCob")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeDiasBaixaBoleto_idc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("QtdeDiasBaixaBoleto_idc") Then
						where = Me._clause.JoinConditions("QtdeDiasBaixaBoleto_idc")
					Else
						where = New JoinCondition("QtdeDiasBaixaBoleto_idc", _IntermediarioDigitalCob.Parameters.QtdeDiasBaixaBoleto_idc, "", WhereParameter.Operand.Equal, False, Nothing, "IntermediarioDigitalCob")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeDiasBaixaBoletoAvulso_idc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("QtdeDiasBaixaBoletoAvulso_idc") Then
						where = Me._clause.JoinConditions("QtdeDiasBaixaBoletoAvulso_idc")
					Else
						where = New JoinCondition("QtdeDiasBaixaBoletoAvulso_idc", _IntermediarioDigitalCob.Parameters.QtdeDiasBaixaBoletoAvulso_idc, "", WhereParameter.Operand.Equal, False, Nothing, "IntermediarioDigitalCob")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property LayoutImpressao_idc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("LayoutImpressao_idc") Then
						where = Me._clause.JoinConditions("LayoutImpressao_idc")
					Else
						where = New JoinCondition("LayoutImpressao_idc", _IntermediarioDigitalCob.Parameters.LayoutImpressao_idc, "", WhereParameter.Operand.Equal, False, Nothing, "IntermediarioDigitalCob")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause As JoinParameter
		End Class

		''' <summary>
		''' Built on the JoinParameter given to the constructor. If that was Nothing, the tear-off
		''' getters throw NullReferenceException on their first dictionary access.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
#End Region

		''' <summary>
		''' Hands the name to the JoinParameter unchanged. No check is made here that the column
		''' exists on the joined table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Protected, so only derived types can call it. Clearing the dictionary alone would leave
		''' the _J caches pointing at removed conditions, and the column properties would keep
		''' returning them.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Id_idc_J = Nothing
			_Empresa_pcb_J = Nothing
			_Num_pcb_J = Nothing
			_NumIntermediario_idc_J = Nothing
			_Status_idc_J = Nothing
			_UrlWebHook_idc_J = Nothing
			_LogoImpressaoBoleto_idc_J = Nothing
			_CapTarifa_idc_J = Nothing
			_CodCategFinan_idc_J = Nothing
			_QtdeDiasBaixaBoleto_idc_J = Nothing
			_QtdeDiasBaixaBoletoAvulso_idc_J = Nothing
			_LayoutImpressao_idc_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim joincondition As JoinCondition
			Dim FieldName As String

			If FromJoinClause Is Nothing Then
				FieldName = ColumnParameter.Name.Replace("@", "")
			Else
				FieldName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' If a condition already exists under the same field name, it is returned unchanged.
			' The Operand argument is then ignored, so it only takes effect on the first call for
			' that field.
			If _joinparameter.JoinConditions.ContainsKey(FieldName) Then
				joincondition = _joinparameter.JoinConditions(FieldName)
			Else
				' A new condition gets the caller's operand and Nothing as its last argument, and
				' is added to the shared JoinParameter.
				joincondition = New JoinCondition(FieldName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(joincondition)
			End If

			Return joincondition

		End Function

		''' <summary>
		''' Cached like the where properties. Because the tear-off also reuses dictionary entries,
		''' this cache only avoids the lookup on repeated reads through the same wrapper.
		''' </summary>
		Public ReadOnly Property Id_idc() As JoinCondition
			Get
				If _Id_idc_J Is Nothing Then
					_Id_idc_J = TearOff.Id_idc
				End If
				Return _Id_idc_J
			End Get
		End Property

		Public ReadOnly Property Empresa_pcb() As JoinCondition
			Get
				If _Empresa_pcb_J Is Nothing Then
					_Empresa_pcb_J = TearOff.Empresa_pcb
				End If
				Return _Empresa_pcb_J
			End Get
		End Property

		Public ReadOnly Property Num_pcb() As JoinCondition
			Get
				If _Num_pcb_J Is Nothing Then
					_Num_pcb_J = TearOff.Num_pcb
				End If
				Return _Num_pcb_J
			End Get
		End Property

		Public ReadOnly Property NumIntermediario_idc() As JoinCondition
			Get
				If _NumIntermediario_idc_J Is Nothing Then
					_NumIntermediario_idc_J = TearOff.NumIntermediario_idc
				End If
				Return _NumIntermediario_idc_J
			End Get
		End Property

		Public ReadOnly Property Status_idc() As JoinCondition
			Get
				If _Status_idc_J Is Nothing Then
					_Status_idc_J = TearOff.Status_idc
				End If
				Return _Status_idc_J
			End Get
		End Property

		Public ReadOnly Property UrlWebHook_idc() As JoinCondition
			Get
				If _UrlWebHook_idc_J Is Nothing Then
					_UrlWebHook_idc_J = TearOff.UrlWebHook_idc
				End If
				Return _UrlWebHook_idc_J
			End Get
		End Property

		Public ReadOnly Property LogoImpressaoBoleto_idc() As JoinCondition
			Get
				If _LogoImpressaoBoleto_idc_J Is Nothing Then
					_LogoImpressaoBoleto_idc_J = TearOff.LogoImpressaoBoleto_idc
				End If
				Return _LogoImpressaoBoleto_idc_J
			End Get
		End Property

		Public ReadOnly Property CapTarifa_idc() As JoinCondition
			Get
				If _CapTarifa_idc_J Is Nothing Then
					_CapTarifa_idc_J = TearOff.CapTarifa_idc
				End If
				Return _CapTarifa_idc_J
			End Get
		End Property

		Public ReadOnly Property CodCategFinan_idc() As JoinCondition
			Get
				If _CodCategFinan_idc_J Is Nothing Then
					_CodCategFinan_idc_J = TearOff.CodCategFinan_idc
				End If
				Return _CodCategFinan_idc_J
			End Get
		End Property

		Public ReadOnly Property QtdeDiasBaixaBoleto_idc() As JoinCondition
			Get
				If _QtdeDiasBaixaBoleto_idc_J Is Nothing Then
					_QtdeDiasBaixaBoleto_idc_J = TearOff.QtdeDiasBaixaBoleto_idc
				End If
				Return _QtdeDiasBaixaBoleto_idc_J
			End Get
		End Property

		Public ReadOnly Property QtdeDiasBaixaBoletoAvulso_idc() As JoinCondition
			Get
				If _QtdeDiasBaixaBoletoAvulso_idc_J Is Nothing Then
					_QtdeDiasBaixaBoletoAvulso_idc_J = TearOff.QtdeDiasBaixaBoletoAvulso_idc
				End If
				Return _QtdeDiasBaixaBoletoAvulso_idc_J
			End Get
		End Property

		Public ReadOnly Property LayoutImpressao_idc() As JoinCondition
			Get
				If _LayoutImpressao_idc_J Is Nothing Then
					_LayoutImpressao_idc_J = TearOff.LayoutImpressao_idc
				End If
				Return _LayoutImpressao_idc_J
			End Get
		End Property

		''' <summary>
		''' Per-wrapper caches. ClearJoinConditions resets them together with the shared dictionary.
		''' </summary>
		Private _Id_idc_J As JoinCondition = Nothing
		Private _Empresa_pcb_J As JoinCondition = Nothing
		Private _Num_pcb_J As JoinCondition = Nothing
		Private _NumIntermediario_idc_J As JoinCondition = Nothing
		Private _Status_idc_J As JoinCondition = Nothing
		Private _UrlWebHook_idc_J As JoinCondition = Nothing
		Private _LogoImpressaoBoleto_idc_J As JoinCondition = Nothing
		Private _CapTarifa_idc_J As JoinCondition = Nothing
		Private _CodCategFinan_idc_J As JoinCondition = Nothing
		Private _QtdeDiasBaixaBoleto_idc_J As JoinCondition = Nothing
		Private _QtdeDiasBaixaBoletoAvulso_idc_J As JoinCondition = Nothing
		Private _LayoutImpressao_idc_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' The JoinParameter holds all state shared between wrappers. This class only adds caches
		''' on top of it.
		''' </summary>
		Public Sub New(JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

	End Class

	''' <summary>
	''' Shadows the base indexer so that Joins(alias) returns a JoinClause wrapper rather than the
	''' raw JoinParameter, or Nothing when the alias is not in the list.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If (MyBase.Contains(JoinedAlias)) Then
					' A new wrapper is created on each lookup, so its _J caches are not shared
					' between calls. The conditions themselves live in the shared JoinParameter,
					' where the tear-off lookups find them again.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If

				Return Nothing
			End Get
		End Property
	End Class

	''' <summary>
	''' Backing field for Joins; Nothing until the first read.
	''' </summary>
	Dim _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created and passed to Query.SetJoins on the first read only. Later reads return the same
	''' list, so joins added through it are the ones the Query holds.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then

				_joins = New JoinsProxy

				MyBase.Query.SetJoins(_joins)

			End If

			Return _joins
		End Get
	End Property
#End Region

#Region "Parameters Class"
	''' <summary>
	''' Every property calls CriaADODBAParameter on each read and nothing is cached here, so each
	''' command builder appends the objects returned by its own calls. Each name is "@" plus the
	''' exact column name, and the insert and join code rely on that when they strip the "@".
	''' </summary>
	<ComVisible(False)> Public Class Parameters

		Public Shared ReadOnly Property Id_idc() As Parameter
			Get
				' Size 0 is passed for fixed-width types. Only the VarChar parameters carry a
				' length: 500 for the two longer text columns and 30 for CapTarifa_idc and
				' CodCategFinan_idc.
				Return UAUADODBUtil.CriaADODBAParameter("@Id_idc", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_pcb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pcb", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_pcb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_pcb", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumIntermediario_idc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumIntermediario_idc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Status_idc() As Parameter
			Get
				' Bit corresponds to the Boolean property Status_idc.
				Return UAUADODBUtil.CriaADODBAParameter("@Status_idc", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UrlWebHook_idc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UrlWebHook_idc", SqlDbType.VarChar, 500)
			End Get
		End Property

		Public Shared ReadOnly Property LogoImpressaoBoleto_idc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@LogoImpressaoBoleto_idc", SqlDbType.VarChar, 500)
			End Get
		End Property

		Public Shared ReadOnly Property CapTarifa_idc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CapTarifa_idc", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property CodCategFinan_idc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodCategFinan_idc", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property QtdeDiasBaixaBoleto_idc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeDiasBaixaBoleto_idc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property QtdeDiasBaixaBoletoAvulso_idc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeDiasBaixaBoletoAvulso_idc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property LayoutImpressao_idc() As Parameter
			Get
				' TinyInt corresponds to the Byte property LayoutImpressao_idc, just as BigInt
				' corresponds to Long for Id_idc, Int to Integer for Num_pcb, and SmallInt to
				' Short for the other numeric columns.
				Return UAUADODBUtil.CriaADODBAParameter("@LayoutImpressao_idc", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames Class"
	''' <summary>
	''' Constants used as keys for GetField, IsColumnNull and SetColumnNull and as WhereParameter
	''' column names. Each must equal the matching parameter name without the leading "@".
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames

		Public Const Id_idc As String = "Id_idc"
		Public Const Empresa_pcb As String = "Empresa_pcb"
		Public Const Num_pcb As String = "Num_pcb"
		Public Const NumIntermediario_idc As String = "NumIntermediario_idc"
		Public Const Status_idc As String = "Status_idc"
		Public Const UrlWebHook_idc As String = "UrlWebHook_idc"
		Public Const LogoImpressaoBoleto_idc As String = "LogoImpressaoBoleto_idc"
		Public Const CapTarifa_idc As String = "CapTarifa_idc"
		Public Const CodCategFinan_idc As String = "CodCategFinan_idc"
		Public Const QtdeDiasBaixaBoleto_idc As String = "QtdeDiasBaixaBoleto_idc"
		Public Const QtdeDiasBaixaBoletoAvulso_idc As String = "QtdeDiasBaixaBoletoAvulso_idc"
		Public Const LayoutImpressao_idc As String = "LayoutImpressao_idc"

	End Class

	''' <summary>
	''' ColumnNames is marked ComVisible(False), so this ComClass gives COM callers the same strings
	''' as instance properties. Its literals have to stay equal to those constants.
	''' </summary>
	<ComClass()> Public Class IntermediarioDigitalCobColumnNames

		Public ReadOnly Property Id_idc() As String
			Get
				Return "Id_idc"
			End Get
		End Property

		Public ReadOnly Property Empresa_pcb() As String
			Get
				Return "Empresa_pcb"
			End Get
		End Property

		Public ReadOnly Property Num_pcb() As String
			Get
				Return "Num_pcb"
			End Get
		End Property

		Public ReadOnly Property NumIntermediario_idc() As String
			Get
				Return "NumIntermediario_idc"
			End Get
		End Property

		Public ReadOnly Property Status_idc() As String
			Get
				Return "Status_idc"
			End Get
		End Property

		Public ReadOnly Property UrlWebHook_idc() As String
			Get
				Return "UrlWebHook_idc"
			End Get
		End Property

		Public ReadOnly Property LogoImpressaoBoleto_idc() As String
			Get
				Return "LogoImpressaoBoleto_idc"
			End Get
		End Property

		Public ReadOnly Property CapTarifa_idc() As String
			Get
				Return "CapTarifa_idc"
			End Get
		End Property

		Public ReadOnly Property CodCategFinan_idc() As String
			Get
				Return "CodCategFinan_idc"
			End Get
		End Property

		Public ReadOnly Property QtdeDiasBaixaBoleto_idc() As String
			Get
				Return "QtdeDiasBaixaBoleto_idc"
			End Get
		End Property

		Public ReadOnly Property QtdeDiasBaixaBoletoAvulso_idc() As String
			Get
				Return "QtdeDiasBaixaBoletoAvulso_idc"
			End Get
		End Property

		Public ReadOnly Property LayoutImpressao_idc() As String
			Get
				Return "LayoutImpressao_idc"
			End Get
		End Property

	End Class
	''' <summary>
	''' Holds the single instance that ColumnNamesCOM hands out.
	''' </summary>
	Dim xr As IntermediarioDigitalCobColumnNames
	''' <summary>
	''' Creates the instance on the first call and returns the same object on every later call from
	''' this entity.
	''' </summary>
	Public Function ColumnNamesCOM() As IntermediarioDigitalCobColumnNames
		If xr Is Nothing Then
			xr = New IntermediarioDigitalCobColumnNames
		End If
		Return xr
	End Function

#End Region

#Region "Properties"
	''' <summary>
	''' Each typed property reads or writes the current row through GetField, passing both the
	''' matching MyFields slot and the column name. The typed Get and Set helpers then convert to
	''' and from the .NET type that matches the parameter's SQL type.
	''' </summary>
	Public Overridable Property Id_idc As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.Id_idc, ColumnNames.Id_idc))
		End Get
		Set(ByVal Value As Long)
			MyBase.SetLong(MyBase.GetField(fields.Id_idc, ColumnNames.Id_idc), Value)
		End Set
	End Property

	Public Overridable Property Empresa_pcb As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_pcb, ColumnNames.Empresa_pcb))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_pcb, ColumnNames.Empresa_pcb), Value)
		End Set
	End Property

	Public Overridable Property Num_pcb As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_pcb, ColumnNames.Num_pcb))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_pcb, ColumnNames.Num_pcb), Value)
		End Set
	End Property

	Public Overridable Property NumIntermediario_idc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumIntermediario_idc, ColumnNames.NumIntermediario_idc))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.NumIntermediario_idc, ColumnNames.NumIntermediario_idc), Value)
		End Set
	End Property

	Public Overridable Property Status_idc As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Status_idc, ColumnNames.Status_idc))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.Status_idc, ColumnNames.Status_idc), Value)
		End Set
	End Property

	Public Overridable Property UrlWebHook_idc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UrlWebHook_idc, ColumnNames.UrlWebHook_idc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UrlWebHook_idc, ColumnNames.UrlWebHook_idc), Value)
		End Set
	End Property

	Public Overridable Property LogoImpressaoBoleto_idc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.LogoImpressaoBoleto_idc, ColumnNames.LogoImpressaoBoleto_idc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.LogoImpressaoBoleto_idc, ColumnNames.LogoImpressaoBoleto_idc), Value)
		End Set
	End Property

	Public Overridable Property CapTarifa_idc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapTarifa_idc, ColumnNames.CapTarifa_idc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CapTarifa_idc, ColumnNames.CapTarifa_idc), Value)
		End Set
	End Property

	Public Overridable Property CodCategFinan_idc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodCategFinan_idc, ColumnNames.CodCategFinan_idc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodCategFinan_idc, ColumnNames.CodCategFinan_idc), Value)
		End Set
	End Property

	Public Overridable Property QtdeDiasBaixaBoleto_idc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.QtdeDiasBaixaBoleto_idc, ColumnNames.QtdeDiasBaixaBoleto_idc))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.QtdeDiasBaixaBoleto_idc, ColumnNames.QtdeDiasBaixaBoleto_idc), Value)
		End Set
	End Property

	Public Overridable Property QtdeDiasBaixaBoletoAvulso_idc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.QtdeDiasBaixaBoletoAvulso_idc, ColumnNames.QtdeDiasBaixaBoletoAvulso_idc))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.QtdeDiasBaixaBoletoAvulso_idc, ColumnNames.QtdeDiasBaixaBoletoAvulso_idc), Value)
		End Set
	End Property

	Public Overridable Property LayoutImpressao_idc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.LayoutImpressao_idc, ColumnNames.LayoutImpressao_idc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.LayoutImpressao_idc, ColumnNames.LayoutImpressao_idc), Value)
		End Set
	End Property

	''' <summary>
	''' String form of Id_idc. A null column reads as an empty string without calling the typed
	''' getter. Assigning an empty string sets the column to null instead of parsing it. Any other
	''' text goes through SetLongAsString and then the typed setter, so "42" stores 42.
	''' </summary>
	Public Overridable Property s_Id_idc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Id_idc) Then
				Return String.Empty
			End If
			Return MyBase.GetLongAsString(MyBase.GetField(fields.Id_idc, ColumnNames.Id_idc))
		End Get
		Set(ByVal Value As String)
			' In Visual Basic, String.Empty = Nothing is True, so assigning Nothing also sets the
			' column to null.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Id_idc)
			Else
				Id_idc = MyBase.SetLongAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same pattern for a Short column. "7" becomes 7 through SetShortAsString and the Empresa_pcb
	''' setter, and "" sets the column to null.
	''' </summary>
	Public Overridable Property s_Empresa_pcb As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_pcb) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_pcb, ColumnNames.Empresa_pcb))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_pcb)
			Else
				Empresa_pcb = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Num_pcb As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_pcb) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_pcb, ColumnNames.Num_pcb))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_pcb)
			Else
				Num_pcb = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumIntermediario_idc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumIntermediario_idc) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(fields.NumIntermediario_idc, ColumnNames.NumIntermediario_idc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumIntermediario_idc)
			Else
				NumIntermediario_idc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same pattern for the Bit column. The text is turned into a Boolean by SetBooleanAsString
	''' before the typed setter runs.
	''' </summary>
	Public Overridable Property s_Status_idc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Status_idc) Then
				Return String.Empty
			End If
			Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Status_idc, ColumnNames.Status_idc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Status_idc)
			Else
				Status_idc = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For the text columns, the empty string is never stored as a value. Assigning "" always
	''' writes null, so an empty string and null cannot be told apart through this property.
	''' </summary>
	Public Overridable Property s_UrlWebHook_idc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UrlWebHook_idc) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.UrlWebHook_idc, ColumnNames.UrlWebHook_idc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UrlWebHook_idc)
			Else
				UrlWebHook_idc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_LogoImpressaoBoleto_idc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.LogoImpressaoBoleto_idc) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.LogoImpressaoBoleto_idc, ColumnNames.LogoImpressaoBoleto_idc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.LogoImpressaoBoleto_idc)
			Else
				LogoImpressaoBoleto_idc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CapTarifa_idc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CapTarifa_idc) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CapTarifa_idc, ColumnNames.CapTarifa_idc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CapTarifa_idc)
			Else
				CapTarifa_idc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodCategFinan_idc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodCategFinan_idc) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCategFinan_idc, ColumnNames.CodCategFinan_idc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodCategFinan_idc)
			Else
				CodCategFinan_idc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_QtdeDiasBaixaBoleto_idc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.QtdeDiasBaixaBoleto_idc) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(fields.QtdeDiasBaixaBoleto_idc, ColumnNames.QtdeDiasBaixaBoleto_idc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.QtdeDiasBaixaBoleto_idc)
			Else
				QtdeDiasBaixaBoleto_idc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_QtdeDiasBaixaBoletoAvulso_idc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.QtdeDiasBaixaBoletoAvulso_idc) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(fields.QtdeDiasBaixaBoletoAvulso_idc, ColumnNames.QtdeDiasBaixaBoletoAvulso_idc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.QtdeDiasBaixaBoletoAvulso_idc)
			Else
				QtdeDiasBaixaBoletoAvulso_idc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The value produced by SetByteAsString is assigned to the Byte property, so it must fit the
	''' Byte range of 0 to 255.
	''' </summary>
	Public Overridable Property s_LayoutImpressao_idc As String
		Get
			If MyBase.IsColumnNull(ColumnNames.LayoutImpressao_idc) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(fields.LayoutImpressao_idc, ColumnNames.LayoutImpressao_idc))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.LayoutImpressao_idc)
			Else
				LayoutImpressao_idc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

#End Region

	''' <summary>
	''' Builds a positional INSERT. The loop walks the parameters in the order CreateParameters
	''' appended them, and ADO binds the ? markers by position, so that order decides which value
	''' lands in which column.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New CommandClass()
		Dim csvFields As New StringBuilder
		Dim csvParam As New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		Dim Param As Parameter
		' The loop visits all twelve parameters; eleven of them contribute a column and a marker.
		For Each Param In cmd.Parameters
			' Id_idc is left out of the column and value lists because it is the identity field.
			' As the last parameter, it binds to the final ? after SELECT.
			If Not Param.Name = Parameters.Id_idc.Name Then
				csvFields.Append("[")
				csvFields.Append(Param.Name.Replace("@", ""))
				csvFields.Append("],")
				csvParam.Append("?,")
			End If
		Next
		' The output direction lets the generated identity come back in this parameter after the
		' command runs.
		cmd.Parameters(Parameters.Id_idc.Name).Direction = ParameterDirectionEnum.adParamOutput
		' With the eleven data parameters, csvFields ends in "[LayoutImpressao_idc]," and csvParam
		' is "?," eleven times, which is 22 characters. ToString(0, Length - 1) drops the trailing
		' comma, leaving 21. SCOPE_IDENTITY gives the identity generated in the same scope, and
		' the final marker receives it.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {MyBase.QuerySource, csvFields.ToString(0, csvFields.Length - 1), csvParam.ToString(0, csvParam.Length - 1), "?"})
		Return cmd

	End Function

	''' <summary>
	''' Uses the same twelve parameters as the insert. The statement text, and so how the parameters
	''' line up with its markers, comes from GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function

	''' <summary>
	''' Only Id_idc is appended, so the condition from GetWherePrimaryKey has to reference just that
	''' key, as GetPrimaryKeyFields declares.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_IntermediarioDigitalCob.Parameters.Id_idc)

		' The declaration prefix is built from the command's own parameters before the DELETE text
		' is appended, in the same way LoadByPrimaryKey builds its SELECT.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + MyBase.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		Return cmd

	End Function

	''' <summary>
	''' This order fixes the positional order for the insert: the eleven data columns first and
	''' Id_idc last, to match the trailing SELECT marker. Moving a parameter or adding one after
	''' Id_idc would shift values into the wrong columns.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)
		cmd.Parameters.Append(_IntermediarioDigitalCob.Parameters.Empresa_pcb)
		cmd.Parameters.Append(_IntermediarioDigitalCob.Parameters.Num_pcb)
		cmd.Parameters.Append(_IntermediarioDigitalCob.Parameters.NumIntermediario_idc)
		cmd.Parameters.Append(_IntermediarioDigitalCob.Parameters.Status_idc)
		cmd.Parameters.Append(_IntermediarioDigitalCob.Parameters.UrlWebHook_idc)
		cmd.Parameters.Append(_IntermediarioDigitalCob.Parameters.LogoImpressaoBoleto_idc)
		cmd.Parameters.Append(_IntermediarioDigitalCob.Parameters.CapTarifa_idc)
		cmd.Parameters.Append(_IntermediarioDigitalCob.Parameters.CodCategFinan_idc)
		cmd.Parameters.Append(_IntermediarioDigitalCob.Parameters.QtdeDiasBaixaBoleto_idc)
		cmd.Parameters.Append(_IntermediarioDigitalCob.Parameters.QtdeDiasBaixaBoletoAvulso_idc)
		cmd.Parameters.Append(_IntermediarioDigitalCob.Parameters.LayoutImpressao_idc)
		cmd.Parameters.Append(_IntermediarioDigitalCob.Parameters.Id_idc)
	End Sub

	''' <summary>
	''' Both methods return Id_idc, which must match ColumnNames.Id_idc and the parameter name
	''' without "@" so that the base class's key and identity handling refers to the same column.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Id_idc"}
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return "Id_idc"
	End Function

	''' <summary>
	''' This positions the current row by a zero-based index. An Index of 0 or below goes to the
	''' first row, and an Index at or beyond RowCount moves to the last row. With 3 rows, Index
	''' 2 gives two MoveNext calls and lands on the third row. Index 5 gives two calls and ends
	''' on the last row.
	''' </summary>
	Public Overloads Sub Item(Index As Integer)
		' On an empty set RowCount is 0, so every Index takes this branch and the loop runs 0
		' To -2, which means not at all.
		If Index >= MyBase.RowCount Then
			' Rewind comes first so that the number of MoveNext calls counts from the first row,
			' whatever the position was before.
			MyBase.Rewind()
			Dim count As Integer = MyBase.RowCount - 2
			For i As Integer = 0 To count
				MyBase.MoveNext()
			Next
			Return
		End If
		If Index <= 0 Then
			MyBase.Rewind()
		Else

			MyBase.Rewind()
			Dim count As Integer = Index - 1
			For i As Integer = 0 To count
				MyBase.MoveNext()
			Next
		End If
	End Sub

#Region "Helper Functions"

	''' <summary>
	''' Wraps ValidaDadosNotNull. A plain Throw rethrows with the original stack trace. AddNew,
	''' Insert and Alter call this before touching any data.
	''' </summary>
	Private Sub ValidaDados(objIntermediarioDigitalCobInfo As IntermediarioDigitalCobInfo)
		Try
			ValidaDadosNotNull(objIntermediarioDigitalCobInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Id_idc As Long)
	End Sub

	Private Sub ValidaDadosNotNull(objIntermediarioDigitalCobInfo As IntermediarioDigitalCobInfo)
		Dim strErro As String = ""
		Try
			If strErro <> "" Then
				Throw New ExceptionValoresInvalidos("", strErro)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "CRUD Methods "

	''' <summary>
	''' Inserts or updates in the loaded recordset. When rows are present, FindByPrimaryKey looks
	''' for the info's key, and a new row is added only if the search ends at EOF; otherwise the
	''' found row is overwritten. With no rows loaded, a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objIntermediarioDigitalCobInfo As IntermediarioDigitalCobInfo)

		Try

			ValidaDados(objIntermediarioDigitalCobInfo)

			If MyBase.RowCount() <> 0 Then
				MyBase.FindByPrimaryKey(objIntermediarioDigitalCobInfo)
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If

			Else
				MyBase.AddNew()

			End If

			' Empresa_pcb, Num_pcb, NumIntermediario_idc, Status_idc and LayoutImpressao_idc are
			' copied without a null check. Id_idc is not copied from the info at all.
			Me.Empresa_pcb = objIntermediarioDigitalCobInfo.Empresa_pcb
			Me.Num_pcb = objIntermediarioDigitalCobInfo.Num_pcb
			Me.NumIntermediario_idc = objIntermediarioDigitalCobInfo.NumIntermediario_idc
			Me.Status_idc = objIntermediarioDigitalCobInfo.Status_idc
			' For each nullable column, a null in the info becomes a null on this row rather than
			' a default value. The column name is taken from the info's own ColumnNames().
			If (objIntermediarioDigitalCobInfo.IsColumnNull(objIntermediarioDigitalCobInfo.ColumnNames().UrlWebHook_idc)) Then
				MyBase.SetColumnNull(objIntermediarioDigitalCobInfo.ColumnNames().UrlWebHook_idc)
			Else
				Me.UrlWebHook_idc = objIntermediarioDigitalCobInfo.UrlWebHook_idc
			End If

			If (objIntermediarioDigitalCobInfo.IsColumnNull(objIntermediarioDigitalCobInfo.ColumnNames().LogoImpressaoBoleto_idc)) Then
				MyBase.SetColumnNull(objIntermediarioDigitalCobInfo.ColumnNames().LogoImpressaoBoleto_idc)
			Else
				Me.LogoImpressaoBoleto_idc = objIntermediarioDigitalCobInfo.LogoImpressaoBoleto_idc
			End If

			If (objIntermediarioDigitalCobInfo.IsColumnNull(objIntermediarioDigitalCobInfo.ColumnNames().CapTarifa_idc)) Then
				MyBase.SetColumnNull(objIntermediarioDigitalCobInfo.ColumnNames().CapTarifa_idc)
			Else
				Me.CapTarifa_idc = objIntermediarioDigitalCobInfo.CapTarifa_idc
			End If

			If (objIntermediarioDigitalCobInfo.IsColumnNull(objIntermediarioDigitalCobInfo.ColumnNames().CodCategFinan_idc)) Then
				MyBase.SetColumnNull(objIntermediarioDigitalCobInfo.ColumnNames().CodCategFinan_idc)
			Else
				Me.CodCategFinan_idc = objIntermediarioDigitalCobInfo.CodCategFinan_idc
			End If

			If (objIntermediarioDigitalCobInfo.IsColumnNull(objIntermediarioDigitalCobInfo.ColumnNames().QtdeDiasBaixaBoleto_idc)) Then
				MyBase.SetColumnNull(objIntermediarioDigitalCobInfo.ColumnNames().QtdeDiasBaixaBoleto_idc)
			Else
				Me.QtdeDiasBaixaBoleto_idc = objIntermediarioDigitalCobInfo.QtdeDiasBaixaBoleto_idc
			End If

			If (objIntermediarioDigitalCobInfo.IsColumnNull(objIntermediarioDigitalCobInfo.ColumnNames().QtdeDiasBaixaBoletoAvulso_idc)) Then
				MyBase.SetColumnNull(objIntermediarioDigitalCobInfo.ColumnNames().QtdeDiasBaixaBoletoAvulso_idc)
			Else
				Me.QtdeDiasBaixaBoletoAvulso_idc = objIntermediarioDigitalCobInfo.QtdeDiasBaixaBoletoAvulso_idc
			End If

			Me.LayoutImpressao_idc = objIntermediarioDigitalCobInfo.LayoutImpressao_idc

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, passes the info to the base Insert, then returns the info's Id_idc narrowed with
	''' CInt. A value above Integer.MaxValue raises OverflowException at that conversion.
	''' </summary>
	Public Function Insert(objIntermediarioDigitalCobInfo As IntermediarioDigitalCobInfo) As Integer

		Try
			ValidaDados(objIntermediarioDigitalCobInfo)
			MyBase.Insert(objIntermediarioDigitalCobInfo)

			Return CInt(objIntermediarioDigitalCobInfo.Id_idc)

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Validates first, then passes the info to the base Alter. No other check is added in this
	''' class.
	''' </summary>
	Public Sub Alter(objIntermediarioDigitalCobInfo As IntermediarioDigitalCobInfo)

		Try
			ValidaDados(objIntermediarioDigitalCobInfo)
			MyBase.Alter(objIntermediarioDigitalCobInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info carrying only the key and passes it to the overload below, so both entry
	''' points run the same delete and recordset cleanup.
	''' </summary>
	Public Sub Delete(Id_idc As Long)
		Try
			ValidaDELETE(Id_idc)
			Dim objIntermediarioDigitalCobInfo As New IntermediarioDigitalCobInfo
			objIntermediarioDigitalCobInfo.Id_idc = Id_idc
			Delete(objIntermediarioDigitalCobInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class first. If rows are loaded, it then finds the same key in the
	''' in-memory recordset and removes that row as well.
	''' </summary>
	Public Sub Delete(objIntermediarioDigitalCobInfo As IntermediarioDigitalCobInfo)
		Dim objFilho As New IntermediarioDigitalCob()

		Try
			ValidaDELETE(objIntermediarioDigitalCobInfo.Id_idc)
			MyBase.Delete(objIntermediarioDigitalCobInfo)

			If MyBase.RowCount() <> 0 Then
				' The position and filter are saved because FindByPrimaryKey moves the cursor.
				' RestaurarPosicaoFiltro puts them back after the local delete, so the caller's
				' current row and filter survive the call.
				MyBase.ArmazenarPosicaoEFiltro()

				' A new info holding only the key is used for the search, so the other values of
				' the caller's info play no part in locating the row.
				Dim objPai As New IntermediarioDigitalCobInfo()
				objPai.Id_idc = objIntermediarioDigitalCobInfo.Id_idc

				MyBase.FindByPrimaryKey(objPai)
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					' Deletes only the current row and accepts only that change (adAffectCurrent),
					' so other pending edits in the recordset stay as they are.
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "GetInfoData "

	Public Function GetInfoData() As IntermediarioDigitalCobInfo

		Dim objIntermediarioDigitalCobInfo As New IntermediarioDigitalCobInfo()

		' The copy is skipped when the recordset is at EOF or BOF, where there is no
		' current row. The info is then returned with default values.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			objIntermediarioDigitalCobInfo.Id_idc = Id_idc
			objIntermediarioDigitalCobInfo.Empresa_pcb = Empresa_pcb
			objIntermediarioDigitalCobInfo.Num_pcb = Num_pcb
			objIntermediarioDigitalCobInfo.NumIntermediario_idc = NumIntermediario_idc
			objIntermediarioDigitalCobInfo.Status_idc = Status_idc
			' Nullable columns are copied only when set, so a null leaves the info's default value
			' in place. The other six columns are copied directly.
			If Not MyBase.IsColumnNull(ColumnNames.UrlWebHook_idc) Then
				objIntermediarioDigitalCobInfo.UrlWebHook_idc = UrlWebHook_idc
			End If

			If Not MyBase.IsColumnNull(ColumnNames.LogoImpressaoBoleto_idc) Then
				objIntermediarioDigitalCobInfo.LogoImpressaoBoleto_idc = LogoImpressaoBoleto_idc
			End If

			If Not MyBase.IsColumnNull(ColumnNames.CapTarifa_idc) Then
				objIntermediarioDigitalCobInfo.CapTarifa_idc = CapTarifa_idc
			End If

			If Not MyBase.IsColumnNull(ColumnNames.CodCategFinan_idc) Then
				objIntermediarioDigitalCobInfo.CodCategFinan_idc = CodCategFinan_idc
			End If

			If Not MyBase.IsColumnNull(ColumnNames.QtdeDiasBaixaBoleto_idc) Then
				objIntermediarioDigitalCobInfo.QtdeDiasBaixaBoleto_idc = QtdeDiasBaixaBoleto_idc
			End If

			If Not MyBase.IsColumnNull(ColumnNames.QtdeDiasBaixaBoletoAvulso_idc) Then
				objIntermediarioDigitalCobInfo.QtdeDiasBaixaBoletoAvulso_idc = QtdeDiasBaixaBoletoAvulso_idc
			End If

			objIntermediarioDigitalCobInfo.LayoutImpressao_idc = LayoutImpressao_idc
		End If
		Return objIntermediarioDigitalCobInfo

	End Function

#End Region

	''' <summary>
	''' Holds one ADO Field slot per column. Every typed property passes its slot to GetField
	''' together with the column name.
	''' </summary>
	Private Class MyFields

		Public Property Id_idc As Field
		Public Property Empresa_pcb As Field
		Public Property Num_pcb As Field
		Public Property NumIntermediario_idc As Field
		Public Property Status_idc As Field
		Public Property UrlWebHook_idc As Field
		Public Property LogoImpressaoBoleto_idc As Field
		Public Property CapTarifa_idc As Field
		Public Property CodCategFinan_idc As Field
		Public Property QtdeDiasBaixaBoleto_idc As Field
		Public Property QtdeDiasBaixaBoletoAvulso_idc As Field
		Public Property LayoutImpressao_idc As Field

	End Class

	''' <summary>
	''' Created with the entity and not reassigned anywhere in this class, so each entity keeps its
	''' own set of slots.
	''' </summary>
	Private fields As New MyFields()

End Class
