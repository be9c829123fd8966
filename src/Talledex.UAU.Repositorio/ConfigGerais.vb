' Maps the ConfigGerais table, with columns Item_cfg, Configuracao_cfg and Valor_cfg, onto a
' recordset-backed entity and builds its SQL text. Typed and string properties read and write the
' current row. The nested Where, Aggregate and Join classes register filter, aggregate and join
' parameters on the entity's Query the first time each column is touched through them. The
' Parameters class supplies the column parameters that the load, insert, update and delete
' builders share, and GetPrimaryKeyFields names Configuracao_cfg and Item_cfg as the key. Methods
' taking an info object check both key fields before AddNew, Insert and Alter, and Delete also
' removes the matching row from the loaded recordset.
#Region "Namespaces"
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports System.Runtime.InteropServices
#End Region


''' <summary>
''' Abstract base for the table entity, so a derived class must supply the concrete type. AddNew(),
''' Delete and the column properties are overridable hooks for it.
''' </summary>
Public MustInherit Class _ConfigGerais
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column, which is handed to GetField with the column name each time
    ''' a typed property is read or written.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on the first read of Where and kept for the entity's lifetime, so its cached
    ''' parameters survive between calls.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' QuerySource is the table name that LoadAll, LoadByPrimaryKey, the insert and delete text and
    ''' every where-parameter registration read back.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ConfigGerais"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Caches one WhereParameter per column. The first read of a column property registers an
    ''' equality filter on the entity's Query, and later reads return the same object until
    ''' WhereClauseReset runs.
    ''' </summary>
    <ComVisible(false)>Public Class WhereClause

#Region "Where Parameters"
        ''' <summary>
        ''' Reading this only once matters: going through TearOff.Item_cfg directly would register a
        ''' further filter on every read.
        ''' </summary>
        Public ReadOnly Property Item_cfg() As WhereParameter
            Get
                If _Item_cfg_W Is Nothing Then
					_Item_cfg_W = TearOff.Item_cfg
                End If
                Return _Item_cfg_W
            End Get
        End Property
		Private _Item_cfg_W As WhereParameter = Nothing
        Public ReadOnly Property Configuracao_cfg() As WhereParameter
            Get
                If _Configuracao_cfg_W Is Nothing Then
					_Configuracao_cfg_W = TearOff.Configuracao_cfg
                End If
                Return _Configuracao_cfg_W
            End Get
        End Property
		Private _Configuracao_cfg_W As WhereParameter = Nothing
        Public ReadOnly Property Valor_cfg() As WhereParameter
            Get
                If _Valor_cfg_W Is Nothing Then
					_Valor_cfg_W = TearOff.Valor_cfg
                End If
                Return _Valor_cfg_W
            End Get
        End Property
		Private _Valor_cfg_W As WhereParameter = Nothing
