' Maps the AcompExeOrcamento table onto an ADODB-backed entity. Typed and string properties read
' and write the current row's columns, and the command overrides build the INSERT, UPDATE and
' DELETE text the base class asks for. Query building goes through three lazily created helpers
' that all feed the base Query: Where and Aggregate register one parameter per column on first
' read, and Joins registers a JoinsProxy whose JoinClause wrappers add join conditions keyed by
' column name. AddNew, Insert and Alter validate the two string columns before handing the Info to
' the base class, and Delete also removes the matching row from the loaded set. The key is
' CodAcomp_AcOrc, Contrato_AcOrc and Empresa_AcOrc, listed in that order in GetPrimaryKeyFields,
' GetDeleteCommand and LoadByPrimaryKey.
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic

Public MustInherit Class _AcompExeOrcamento
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Public Sub New()
		' QuerySource is the table name placed in the INSERT, DELETE and SELECT texts below and
		' the source passed when a where parameter is registered, so changing it retargets all of
		' them at once.
		Me.QuerySource = "AcompExeOrcamento"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#Region "Where Clause"
	''' <summary>
	''' Builds filter conditions on the owning entity's Query. Each column property creates its
	''' WhereParameter on first read, registers it, and returns that same object afterwards, so
	''' reading Where.Contrato_AcOrc twice leaves one registered condition rather than two.
	''' </summary>
	<ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created once per WhereClause and reused; it holds only a back reference to this clause.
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
		''' Unlike the cached properties of WhereClause, every read here builds a new WhereParameter
		''' and registers it again, so reading TearOff.MesPl_AcOrc twice puts two conditions on the
		''' same column into the query.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_AcOrc() As WhereParameter
				Get
					' Pairs the column name with a freshly built ADODB parameter of the matching
					' type, using the Equal operand.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_AcOrc, Parameters.Empresa_AcOrc, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading the property adds
					' the condition, tagged with QuerySource.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_AcOrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_AcOrc, Parameters.Contrato_AcOrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodAcomp_AcOrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodAcomp_AcOrc, Parameters.CodAcomp_AcOrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_AcOrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_AcOrc, Parameters.Item_AcOrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Servico_AcOrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Servico_AcOrc, Parameters.Servico_AcOrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MesPl_AcOrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.MesPl_AcOrc, Parameters.MesPl_AcOrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOrca_AcOrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOrca_AcOrc, Parameters.NumOrca_AcOrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPas_AcOrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPas_AcOrc, Parameters.NumPas_AcOrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Through _clause the tear-off reaches the entity whose Query receives the parameters.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read delegates to the tear-off, which registers the condition; the result is
		''' cached in _Empresa_AcOrc_W, so later reads return it without registering again. The
		''' other column properties below follow the same pattern.
		''' </summary>
		Public ReadOnly Property Empresa_AcOrc() As WhereParameter 
			Get
				If _Empresa_AcOrc_W Is Nothing Then
					_Empresa_AcOrc_W = TearOff.Empresa_AcOrc
				End If
				Return _Empresa_AcOrc_W
			End Get
		End Property

		Public ReadOnly Property Contrato_AcOrc() As WhereParameter 
			Get
				If _Contrato_AcOrc_W Is Nothing Then
					_Contrato_AcOrc_W = TearOff.Contrato_AcOrc
				End If
				Return _Contrato_AcOrc_W
			End Get
		End Property

		Public ReadOnly Property CodAcomp_AcOrc() As WhereParameter 
			Get
				If _CodAcomp_AcOrc_W Is Nothing Then
					_CodAcomp_AcOrc_W = TearOff.CodAcomp_AcOrc
				End If
				Return _CodAcomp_AcOrc_W
			End Get
		End Property

		Public ReadOnly Property Item_AcOrc() As WhereParameter 
			Get
				If _Item_AcOrc_W Is Nothing Then
					_Item_AcOrc_W = TearOff.Item_AcOrc
				End If
				Return _Item_AcOrc_W
			End Get
		End Property

		Public ReadOnly Property Servico_AcOrc() As WhereParameter 
			Get
				If _Servico_AcOrc_W Is Nothing Then
					_Servico_AcOrc_W = TearOff.Servico_AcOrc
				End If
				Return _Servico_AcOrc_W
			End Get
		End Property

		Public ReadOnly Property MesPl_AcOrc() As WhereParameter 
			Get
				If _MesPl_AcOrc_W Is Nothing Then
					_MesPl_AcOrc_W = TearOff.MesPl_AcOrc
				End If
				Return _MesPl_AcOrc_W
			End Get
		End Property

		Public ReadOnly Property NumOrca_AcOrc() As WhereParameter 
			Get
				If _NumOrca_AcOrc_W Is Nothing Then
					_NumOrca_AcOrc_W = TearOff.NumOrca_AcOrc
				End If
				Return _NumOrca_AcOrc_W
			End Get
		End Property

		Public ReadOnly Property NumPas_AcOrc() As WhereParameter 
			Get
				If _NumPas_AcOrc_W Is Nothing Then
					_NumPas_AcOrc_W = TearOff.NumPas_AcOrc
				End If
				Return _NumPas_AcOrc_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column; Nothing means this clause has not registered a condition for
		''' the column since it was created or since the last WhereClauseReset.
		''' </summary>
		Private _Empresa_AcOrc_W as WhereParameter = Nothing
		Private _Contrato_AcOrc_W as WhereParameter = Nothing
		Private _CodAcomp_AcOrc_W as WhereParameter = Nothing
		Private _Item_AcOrc_W as WhereParameter = Nothing
		Private _Servico_AcOrc_W as WhereParameter = Nothing
		Private _MesPl_AcOrc_W as WhereParameter = Nothing
		Private _NumOrca_AcOrc_W as WhereParameter = Nothing
		Private _NumPas_AcOrc_W as WhereParameter = Nothing

		''' <summary>
		''' Clears every cached slot and then flushes the Query's where parameters, so the next
		''' property read registers a fresh condition. Clearing only the slots would leave the old
		''' conditions in the query while new reads added more.
		''' </summary>
		Public Sub WhereClauseReset()

		Me._Empresa_AcOrc_W = Nothing
		Me._Contrato_AcOrc_W = Nothing
		Me._CodAcomp_AcOrc_W = Nothing
		Me._Item_AcOrc_W = Nothing
		Me._Servico_AcOrc_W = Nothing
		Me._MesPl_AcOrc_W = Nothing
		Me._NumOrca_AcOrc_W = Nothing
		Me._NumPas_AcOrc_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The owning entity: its Query collects the conditions and its QuerySource names their
		''' table.
		''' </summary>
		Private _entity As BusinessEntity
		private _tearOff As TearOffWhereParameter
    End Class

	''' <summary>
	''' One WhereClause per entity, created on first use with Me as owner, so all conditions built
	''' through it accumulate on this entity's Query.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
	   End Get
	End Property
	
	Private _whereClause as WhereClause = Nothing		
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregate parameters: cached per-column properties register once,
	''' TearOff properties register on every read, and AggregateClauseReset flushes them.
	''' AddAggregateParameter receives no QuerySource, unlike the where registration.
	''' </summary>
	<ComVisible(False)>
	Public class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Empresa_AcOrc() As AggregateParameter
			Get
				' Builds an AggregateParameter from the column name and a new ADODB parameter and
				' adds it to the Query on every read.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_AcOrc, Parameters.Empresa_AcOrc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_AcOrc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_AcOrc, Parameters.Contrato_AcOrc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodAcomp_AcOrc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodAcomp_AcOrc, Parameters.CodAcomp_AcOrc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Item_AcOrc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_AcOrc, Parameters.Item_AcOrc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Servico_AcOrc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Servico_AcOrc, Parameters.Servico_AcOrc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property MesPl_AcOrc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesPl_AcOrc, Parameters.MesPl_AcOrc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumOrca_AcOrc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOrca_AcOrc, Parameters.NumOrca_AcOrc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumPas_AcOrc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPas_AcOrc, Parameters.NumPas_AcOrc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached like its WhereClause counterpart; only the first read reaches the tear-off and
		''' registers.
		''' </summary>
		Public ReadOnly Property Empresa_AcOrc() As AggregateParameter 
			Get
				If _Empresa_AcOrc_W Is Nothing Then
					_Empresa_AcOrc_W = TearOff.Empresa_AcOrc
				End If
				Return _Empresa_AcOrc_W
			End Get
		End Property

		Public ReadOnly Property Contrato_AcOrc() As AggregateParameter 
			Get
				If _Contrato_AcOrc_W Is Nothing Then
					_Contrato_AcOrc_W = TearOff.Contrato_AcOrc
				End If
				Return _Contrato_AcOrc_W
			End Get
		End Property

		Public ReadOnly Property CodAcomp_AcOrc() As AggregateParameter 
			Get
				If _CodAcomp_AcOrc_W Is Nothing Then
					_CodAcomp_AcOrc_W = TearOff.CodAcomp_AcOrc
				End If
				Return _CodAcomp_AcOrc_W
			End Get
		End Property

		Public ReadOnly Property Item_AcOrc() As AggregateParameter 
			Get
				If _Item_AcOrc_W Is Nothing Then
					_Item_AcOrc_W = TearOff.Item_AcOrc
				End If
				Return _Item_AcOrc_W
			End Get
		End Property

		Public ReadOnly Property Servico_AcOrc() As AggregateParameter 
			Get
				If _Servico_AcOrc_W Is Nothing Then
					_Servico_AcOrc_W = TearOff.Servico_AcOrc
				End If
				Return _Servico_AcOrc_W
			End Get
		End Property

		Public ReadOnly Property MesPl_AcOrc() As AggregateParameter 
			Get
				If _MesPl_AcOrc_W Is Nothing Then
					_MesPl_AcOrc_W = TearOff.MesPl_AcOrc
				End If
				Return _MesPl_AcOrc_W
			End Get
		End Property

		Public ReadOnly Property NumOrca_AcOrc() As AggregateParameter 
			Get
				If _NumOrca_AcOrc_W Is Nothing Then
					_NumOrca_AcOrc_W = TearOff.NumOrca_AcOrc
				End If
				Return _NumOrca_AcOrc_W
			End Get
		End Property

		Public ReadOnly Property NumPas_AcOrc() As AggregateParameter 
			Get
				If _NumPas_AcOrc_W Is Nothing Then
					_NumPas_AcOrc_W = TearOff.NumPas_AcOrc
				End If
				Return _NumPas_AcOrc_W
			End Get
		End Property

		Private _Empresa_AcOrc_W as AggregateParameter = Nothing
		Private _Contrato_AcOrc_W as AggregateParameter = Nothing
		Private _CodAcomp_AcOrc_W as AggregateParameter = Nothing
		Private _Item_AcOrc_W as AggregateParameter = Nothing
		Private _Servico_AcOrc_W as AggregateParameter = Nothing
		Private _MesPl_AcOrc_W as AggregateParameter = Nothing
		Private _NumOrca_AcOrc_W as AggregateParameter = Nothing
		Private _NumPas_AcOrc_W as AggregateParameter = Nothing

		''' <summary>
		''' Drops the cached aggregate slots and flushes the Query's aggregate parameters; the where
		''' slots are not touched.
		''' </summary>
		Public Sub AggregateClauseReset()

		Me._Empresa_AcOrc_W = Nothing
		Me._Contrato_AcOrc_W = Nothing
		Me._CodAcomp_AcOrc_W = Nothing
		Me._Item_AcOrc_W = Nothing
		Me._Servico_AcOrc_W = Nothing
		Me._MesPl_AcOrc_W = Nothing
		Me._NumOrca_AcOrc_W = Nothing
		Me._NumPas_AcOrc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		private _tearOff As TearOffAggregateParameter
	End Class

	
	''' <summary>
	''' Created lazily like Where and bound to the same entity, so aggregates and filters feed one
	''' Query.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If (_aggregateClause Is Nothing) Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
	   End Get
	End Property
	
	Private _aggregateClause as AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Lists every parameter from CreateParameters as a bracketed column and pairs each with a
	''' positional ? marker, so values bind by position in cmd.Parameters. With the eight parameters
	''' the text becomes INSERT INTO [AcompExeOrcamento]
	''' ([Empresa_AcOrc],[Contrato_AcOrc],...,[NumPas_AcOrc]) VALUES (?,?,?,?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = new CommandClass()
		Dim strColumnsList As StringBuilder = new StringBuilder()
		Dim strParameterList As StringBuilder = new StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		For Each p as Parameter In cmd.Parameters
			strColumnsList.Append("[")
			' Parameter names carry an @ prefix; stripping it turns @Item_AcOrc into the column
			' name Item_AcOrc.
			strColumnsList.Append(p.Name.Replace("@", ""))
			strColumnsList.Append("],")
			strParameterList.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma the loop leaves. It needs at least one
		' parameter, because with none the length would be -1 and ToString would throw;
		' CreateParameters always appends eight.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, strColumnsList.ToString(0, strColumnsList.Length - 1), strParameterList.ToString(0, strParameterList.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' The column parameters come from CreateParameters, as for insert, and the base GetSQLUpdate
	''' turns that collection into the UPDATE text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command


		Dim cmd As UAUADODB.Command = new CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function	

	''' <summary>
	''' Appends only the three key parameters, then starts the text with what
	''' CriaDeclaracaoParametros produces for them, followed by a DELETE restricted by
	''' GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sqlwhere As System.Text.StringBuilder = new System.Text.StringBuilder()
		Dim cmd As UAUADODB.Command = new CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' This order matches GetPrimaryKeyFields and LoadByPrimaryKey; keep the three in step when
		' the key changes.
		cmd.Parameters.Append(Parameters.CodAcomp_AcOrc)
		cmd.Parameters.Append(Parameters.Contrato_AcOrc)
		cmd.Parameters.Append(Parameters.Empresa_AcOrc)
		cmd.CommandText =  UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "]" & " WHERE " & Me.GetWherePrimaryKey()
		Return cmd

	End Function


	''' <summary>
	''' Fixes the column order for insert and update. GetInsertCommand derives both its column list
	''' and its ? markers from this sequence, so reordering here reorders both sides of the INSERT
	''' together.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.Empresa_AcOrc)
		cmd.Parameters.Append(Parameters.Contrato_AcOrc)
		cmd.Parameters.Append(Parameters.CodAcomp_AcOrc)
		cmd.Parameters.Append(Parameters.Item_AcOrc)
		cmd.Parameters.Append(Parameters.Servico_AcOrc)
		cmd.Parameters.Append(Parameters.MesPl_AcOrc)
		cmd.Parameters.Append(Parameters.NumOrca_AcOrc)
		cmd.Parameters.Append(Parameters.NumPas_AcOrc)
	End Sub

	''' <summary>
	''' The three key columns, CodAcomp_AcOrc first and Empresa_AcOrc last; GetDeleteCommand and
	''' LoadByPrimaryKey supply their parameters in this same order.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() {ColumnNames.CodAcomp_AcOrc, ColumnNames.Contrato_AcOrc, ColumnNames.Empresa_AcOrc}

	End Function

    ''' <summary>
    ''' Positions the cursor by counting steps from the first row. An Index of 0 or below goes to
    ''' the first row. Index 2 rewinds and steps twice, landing on the third row. An Index equal to
    ''' or beyond RowCount steps RowCount - 1 times and so ends on the last row. Every call starts
    ''' again from the first row, so the cost grows with Index.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An empty set enters this branch for any Index of 0 or more. The loop bound RowCount - 2
        ' is then -2, so the loop runs no times and the cursor stays where Rewind leaves it.
        If (Index >= Me.RowCount()) Then

            Me.Rewind()
            For n As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

            Return

        End If

        If (Index <= 0) Then

            Me.Rewind()

        Else

            Me.Rewind()
            ' With Index 3 the loop runs n = 0 to 2, which is three MoveNext calls from the first
            ' row, ending on the fourth row.
            For n As Integer = 0 To Index - 1
                Me.MoveNext()
            Next

        End If

    End Sub

	''' <summary>
	''' The proxy is created once and handed to Query.SetJoins at that moment, so joins added to it
	''' afterwards are already attached to the query; later reads return the same proxy without
	''' calling SetJoins again.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		get 
			if _joins Is Nothing Then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	
	Private _joins As JoinsProxy = Nothing
	
	''' <summary>
	''' Every read calls CriaADODBAParameter again and nothing is cached here. The names carry the @
	''' prefix that GetInsertCommand and AddJoinCondition strip to recover column names.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters
				
		Public	Shared ReadOnly Property Empresa_AcOrc As Parameter
			Get
				' Empresa_AcOrc is the only SmallInt column, matching the Short type of the
				' Empresa_AcOrc property and of the Empresa_AcOrc argument of LoadByPrimaryKey and
				' Delete.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_AcOrc", SqlDbType.SmallInt, 0)
			End Get
		End Property
			
		Public	Shared ReadOnly Property Contrato_AcOrc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_AcOrc", SqlDbType.Int, 0)
			End Get
		End Property
			
		Public	Shared ReadOnly Property CodAcomp_AcOrc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodAcomp_AcOrc", SqlDbType.Int, 0)
			End Get
		End Property
			
		Public	Shared ReadOnly Property Item_AcOrc As Parameter
			Get
				' The two VarChar parameters pass their sizes, 50 here and 10 for Servico_AcOrc;
				' the other types pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@Item_AcOrc", SqlDbType.VarChar, 50)
			End Get
		End Property
			
		Public	Shared ReadOnly Property Servico_AcOrc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Servico_AcOrc", SqlDbType.VarChar, 10)
			End Get
		End Property
			
		Public	Shared ReadOnly Property MesPl_AcOrc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@MesPl_AcOrc", SqlDbType.DateTime, 0)
			End Get
		End Property
			
		Public	Shared ReadOnly Property NumOrca_AcOrc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumOrca_AcOrc", SqlDbType.Int, 0)
			End Get
		End Property
			
		Public	Shared ReadOnly Property NumPas_AcOrc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPas_AcOrc", SqlDbType.Int, 0)
			End Get
		End Property
	End Class

	''' <summary>
	''' Wraps one JoinParameter from the proxy and adds conditions to its JoinConditions dictionary,
	''' which is keyed by column name. The per-column properties cache what they return, but
	''' JoinsProxy builds a new JoinClause on each lookup, so that cache lasts only as long as the
	''' caller keeps the wrapper; the dictionary keeps the conditions across wrappers.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' Built once per JoinClause, over the same JoinParameter the clause wraps.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "JoinParameter TearOff's"
		''' <summary>
		''' Each property looks its column up in JoinConditions first and only creates and adds a
		''' condition when none exists, so repeated reads, even through different JoinClause
		''' wrappers, return the one stored condition.
		''' </summary>
		<ComVisible(False)>	
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Empresa_AcOrc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				' The key tested here and the ColumnNames constant used to fetch the entry are the
				' same text, so the check and the fetch agree.
				If (_clause.JoinConditions.ContainsKey("Empresa_AcOrc")) Then
					where = _clause.JoinConditions(ColumnNames.Empresa_AcOrc)
				Else
					' New conditions compare with Equal, pass an empty string and Nothing for the
					' other arguments, and name AcompExeOrcamento as their table.
					where = New JoinCondition(ColumnNames.Empresa_AcOrc, Parameters.Empresa_AcOrc, "", WhereParameter.Operand.Equal, False, Nothing, "AcompExeOrcamento")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_AcOrc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (_clause.JoinConditions.ContainsKey("Contrato_AcOrc")) Then
					where = _clause.JoinConditions(ColumnNames.Contrato_AcOrc)
				Else
					where = New JoinCondition(ColumnNames.Contrato_AcOrc, Parameters.Contrato_AcOrc, "", WhereParameter.Operand.Equal, False, Nothing, "AcompExeOrcamento")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property CodAcomp_AcOrc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (_clause.JoinConditions.ContainsKey("CodAcomp_AcOrc")) Then
					where = _clause.JoinConditions(ColumnNames.CodAcomp_AcOrc)
				Else
					where = New JoinCondition(ColumnNames.CodAcomp_AcOrc, Parameters.CodAcomp_AcOrc, "", WhereParameter.Operand.Equal, False, Nothing, "AcompExeOrcamento")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property Item_AcOrc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (_clause.JoinConditions.ContainsKey("Item_AcOrc")) Then
					where = _clause.JoinConditions(ColumnNames.Item_AcOrc)
				Else
					where = New JoinCondition(ColumnNames.Item_AcOrc, Parameters.Item_AcOrc, "", WhereParameter.Operand.Equal, False, Nothing, "AcompExeOrcamento")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property Servico_AcOrc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (_clause.JoinConditions.ContainsKey("Servico_AcOrc")) Then
					where = _clause.JoinConditions(ColumnNames.Servico_AcOrc)
				Else
					where = New JoinCondition(ColumnNames.Servico_AcOrc, Parameters.Servico_AcOrc, "", WhereParameter.Operand.Equal, False, Nothing, "AcompExeOrcamento")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property MesPl_AcOrc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (_clause.JoinConditions.ContainsKey("MesPl_AcOrc")) Then
					where = _clause.JoinConditions(ColumnNames.MesPl_AcOrc)
				Else
					where = New JoinCondition(ColumnNames.MesPl_AcOrc, Parameters.MesPl_AcOrc, "", WhereParameter.Operand.Equal, False, Nothing, "AcompExeOrcamento")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property NumOrca_AcOrc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (_clause.JoinConditions.ContainsKey("NumOrca_AcOrc")) Then
					where = _clause.JoinConditions(ColumnNames.NumOrca_AcOrc)
				Else
					where = New JoinCondition(ColumnNames.NumOrca_AcOrc, Parameters.NumOrca_AcOrc, "", WhereParameter.Operand.Equal, False, Nothing, "AcompExeOrcamento")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property NumPas_AcOrc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If (_clause.JoinConditions.ContainsKey("NumPas_AcOrc")) Then
					where = _clause.JoinConditions(ColumnNames.NumPas_AcOrc)
				Else
					where = New JoinCondition(ColumnNames.NumPas_AcOrc, Parameters.NumPas_AcOrc, "", WhereParameter.Operand.Equal, False, Nothing, "AcompExeOrcamento")
					_clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Caches the condition from the tear-off. Because the tear-off already reuses entries in
		''' JoinConditions, this cache only saves the dictionary lookup on later reads.
		''' </summary>
		Public ReadOnly Property Empresa_AcOrc() As JoinCondition 
			Get
				If _Empresa_AcOrc_J Is Nothing Then
					_Empresa_AcOrc_J = TearOff.Empresa_AcOrc
				End If
				Return _Empresa_AcOrc_J
			End Get
		End Property

		Public ReadOnly Property Contrato_AcOrc() As JoinCondition 
			Get
				If _Contrato_AcOrc_J Is Nothing Then
					_Contrato_AcOrc_J = TearOff.Contrato_AcOrc
				End If
				Return _Contrato_AcOrc_J
			End Get
		End Property

		Public ReadOnly Property CodAcomp_AcOrc() As JoinCondition 
			Get
				If _CodAcomp_AcOrc_J Is Nothing Then
					_CodAcomp_AcOrc_J = TearOff.CodAcomp_AcOrc
				End If
				Return _CodAcomp_AcOrc_J
			End Get
		End Property

		Public ReadOnly Property Item_AcOrc() As JoinCondition 
			Get
				If _Item_AcOrc_J Is Nothing Then
					_Item_AcOrc_J = TearOff.Item_AcOrc
				End If
				Return _Item_AcOrc_J
			End Get
		End Property

		Public ReadOnly Property Servico_AcOrc() As JoinCondition 
			Get
				If _Servico_AcOrc_J Is Nothing Then
					_Servico_AcOrc_J = TearOff.Servico_AcOrc
				End If
				Return _Servico_AcOrc_J
			End Get
		End Property

		Public ReadOnly Property MesPl_AcOrc() As JoinCondition 
			Get
				If _MesPl_AcOrc_J Is Nothing Then
					_MesPl_AcOrc_J = TearOff.MesPl_AcOrc
				End If
				Return _MesPl_AcOrc_J
			End Get
		End Property

		Public ReadOnly Property NumOrca_AcOrc() As JoinCondition 
			Get
				If _NumOrca_AcOrc_J Is Nothing Then
					_NumOrca_AcOrc_J = TearOff.NumOrca_AcOrc
				End If
				Return _NumOrca_AcOrc_J
			End Get
		End Property

		Public ReadOnly Property NumPas_AcOrc() As JoinCondition 
			Get
				If _NumPas_AcOrc_J Is Nothing Then
					_NumPas_AcOrc_J = TearOff.NumPas_AcOrc
				End If
				Return _NumPas_AcOrc_J
			End Get
		End Property

		''' <summary>
		''' Cache slots for the per-column join conditions; ClearJoinConditions empties them
		''' together with the dictionary.
		''' </summary>
		Private _Empresa_AcOrc_J as JoinCondition = Nothing
		Private _Contrato_AcOrc_J as JoinCondition = Nothing
		Private _CodAcomp_AcOrc_J as JoinCondition = Nothing
		Private _Item_AcOrc_J as JoinCondition = Nothing
		Private _Servico_AcOrc_J as JoinCondition = Nothing
		Private _MesPl_AcOrc_J as JoinCondition = Nothing
		Private _NumOrca_AcOrc_J as JoinCondition = Nothing
		Private _NumPas_AcOrc_J as JoinCondition = Nothing

		''' <summary>
		''' Forwards the column to the JoinParameter as a result column taken from the joined table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)

			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)

		End Sub

		Public Sub ClearResultColumn()

			_joinparameter.ClearResultColumnFromJoinedTable()

		End Sub

		''' <summary>
		''' Clearing the dictionary without the slots would leave the properties returning
		''' conditions that are no longer part of the join. This resets both, so the next read
		''' recreates and re-adds each condition.
		''' </summary>
		Protected Sub ClearJoinConditions()

			_joinparameter.JoinConditions.Clear()
			_Empresa_AcOrc_J = Nothing
			_Contrato_AcOrc_J = Nothing
			_CodAcomp_AcOrc_J = Nothing
			_Item_AcOrc_J = Nothing
			_Servico_AcOrc_J = Nothing
			_MesPl_AcOrc_J = Nothing
			_NumOrca_AcOrc_J = Nothing
			_NumPas_AcOrc_J = Nothing

		End Sub

		''' <summary>
		''' Adds a condition on ColumnParameter's column, or returns the existing one when that
		''' column name is already a key. In the latter case the existing condition comes back
		''' unchanged and Operand is not applied.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim ColumnName As String

			' Without a source clause the key is the bare column name, so @Contrato_AcOrc gives
			' Contrato_AcOrc. With a source whose alias is A it becomes [A].[Contrato_AcOrc], so
			' the same column from two aliases yields two distinct keys.
			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & "." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim join As JoinCondition

			If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then

				join = _joinparameter.JoinConditions(ColumnName)
			Else

				' Unlike the tear-off properties, which pass the table name AcompExeOrcamento,
				' these conditions pass Nothing in that position.
				join = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(join)
			End If

			Return join

		End Function

			Private _joinparameter as JoinParameter
			Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' Registered with the Query by the Joins property; its indexer turns stored join parameters
	''' into JoinClause wrappers.
	''' </summary>
	<ComVisible(False)>
	Public class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter
		Public Sub New()
		End Sub


		''' <summary>
		''' Returns Nothing for an alias not in the list, so callers must test the result before
		''' use. Otherwise each call wraps the stored JoinParameter in a new JoinClause.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