#End Region	

		''' <summary>
		''' The cached fields must be cleared together with the Query's list. Otherwise the next
		''' property read would return a parameter no longer registered, and its value would not
		''' filter anything.
		''' </summary>
		Public Sub WhereClauseReset()

		_Item_cfg_W = Nothing
		_Configuracao_cfg_W = Nothing
		_Valor_cfg_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Each property here builds a new EQUAL WhereParameter from the ColumnNames constant and
		''' its Parameters entry, and adds it under the entity's QuerySource on every access.
		''' Callers that want one filter per column should use the caching properties of WhereClause
		''' instead.
		''' </summary>
		<ComVisible(false)>Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

#Region "TearOff's"
			Public ReadOnly Property Item_cfg() As WhereParameter
					Get
						Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Item_cfg, Parameters.Item_cfg, WhereParameter.Operand.EQUAL)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
						Return whereParam
					End Get
				End Property

			Public ReadOnly Property Configuracao_cfg() As WhereParameter
					Get
						Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Configuracao_cfg, Parameters.Configuracao_cfg, WhereParameter.Operand.EQUAL)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
						Return whereParam
					End Get
				End Property

			Public ReadOnly Property Valor_cfg() As WhereParameter
					Get
						Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Valor_cfg, Parameters.Valor_cfg, WhereParameter.Operand.EQUAL)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
						Return whereParam
					End Get
				End Property


			Private _clause as WhereClause
#End Region	

		End Class

		''' <summary>
		''' One tear-off per clause is enough because it keeps no per-column state, only the back
		''' reference used to reach the entity's Query.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

    End Class

	''' <summary>
	''' The clause receives Me as its BusinessEntity, which is how the tear-offs reach Query and
	''' QuerySource.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Works like WhereClause, except that parameters go to the Query's aggregate list through
    ''' AddAggregateParameter, with no operand and no table name.
    ''' </summary>
    <ComVisible(false)>Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		<ComVisible(false)>Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		''' <summary>
		''' Adds a new AggregateParameter on every access. The caching Item_cfg property of
		''' AggregateClause is the route that adds it only once.
		''' </summary>
		Public ReadOnly Property Item_cfg() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Item_cfg, Parameters.Item_cfg)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property Configuracao_cfg() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Configuracao_cfg, Parameters.Configuracao_cfg)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property Valor_cfg() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Valor_cfg, Parameters.Valor_cfg)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property


			Private _clause as AggregateClause
		End Class

		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Returns the same aggregate parameter on each read until AggregateClauseReset, so setting
		''' options on it twice changes one registered entry.
		''' </summary>
		Public ReadOnly Property Item_cfg() As AggregateParameter 
			Get
				If _Item_cfg_W Is Nothing Then
					_Item_cfg_W = TearOff.Item_cfg
				End If
				Return _Item_cfg_W
			End Get
		End Property
		Private _Item_cfg_W As AggregateParameter = Nothing
		Public ReadOnly Property Configuracao_cfg() As AggregateParameter 
			Get
				If _Configuracao_cfg_W Is Nothing Then
					_Configuracao_cfg_W = TearOff.Configuracao_cfg
				End If
				Return _Configuracao_cfg_W
			End Get
		End Property
		Private _Configuracao_cfg_W As AggregateParameter = Nothing
		Public ReadOnly Property Valor_cfg() As AggregateParameter 
			Get
				If _Valor_cfg_W Is Nothing Then
					_Valor_cfg_W = TearOff.Valor_cfg
				End If
				Return _Valor_cfg_W
			End Get
		End Property
		Private _Valor_cfg_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the three cached parameters and flushes the Query's aggregate list in one step,
		''' so the next read starts a fresh aggregate set.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Item_cfg_W = Nothing
		_Configuracao_cfg_W = Nothing
		_Valor_cfg_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class		

	''' <summary>
	''' Built on first read and reused, passing Me so the clause can reach the entity's Query.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

#End Region	

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list. Join conditions are stored in its
    ''' JoinConditions dictionary by key, so repeated requests for the same key return the existing
    ''' condition.
    ''' </summary>
    <ComVisible(false)>Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property
		
        ''' <summary>
        ''' Result columns are passed through to the JoinParameter, which tracks them for the joined
        ''' table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
	
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
		
        ''' <summary>
        ''' Besides emptying the dictionary, the cached _J fields must be dropped, or the column
        ''' properties would keep returning conditions no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Item_cfg_J = Nothing
            _Configuracao_cfg_J = Nothing
            _Valor_cfg_J = Nothing
        End Sub

        ''' <summary>
        ''' Builds the dictionary key from the parameter name without "@". With no FromJoinClause,
        ''' Parameters.Item_cfg gives "Item_cfg". With a from clause whose JoinedAlias is "c", it
        ''' gives "[c].[Item_cfg]". If the key already exists, the stored condition is returned and
        ''' the Operand argument is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter as Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.EQUAL) as JoinCondition
            ' Driven by the "From" Clause
            Dim key As String
            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@","")
            Else
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If
            Dim cond as JoinCondition
			        
            ' The key with no from clause equals the ColumnNames constant, so
            ' AddJoinCondition(Nothing, Parameters.Item_cfg) and TearOff.Item_cfg find the same
            ' dictionary entry.
            If (_joinparameter.JoinConditions.ContainsKey(key)) Then
                cond = _joinparameter.JoinConditions(key)
            Else
                cond = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(cond)
            End If
            Return cond
        End Function
	
		''' <summary>
		''' The cache lives on this JoinClause instance only. JoinsProxy builds a new JoinClause on
		''' each indexer call, so this cache lasts only as long as the caller keeps that instance.
		''' The dictionary lookup in the tear-off still prevents duplicate conditions.
		''' </summary>
		Public ReadOnly Property Item_cfg() As JoinCondition
			Get
				If _Item_cfg_J Is Nothing Then
					_Item_cfg_J = TearOff.Item_cfg
				End If
				Return _Item_cfg_J
			End Get
		End Property
		Private _Item_cfg_J As JoinCondition = Nothing

		Public ReadOnly Property Configuracao_cfg() As JoinCondition
			Get
				If _Configuracao_cfg_J Is Nothing Then
					_Configuracao_cfg_J = TearOff.Configuracao_cfg
				End If
				Return _Configuracao_cfg_J
			End Get
		End Property
		Private _Configuracao_cfg_J As JoinCondition = Nothing

		Public ReadOnly Property Valor_cfg() As JoinCondition
			Get
				If _Valor_cfg_J Is Nothing Then
					_Valor_cfg_J = TearOff.Valor_cfg
				End If
				Return _Valor_cfg_J
			End Get
		End Property
		Private _Valor_cfg_J As JoinCondition = Nothing

		<ComVisible(false)>Public class TearOffJoinParameter
	
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			''' <summary>
			''' Looks the condition up by the column name and creates and adds an EQUAL condition
			''' only when that key is absent, so repeated reads never add duplicates.
			''' </summary>
			Public ReadOnly Property Item_cfg() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_cfg) Then
						joinCond = CType(Me._clause.JoinConditions(ColumnNames.Item_cfg), JoinCondition)
					Else
						' The last argument is the same text as QuerySource, where
						' AddJoinCondition passes Nothing in that position.
						joinCond = New JoinCondition(ColumnNames.Item_cfg, Parameters.Item_cfg, "", WhereParameter.Operand.EQUAL, false, Nothing, "ConfigGerais")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Configuracao_cfg() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Configuracao_cfg) Then
						joinCond = CType(Me._clause.JoinConditions(ColumnNames.Configuracao_cfg), JoinCondition)
					Else
						joinCond = New JoinCondition(ColumnNames.Configuracao_cfg, Parameters.Configuracao_cfg, "", WhereParameter.Operand.EQUAL, false, Nothing, "ConfigGerais")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property

			Public ReadOnly Property Valor_cfg() As JoinCondition
				Get
					Dim joinCond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_cfg) Then
						joinCond = CType(Me._clause.JoinConditions(ColumnNames.Valor_cfg), JoinCondition)
					Else
						joinCond = New JoinCondition(ColumnNames.Valor_cfg, Parameters.Valor_cfg, "", WhereParameter.Operand.EQUAL, false, Nothing, "ConfigGerais")
						Me._clause.AddJoinCondition(joinCond)
					End If
					Return joinCond
				End Get
			End Property


			Private _clause as JoinParameter
	
		End Class

		Private _tearOff As TearOffJoinParameter
		
		Private _joinparameter as JoinParameter
	
	End Class		

    ''' <summary>
    ''' Its list is handed to Query.SetJoins by the Joins property, so joins added here become part
    ''' of the entity's query.
    ''' </summary>
    <ComVisible(false)>Public Class JoinsProxy: Inherits ListJoinsParameter
        ''' <summary>
        ''' Returns Nothing for an unknown alias. Callers must check for it before using the clause.
        ''' </summary>
        Default Public ReadOnly Property Item(Byval JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

#End Region	


#Region "Parameters"
''' <summary>
''' Column parameters shared by the load, insert, update and delete builders. The names keep the "@"
''' prefix, which callers strip to get the column name.
''' </summary>
<ComVisible(false)>Public Class Parameters 
		
		''' <summary>
		''' Calls CriaADODBAParameter on every access with the name, VarChar and a length of 20.
		''' Configuracao_cfg uses 50 and Valor_cfg uses 255. Nothing is cached here.
		''' </summary>
		Public Shared ReadOnly Property Item_cfg As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_cfg", System.Data.SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property Configuracao_cfg As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Configuracao_cfg", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property Valor_cfg As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_cfg", System.Data.SqlDbType.VarChar, 255)
			End Get
		End Property


End Class
#End Region	

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
			
	''' <summary>
	''' Passes Nothing for the parameter dictionary because the statement has no placeholders.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim dicParameters As System.Collections.Specialized.ListDictionary = Nothing
		
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, dicParameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Takes the key in Configuracao_cfg, Item_cfg order, matching GetPrimaryKeyFields, while the
	''' dictionary receives Item_cfg first.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Configuracao_cfg As String, ByVal Item_cfg As String) As Boolean

		Dim dicParameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
		Dim whereParameter As String = ""

		dicParameters.Add(_ConfigGerais.Parameters.Item_cfg, Item_cfg)
		dicParameters.Add(_ConfigGerais.Parameters.Configuracao_cfg, Configuracao_cfg)

        ' The parameter declarations produced from the dictionary come before the SELECT, so the
        ' WHERE text can refer to them.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(dicParameters)
        sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereParameter
        ' whereParameter is still empty when the SELECT line is built. The key condition is only
        ' added at the LoadFromSql call, so the text ends up as "...WHERE " followed by
        ' GetWherePrimaryKey().
        whereParameter = GetWherePrimaryKey()

            
        Return MyBase.LoadFromSql(sql + whereParameter, dicParameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Created once and reused, giving COM callers one column-name object per entity.
	''' </summary>
	Public Function ColumnNamesCOM() As ConfigGeraisColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New ConfigGeraisColumnNames()
		End If
		
		Return _columnNamesCOM
	End Function
	
	Private _columnNamesCOM As ConfigGeraisColumnNames

	''' <summary>
	''' Reads and writes the current row through GetField, so the value follows the recordset
	''' cursor, as moved by Item(Index) or FindByPrimaryKey.
	''' </summary>
	Public Overridable Property Item_cfg As String
		Get
			Return Me.GetString(Me.GetField(fields.Item_cfg, "Item_cfg"))
		End Get
		Set(ByVal Value As String)
				
			Me.SetString(Me.GetField(fields.Item_cfg, "Item_cfg"), Value)

		End Set
	End Property

	Public Overridable Property Configuracao_cfg As String
		Get
			Return Me.GetString(Me.GetField(fields.Configuracao_cfg, "Configuracao_cfg"))
		End Get
		Set(ByVal Value As String)
				
			Me.SetString(Me.GetField(fields.Configuracao_cfg, "Configuracao_cfg"), Value)

		End Set
	End Property

	Public Overridable Property Valor_cfg As String
		Get
			Return Me.GetString(Me.GetField(fields.Valor_cfg, "Valor_cfg"))
		End Get
		Set(ByVal Value As String)
				
			Me.SetString(Me.GetField(fields.Valor_cfg, "Valor_cfg"), Value)

		End Set
	End Property


	''' <summary>
	''' Maps database null to String.Empty and back. The getter returns "" for a null column, and
	''' the setter stores null for "" and, because VB string equality treats Nothing as "", also for
	''' Nothing. An empty string therefore cannot be stored through this property.
	''' </summary>
	Public Overridable Property s_Item_cfg As String
		Get
			If Me.IsColumnNull(ColumnNames.Item_cfg) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Item_cfg,"Item_cfg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Item_cfg)
			Else
				Me.Item_cfg = Me.SetStringAsString(Value)
			End If				
		End Set
	End Property
	
	Public Overridable Property s_Configuracao_cfg As String
		Get
			If Me.IsColumnNull(ColumnNames.Configuracao_cfg) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Configuracao_cfg,"Configuracao_cfg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Configuracao_cfg)
			Else
				Me.Configuracao_cfg = Me.SetStringAsString(Value)
			End If				
		End Set
	End Property
	
	Public Overridable Property s_Valor_cfg As String
		Get
			If Me.IsColumnNull(ColumnNames.Valor_cfg) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.Valor_cfg,"Valor_cfg"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Valor_cfg)
			Else
				Me.Valor_cfg = Me.SetStringAsString(Value)
			End If				
		End Set
	End Property

    ''' <summary>
    ''' The constants double as the join-condition keys and as the names passed to IsColumnNull and
    ''' SetColumnNull.
    ''' </summary>
    <ComVisible(false)>Public Class ColumnNames
		
        Public Const Item_cfg As String = "Item_cfg"
        Public Const Configuracao_cfg As String = "Configuracao_cfg"
        Public Const Valor_cfg As String = "Valor_cfg"

    End Class

    ''' <summary>
    ''' ComClass exposes public instance members to COM, so the ColumnNames constants are wrapped as
    ''' read-only instance properties.
    ''' </summary>
    <ComClass()>Public Class ConfigGeraisColumnNames

		Public ReadOnly Property Item_cfg  As String
			Get
				Return ColumnNames.Item_cfg
			End Get

		End Property

		Public ReadOnly Property Configuracao_cfg  As String
			Get
				Return ColumnNames.Configuracao_cfg
			End Get

		End Property

		Public ReadOnly Property Valor_cfg  As String
			Get
				Return ColumnNames.Valor_cfg
			End Get

		End Property

    End Class

#Region "String Properties"

    ''' <summary>
    ''' One Field per column, kept per entity in the fields member.
    ''' </summary>
    Private Class MyFields
        Public Property Item_cfg As Field
        Public Property Configuracao_cfg As Field
        Public Property Valor_cfg As Field
    End Class


#End Region
	
	''' <summary>
	''' The statement is built from the parameters CreateParameters appends. With all three, it
	''' reads INSERT INTO [ConfigGerais] ([Item_cfg],[Configuracao_cfg],[Valor_cfg]) VALUES (?,?,?),
	''' and the positional "?" placeholders rely on that append order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass
		Dim sqlColumnas As StringBuilder = New StringBuilder()
		Dim sqlValores As StringBuilder = New StringBuilder()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
				
		Me.CreateParameters(cmd)
			
		for Each objParameter as UAUADODB.Parameter in cmd.Parameters	
			sqlColumnas.Append("[")
			sqlColumnas.Append(objParameter.Name.Replace("@",""))	
			sqlColumnas.Append("],")
			sqlValores.Append("?,")	
		Next	
	
		' ToString(0, Length-1) drops the trailing comma from each list. This needs at least one
		' parameter, which CreateParameters always supplies.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",Me.QuerySource,sqlColumnas.ToString(0,sqlColumnas.Length-1),sqlValores.ToString(0,sqlValores.Length-1))
		Return cmd
			
	End Function
	
	''' <summary>
	''' Uses the same three parameters in the same order as the insert, and leaves the SET/WHERE
	''' text to GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New CommandClass 
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
				
		Me.CreateParameters(cmd)
			
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
			
	End Function
	
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim WhereFiltro As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Item_cfg)
		cmd.Parameters.Append(Parameters.Configuracao_cfg)
		' The parameter declarations come first, then the DELETE with the primary-key condition
		' from GetWherePrimaryKey.
		cmd.CommandText= UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText = cmd.CommandText+ "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

		Return cmd
		
	End Function
	
	''' <summary>
	''' The order here fixes the column order and the placeholder positions in the insert and update
	''' commands.
	''' </summary>
	Private Sub CreateParameters(ByVal Cmd As UAUADODB.Command)

		Cmd.Parameters.Append(Parameters.Item_cfg)
		Cmd.Parameters.Append(Parameters.Configuracao_cfg)
		Cmd.Parameters.Append(Parameters.Valor_cfg)
	End Sub

	''' <summary>
	''' Configuracao_cfg is listed before Item_cfg.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return new string() _
		{
			ColumnNames.Configuracao_cfg,
			ColumnNames.Item_cfg
		}
	End Function

	''' <summary>
	''' Positions the cursor by counting moves from the first row. With RowCount 3: Index 2 makes
	''' two moves, Index 0 or any negative value makes none, and Index 5 makes two moves.
	''' </summary>
	Public sub Item(ByVal Index As Integer)

		' When RowCount is 0, any Index takes the first branch. After Rewind, the loop runs from 0
		' to -2, so no moves are made.
		Dim i As Integer

		If (Index >= Me.RowCount) Then
			Me.Rewind()
			For i=0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf(index <= 0) Then
			Me.Rewind()
			
		else 
			me.Rewind()
			for i=0 to index - 1
				me.MoveNext()
			next
		end if

	End Sub

#Region "Joins"

	''' <summary>
	''' Built and handed to Query.SetJoins once, on first read. Later reads return the same list the
	''' query already holds.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)	
			End If
			
			return _joins
		End Get
	End Property