#Region "ColumnNames"
	''' <summary>
	''' Column names as constants, equal to the parameter names without the @ prefix. The join
	''' tear-off keys, the null checks in GetInfoData and the s_ properties all look columns up by
	''' these strings.
	''' </summary>
	<ComVisible(False)>
    Public Class ColumnNames

		Public Const Empresa_AcOrc As String = "Empresa_AcOrc"
		Public Const Contrato_AcOrc As String = "Contrato_AcOrc"
		Public Const CodAcomp_AcOrc As String = "CodAcomp_AcOrc"
		Public Const Item_AcOrc As String = "Item_AcOrc"
		Public Const Servico_AcOrc As String = "Servico_AcOrc"
		Public Const MesPl_AcOrc As String = "MesPl_AcOrc"
		Public Const NumOrca_AcOrc As String = "NumOrca_AcOrc"
		Public Const NumPas_AcOrc As String = "NumPas_AcOrc"

	End Class
#End Region		
	
#Region "MyFields"
	''' <summary>
	''' One Field slot per column; each typed property hands its slot, together with the column
	''' name, to GetField.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_AcOrc As Field
		Public Property Contrato_AcOrc As Field
		Public Property CodAcomp_AcOrc As Field
		Public Property Item_AcOrc As Field
		Public Property Servico_AcOrc As Field
		Public Property MesPl_AcOrc As Field
		Public Property NumOrca_AcOrc As Field
		Public Property NumPas_AcOrc As Field

    End Class
#End Region	

	''' <summary>
	''' Each entity instance owns its own MyFields, so the Field slots are not shared between
	''' entities.
	''' </summary>
	Private fields As New MyFields()

	''' <summary>
	''' AddNew, Insert and Alter all validate through here. It runs only the not-null check, and the
	''' bare Throw rethrows the exception while keeping its stack trace.
	''' </summary>
	Private sub ValidaDados(objAcompExeOrcamentoInfo As AcompExeOrcamentoInfo)
		Try
			ValidaDadosNotNull(objAcompExeOrcamentoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private sub ValidaDELETE(ByVal CodAcomp_AcOrc As Integer,ByVal Contrato_AcOrc As Integer,ByVal Empresa_AcOrc As Short)
	End Sub

	''' <summary>
	''' Only Item_AcOrc and Servico_AcOrc are checked. An Info that is itself Nothing fails with a
	''' NullReferenceException on the first property read, not with ExceptionValoresInvalidos.
	''' </summary>
	Private sub ValidaDadosNotNull(objAcompExeOrcamentoInfo As AcompExeOrcamentoInfo)

		Dim camposNull As String = ""
		Try

			' Names accumulate with trailing commas: if both are Nothing the list is
			' Item_AcOrc,Servico_AcOrc, and that whole string goes to the exception. An empty
			' string is not Nothing, so it passes this check.
			If objAcompExeOrcamentoInfo.Item_AcOrc Is Nothing Then camposNull = camposNull & "Item_AcOrc,"
			If objAcompExeOrcamentoInfo.Servico_AcOrc Is Nothing Then camposNull = camposNull & "Servico_AcOrc,"

			If camposNull <> "" Then
				Throw New ExceptionValoresInvalidos("",camposNull)
			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' With rows loaded, FindByPrimaryKey looks for the Info's key first, and a new row is added
	''' only when that leaves the view at EOF; otherwise the assignments below overwrite the row
	''' found. With no rows loaded it always adds.
	''' </summary>
	Public Overloads Sub AddNew(objAcompExeOrcamentoInfo As AcompExeOrcamentoInfo)
		Try
			ValidaDados(objAcompExeOrcamentoInfo)	

			If Me.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objAcompExeOrcamentoInfo)
				If (Me.DefaultView.EOF) Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Key and string columns are copied as they stand. The three remaining columns follow
			' the Info's null flags, so a null on the Info becomes a null in the row rather than a
			' default value.
			Me.Empresa_AcOrc = objAcompExeOrcamentoInfo.Empresa_AcOrc	
			Me.Contrato_AcOrc = objAcompExeOrcamentoInfo.Contrato_AcOrc	
			Me.CodAcomp_AcOrc = objAcompExeOrcamentoInfo.CodAcomp_AcOrc	
			Me.Item_AcOrc = objAcompExeOrcamentoInfo.Item_AcOrc	
			Me.Servico_AcOrc = objAcompExeOrcamentoInfo.Servico_AcOrc	
			If objAcompExeOrcamentoInfo.IsColumnNull(objAcompExeOrcamentoInfo.ColumnNames.MesPl_AcOrc) Then
				Me.SetColumnNull(objAcompExeOrcamentoInfo.ColumnNames.MesPl_AcOrc)
			Else
				Me.MesPl_AcOrc = objAcompExeOrcamentoInfo.MesPl_AcOrc
			End If
			If objAcompExeOrcamentoInfo.IsColumnNull(objAcompExeOrcamentoInfo.ColumnNames.NumOrca_AcOrc) Then
				Me.SetColumnNull(objAcompExeOrcamentoInfo.ColumnNames.NumOrca_AcOrc)
			Else
				Me.NumOrca_AcOrc = objAcompExeOrcamentoInfo.NumOrca_AcOrc
			End If
			If objAcompExeOrcamentoInfo.IsColumnNull(objAcompExeOrcamentoInfo.ColumnNames.NumPas_AcOrc) Then
				Me.SetColumnNull(objAcompExeOrcamentoInfo.ColumnNames.NumPas_AcOrc)
			Else
				Me.NumPas_AcOrc = objAcompExeOrcamentoInfo.NumPas_AcOrc
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs first and throws before MyBase.Insert is reached, so an Info whose
	''' Item_AcOrc or Servico_AcOrc is Nothing never gets to the base class.
	''' </summary>
	Public Overloads Sub Insert(objAcompExeOrcamentoInfo As AcompExeOrcamentoInfo)
		Try
			ValidaDados(objAcompExeOrcamentoInfo)
			MyBase.Insert(objAcompExeOrcamentoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same sequence as Insert: validation first, then the base Alter.
	''' </summary>
	Public Overloads Sub Alter(objAcompExeOrcamentoInfo As AcompExeOrcamentoInfo)
		Try
			ValidaDados(objAcompExeOrcamentoInfo)
			MyBase.Alter(objAcompExeOrcamentoInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Builds an Info holding only the three key values and forwards it to the Info overload; the
	''' other columns of that Info keep their defaults.
	''' </summary>
	Public Overloads sub Delete(ByVal CodAcomp_AcOrc As Integer, ByVal Contrato_AcOrc As Integer, ByVal Empresa_AcOrc As Short)

		Try
			ValidaDELETE(CodAcomp_AcOrc,Contrato_AcOrc,Empresa_AcOrc)
			Dim objAcompExeOrcamentoInfo As AcompExeOrcamentoInfo = new AcompExeOrcamentoInfo()
			objAcompExeOrcamentoInfo.CodAcomp_AcOrc = CodAcomp_AcOrc
			objAcompExeOrcamentoInfo.Contrato_AcOrc = Contrato_AcOrc
			objAcompExeOrcamentoInfo.Empresa_AcOrc = Empresa_AcOrc
			Delete(objAcompExeOrcamentoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' MyBase.Delete receives the Info first. Afterwards, if rows are loaded, the row with the same
	''' key is also removed from the loaded set.
	''' </summary>
	Public Overloads Sub Delete(objAcompExeOrcamentoInfo As AcompExeOrcamentoInfo)

		Dim myEntity As New AcompExeOrcamento()
		Try
			ValidaDELETE(objAcompExeOrcamentoInfo.CodAcomp_AcOrc, objAcompExeOrcamentoInfo.Contrato_AcOrc, objAcompExeOrcamentoInfo.Empresa_AcOrc)
			MyBase.Delete(objAcompExeOrcamentoInfo)

			' With nothing loaded there is no local row to remove, so the cursor handling is
			' skipped.
			If Me.RowCount <> 0 Then	
				' FindByPrimaryKey and the row delete move the cursor; ArmazenarPosicaoEFiltro
				' before them and RestaurarPosicaoFiltro after them bracket that movement.
				Me.ArmazenarPosicaoEFiltro()
	
				' The search uses a fresh Info carrying only the key columns, not the caller's
				' Info.
				Dim wi As New AcompExeOrcamentoInfo()
						
					wi.CodAcomp_AcOrc = objAcompExeOrcamentoInfo.CodAcomp_AcOrc
					wi.Contrato_AcOrc = objAcompExeOrcamentoInfo.Contrato_AcOrc
					wi.Empresa_AcOrc = objAcompExeOrcamentoInfo.Empresa_AcOrc
				MyBase.FindByPrimaryKey(wi)
				
				' EOF after the search means no loaded row has that key, and nothing is removed
				' locally.
				If (Not(Me.DefaultView.EOF)) Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' Both the delete and AcceptChanges act only on the current row, the one
					' FindByPrimaryKey positioned on.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
	
				Me.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try		

	End Sub

	''' <summary>
	''' Copies the current row into a new Info. With no current row (BOF or EOF, as in an empty
	''' set), the Info comes back with its defaults. Columns that are null in the row are left
	''' unset on the Info rather than copied.
	''' </summary>
	Public Function GetInfoData() As AcompExeOrcamentoInfo

		Dim objAcompExeOrcamentoInfo As AcompExeOrcamentoInfo = New AcompExeOrcamentoInfo()	
		If Not (Me.DefaultView.EOF = True OrElse Me.DefaultView.BOF = True) Then
			' Key and string columns are copied without a null check; only the last three columns
			' are tested.
			objAcompExeOrcamentoInfo.Empresa_AcOrc = Me.Empresa_AcOrc	
			objAcompExeOrcamentoInfo.Contrato_AcOrc = Me.Contrato_AcOrc	
			objAcompExeOrcamentoInfo.CodAcomp_AcOrc = Me.CodAcomp_AcOrc	
			objAcompExeOrcamentoInfo.Item_AcOrc = Me.Item_AcOrc	
			objAcompExeOrcamentoInfo.Servico_AcOrc = Me.Servico_AcOrc	
			If Not Me.IsColumnNull(ColumnNames.MesPl_AcOrc) Then
				objAcompExeOrcamentoInfo.MesPl_AcOrc = Me.MesPl_AcOrc
			End If
			If Not Me.IsColumnNull(ColumnNames.NumOrca_AcOrc) Then
				objAcompExeOrcamentoInfo.NumOrca_AcOrc = Me.NumOrca_AcOrc
			End If
			If Not Me.IsColumnNull(ColumnNames.NumPas_AcOrc) Then
				objAcompExeOrcamentoInfo.NumPas_AcOrc = Me.NumPas_AcOrc
			End If
		End If

		Return objAcompExeOrcamentoInfo
	End Function

	''' <summary>
	''' Typed column properties read and write the current row through GetField with the column's
	''' MyFields slot; the s_ properties further down wrap them to add string conversion and null
	''' handling.
	''' </summary>
	Public Overridable Property Empresa_AcOrc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_AcOrc, "Empresa_AcOrc"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Empresa_AcOrc, "Empresa_AcOrc"), value)
		End Set
	End Property


	Public Overridable Property Contrato_AcOrc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_AcOrc, "Contrato_AcOrc"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Contrato_AcOrc, "Contrato_AcOrc"), value)
		End Set
	End Property


	Public Overridable Property CodAcomp_AcOrc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodAcomp_AcOrc, "CodAcomp_AcOrc"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.CodAcomp_AcOrc, "CodAcomp_AcOrc"), value)
		End Set
	End Property


	Public Overridable Property Item_AcOrc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Item_AcOrc, "Item_AcOrc"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Item_AcOrc, "Item_AcOrc"), value)
		End Set
	End Property


	Public Overridable Property Servico_AcOrc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Servico_AcOrc, "Servico_AcOrc"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Servico_AcOrc, "Servico_AcOrc"), value)
		End Set
	End Property


	Public Overridable Property MesPl_AcOrc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.MesPl_AcOrc, "MesPl_AcOrc"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.MesPl_AcOrc, "MesPl_AcOrc"), value)
		End Set
	End Property


	Public Overridable Property NumOrca_AcOrc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumOrca_AcOrc, "NumOrca_AcOrc"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumOrca_AcOrc, "NumOrca_AcOrc"), value)
		End Set
	End Property


	Public Overridable Property NumPas_AcOrc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPas_AcOrc, "NumPas_AcOrc"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumPas_AcOrc, "NumPas_AcOrc"), value)
		End Set
	End Property


	''' <summary>
	''' A null column reads as String.Empty instead of a formatted number.
	''' </summary>
	Public Overridable Property s_Empresa_AcOrc As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_AcOrc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_AcOrc, "Empresa_AcOrc"))
			End If
		End Get
		Set
			' VB string equality treats Nothing as empty, so assigning either an empty string or
			' Nothing makes the column null. Any other text is converted by SetShortAsString and
			' stored through Empresa_AcOrc.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_AcOrc)
			Else
				Empresa_AcOrc = Me.SetShortAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_Contrato_AcOrc As String
		Get
			If Me.IsColumnNull(ColumnNames.Contrato_AcOrc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_AcOrc, "Contrato_AcOrc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Contrato_AcOrc)
			Else
				Contrato_AcOrc = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_CodAcomp_AcOrc As String
		Get
			If Me.IsColumnNull(ColumnNames.CodAcomp_AcOrc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodAcomp_AcOrc, "CodAcomp_AcOrc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodAcomp_AcOrc)
			Else
				CodAcomp_AcOrc = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' For this string column, a stored empty string and a null both read back as String.Empty.
	''' </summary>
	Public Overridable Property s_Item_AcOrc As String
		Get
			If Me.IsColumnNull(ColumnNames.Item_AcOrc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_AcOrc, "Item_AcOrc"))
			End If
		End Get
		Set
			' Writing String.Empty stores null, never an empty string, so an empty Item_AcOrc
			' cannot be written through this property.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Item_AcOrc)
			Else
				Item_AcOrc = Me.SetStringAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_Servico_AcOrc As String
		Get
			If Me.IsColumnNull(ColumnNames.Servico_AcOrc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Servico_AcOrc, "Servico_AcOrc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Servico_AcOrc)
			Else
				Servico_AcOrc = Me.SetStringAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_MesPl_AcOrc As String
		Get
			If Me.IsColumnNull(ColumnNames.MesPl_AcOrc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.MesPl_AcOrc, "MesPl_AcOrc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.MesPl_AcOrc)
			Else
				' The text is converted by SetDateTimeAsString before it reaches the DateTime
				' property.
				MesPl_AcOrc = Me.SetDateTimeAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_NumOrca_AcOrc As String
		Get
			If Me.IsColumnNull(ColumnNames.NumOrca_AcOrc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumOrca_AcOrc, "NumOrca_AcOrc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumOrca_AcOrc)
			Else
				NumOrca_AcOrc = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_NumPas_AcOrc As String
		Get
			If Me.IsColumnNull(ColumnNames.NumPas_AcOrc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPas_AcOrc, "NumPas_AcOrc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumPas_AcOrc)
			Else
				NumPas_AcOrc = Me.SetIntegerAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' COM clients see instance members rather than the Const members of ColumnNames, so the same
	''' names are repeated here as read-only properties.
	''' </summary>
	<ComClass()>
	Public Class AcompExeOrcamentoColumnNames

		Public ReadOnly Property Empresa_AcOrc As String
			Get
				Return "Empresa_AcOrc"
			End Get
		End Property

		Public ReadOnly Property Contrato_AcOrc As String
			Get
				Return "Contrato_AcOrc"
			End Get
		End Property

		Public ReadOnly Property CodAcomp_AcOrc As String
			Get
				Return "CodAcomp_AcOrc"
			End Get
		End Property

		Public ReadOnly Property Item_AcOrc As String
			Get
				Return "Item_AcOrc"
			End Get
		End Property

		Public ReadOnly Property Servico_AcOrc As String
			Get
				Return "Servico_AcOrc"
			End Get
		End Property

		Public ReadOnly Property MesPl_AcOrc As String
			Get
				Return "MesPl_AcOrc"
			End Get
		End Property

		Public ReadOnly Property NumOrca_AcOrc As String
			Get
				Return "NumOrca_AcOrc"
			End Get
		End Property

		Public ReadOnly Property NumPas_AcOrc As String
			Get
				Return "NumPas_AcOrc"
			End Get
		End Property

	End Class

	''' <summary>
	''' Creates the names object on the first call and returns that same instance on later calls.
	''' </summary>
	Public Function ColumnNamesCOM() As AcompExeOrcamentoColumnNames
		If ae Is Nothing Then
			ae = New AcompExeOrcamentoColumnNames()
		End If
		Return ae
	End Function

	Private ae As AcompExeOrcamentoColumnNames

	''' <summary>
	''' Key values go into a ListDictionary keyed by Parameter, added in the order CodAcomp_AcOrc,
	''' Contrato_AcOrc, Empresa_AcOrc that GetPrimaryKeyFields gives; ListDictionary keeps insertion
	''' order.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodAcomp_AcOrc As Integer, ByVal Contrato_AcOrc As Integer, ByVal Empresa_AcOrc As Short  ) As Boolean
		Dim args as System.Collections.Specialized.ListDictionary = new System.Collections.Specialized.ListDictionary()
		Dim sqlWhere as String = ""

		args.Add(Parameters.CodAcomp_AcOrc, CodAcomp_AcOrc)
		args.Add(Parameters.Contrato_AcOrc, Contrato_AcOrc)
		args.Add(Parameters.Empresa_AcOrc, Empresa_AcOrc)

		Dim cmd as string

		cmd = UAUADODBUtil.CriaDeclaracaoParametros(args)

		' sqlWhere is still empty here, so this line appends text ending at WHERE; the key
		' predicate from GetWherePrimaryKey is added two steps later.
		cmd = cmd & "SELECT * FROM [" & Me.QuerySource & "]" & " WHERE " & sqlWhere	

		sqlWhere = Me.GetWherePrimaryKey()

		cmd &= sqlWhere

		' The same args supply the values, and LoadFromSql's Boolean is returned as is.
		Return MyBase.LoadFromSql(cmd, args, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads every row with no parameters; unlike the other statements, the table name here is not
	''' in brackets.
	''' </summary>
	Public Function LoadAll() As Boolean

			Dim param As System.Collections.Specialized.ListDictionary = Nothing
			Return MyBase.LoadFromSql("SELECT * FROM " & QuerySource, param, UAUADODB.CommandTypeEnum.adCmdText)

	End Function		

End Class