#End Region	

#Region "AddNew, Insert, Alter, Save"
    ''' <summary>
    ''' Only the not-null check runs. Its exception goes to the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConfigGeraisInfo As ConfigGeraisInfo)
        Try
            ValidaDadosNotNull(objConfigGeraisInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal Configuracao_cfg As String, ByVal Item_cfg As String) 'Verificação de integridade
    End Sub
    ''' <summary>
    ''' Collects every missing key field before throwing, so both problems are reported together.
    ''' With both null the list is "Item_cfg,Configuracao_cfg," with its trailing comma. Valor_cfg
    ''' is not checked and may be null.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConfigGeraisInfo As ConfigGeraisInfo)
        Dim strCamposInvalidos As String = ""
        Try
            'CAMPOS NOT NULL
            If objConfigGeraisInfo.Item_cfg Is Nothing Then
                strCamposInvalidos = strCamposInvalidos + "Item_cfg,"
            End If
            If objConfigGeraisInfo.Configuracao_cfg Is Nothing Then
                strCamposInvalidos = strCamposInvalidos + "Configuracao_cfg,"
            End If


            If strCamposInvalidos <> "" Then
               Throw New ExceptionValoresInvalidos("", strCamposInvalidos)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Rejects infos with a missing key field first. It then reuses a loaded row with the same key,
    ''' or appends one, and copies the info's values into it.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConfigGeraisInfo As ConfigGeraisInfo)
        Try
            ValidaDados(objConfigGeraisInfo)
            ' With rows loaded, FindByPrimaryKey moves the cursor, and EOF means no match, so a
            ' new row is added. On a match the existing row is overwritten instead of duplicated.
            If (MyBase.RowCount <> 0) Then

                MyBase.FindByPrimaryKey(objConfigGeraisInfo)
                If (CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF) Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If

            Me.Item_cfg = objConfigGeraisInfo.Item_cfg
            Me.Configuracao_cfg = objConfigGeraisInfo.Configuracao_cfg
            ' A null Valor_cfg on the info is copied as a null column rather than through the
            ' typed setter.
            If objConfigGeraisInfo.IsColumnNull(objConfigGeraisInfo.ColumnNames().Valor_cfg) Then
                Me.SetColumnNull(objConfigGeraisInfo.ColumnNames().Valor_cfg)
            Else
                Me.Valor_cfg = objConfigGeraisInfo.Valor_cfg
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Insert and Alter validate the key fields and then pass the info to the base class.
    ''' </summary>
    Public Sub Insert(ByVal objConfigGeraisInfo As ConfigGeraisInfo)
        Try
            ValidaDados(objConfigGeraisInfo)
            MyBase.Insert(objConfigGeraisInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub Alter(ByVal objConfigGeraisInfo As ConfigGeraisInfo)
        Try
            ValidaDados(objConfigGeraisInfo)
            MyBase.Alter(objConfigGeraisInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    'Delete pela chave primária
    Public Sub Delete(ByVal Configuracao_cfg As String, ByVal Item_cfg As String)
        ' The info built here carries only the two key fields, which is all the other Delete
        ' overload reads.
        Try
            ValidaDELETE(Configuracao_cfg, Item_cfg)

            Dim objInfo As new ConfigGeraisInfo()
            objInfo.Item_cfg = Item_cfg
            objInfo.Configuracao_cfg = Configuracao_cfg
			
            Me.Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub Delete(ByVal objConfigGeraisInfo As ConfigGeraisInfo)
        Dim objConfigGerais As New ConfigGerais()
        Try
            ValidaDELETE(objConfigGeraisInfo.Configuracao_cfg, objConfigGeraisInfo.Item_cfg)
            ' After the base delete, the same key is looked up in the loaded recordset so the row
            ' also leaves the local data.
            MyBase.Delete(objConfigGeraisInfo)
            If (MyBase.RowCount <> 0) Then
                ' The lookup moves the cursor. It runs between ArmazenarPosicaoEFiltro and
                ' RestaurarPosicaoFiltro, so the state those calls keep surrounds the move.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfo As New ConfigGeraisInfo
                objInfo.Item_cfg = objConfigGeraisInfo.Item_cfg
                objInfo.Configuracao_cfg = objConfigGeraisInfo.Configuracao_cfg
                MyBase.FindByPrimaryKey(objInfo)
                ' EOF after FindByPrimaryKey means the key is not loaded, and then nothing is
                ' removed locally. Otherwise the current row is deleted, and AcceptChanges is
                ' applied to it alone.
                If Not (CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF) Then
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Function GetInfoData() As ConfigGeraisInfo
        Dim objConfigGeraisInfo As New ConfigGeraisInfo
        ' Fields are copied unless the recordset is at BOF or EOF. In that case an info with
        ' no fields set is returned.
        If Not (CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF) AndAlso Not (CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF) Then
            objConfigGeraisInfo.Item_cfg = Me.Item_cfg
            objConfigGeraisInfo.Configuracao_cfg = Me.Configuracao_cfg
            ' A null Valor_cfg is left unset on the info, so it keeps the info's own initial
            ' state.
            If Not Me.IsColumnNull("Valor_cfg") Then
                objConfigGeraisInfo.Valor_cfg = Me.Valor_cfg
            End If

        End If
        Return objConfigGeraisInfo

    End Function
#End Region
End Class
