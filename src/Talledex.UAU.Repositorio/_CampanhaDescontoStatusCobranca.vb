' Maps the five columns of the CampanhaDescontoStatusCobranca table onto an ADO-backed entity
' built on SqlClientEntity, with Num_cds as the identity primary key. Filters, aggregates and
' joins are built through lazily created clause objects (Where, Aggregate, Joins), whose column
' properties register WhereParameter, AggregateParameter and JoinCondition objects on the base
' Query before a load runs. Typed and s_ string properties read and write the current row of the
' loaded recordset. GetInsertCommand, GetUpdateCommand and GetDeleteCommand supply the commands
' the base class asks for through these overrides. The Info-object methods validate input first,
' then hand the work to the base Insert, Alter and Delete, and keep the loaded rows in step on
' delete.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Imports System.Runtime.InteropServices

''' <summary>
''' Encapsulates the 'CampanhaDescontoStatusCobranca' table
''' </summary>

Public MustInherit Class _CampanhaDescontoStatusCobranca
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column; every typed property passes its slot, together with the
	''' column name, to MyBase.GetField.
	''' </summary>
	Private fields As _CampanhaDescontoStatusCobranca.MyFields 	= New _CampanhaDescontoStatusCobranca.MyFields 
	''' <summary>
	''' The where, aggregate and join helpers start as Nothing and are built on first use by the
	''' Where, Aggregate and Joins properties.
	''' </summary>
	Private _whereClause As _CampanhaDescontoStatusCobranca.WhereClause 	= Nothing
	Private _aggregateClause As _CampanhaDescontoStatusCobranca.AggregateClause 	= Nothing
	Private _joins As _CampanhaDescontoStatusCobranca.JoinsProxy 	= Nothing

	Public Sub New()
		' QuerySource names the table in every SQL text built below, and it is the source under
		' which where parameters are registered.
		Me.QuerySource = "CampanhaDescontoStatusCobranca"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#Region "Where Clause"
	''' <summary>
	''' Builds equality filters on this entity's Query. The column properties below cache one
	''' WhereParameter each, so reading Where.Num_cds twice returns and registers a single
	''' parameter. The TearOff properties register a fresh one on every read, which lets a caller
	''' put two conditions on the same column.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per clause and shared by all the cached column properties.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		''' <summary>
		''' Every property here creates a new WhereParameter with the Equal operand and adds it to
		''' the entity's Query under QuerySource, with no check for an earlier one on the same
		''' column.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_cds() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_cds, Parameters.Num_cds, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCd_cds() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCd_cds, Parameters.NumCd_cds, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoStc_cds() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoStc_cds, Parameters.CodigoStc_cds, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_cds() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cds, Parameters.DataCad_cds, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_cds() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cds, Parameters.UsrCad_cds, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' The first read goes through TearOff and so registers the parameter; later reads return
		''' the same object without adding it again.
		''' </summary>
		Public ReadOnly Property Num_cds() As WhereParameter 
			Get
				If _Num_cds_W Is Nothing Then
					_Num_cds_W = TearOff.Num_cds
				End If
				Return _Num_cds_W
			End Get
		End Property

		Public ReadOnly Property NumCd_cds() As WhereParameter 
			Get
				If _NumCd_cds_W Is Nothing Then
					_NumCd_cds_W = TearOff.NumCd_cds
				End If
				Return _NumCd_cds_W
			End Get
		End Property

		Public ReadOnly Property CodigoStc_cds() As WhereParameter 
			Get
				If _CodigoStc_cds_W Is Nothing Then
					_CodigoStc_cds_W = TearOff.CodigoStc_cds
				End If
				Return _CodigoStc_cds_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cds() As WhereParameter 
			Get
				If _DataCad_cds_W Is Nothing Then
					_DataCad_cds_W = TearOff.DataCad_cds
				End If
				Return _DataCad_cds_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cds() As WhereParameter 
			Get
				If _UsrCad_cds_W Is Nothing Then
					_UsrCad_cds_W = TearOff.UsrCad_cds
				End If
				Return _UsrCad_cds_W
			End Get
		End Property

		Private _Num_cds_W As WhereParameter = Nothing
		Private _NumCd_cds_W As WhereParameter = Nothing
		Private _CodigoStc_cds_W As WhereParameter = Nothing
		Private _DataCad_cds_W As WhereParameter = Nothing
		Private _UsrCad_cds_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed together. If only the query were flushed, the cached fields would
		''' keep returning parameters that are no longer in the query. If only the caches were
		''' cleared, the old parameters would stay in the query.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_cds_W = Nothing
		_NumCd_cds_W = Nothing
		_CodigoStc_cds_W = Nothing
		_DataCad_cds_W = Nothing
		_UsrCad_cds_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class	

	''' <summary>
	''' Created once per entity with Me, so all filters land on this entity's Query until
	''' WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause 
		Get
			If _whereClause Is Nothing Then
				_whereClause = New _CampanhaDescontoStatusCobranca.WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property
#End Region	

#Region "Aggregate Clause"

	''' <summary>
	''' Mirrors WhereClause for aggregate columns: the cached properties add one AggregateParameter
	''' per column through AddAggregateParameter, while TearOff adds a new one on every read.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read adds a new AggregateParameter to the Query's aggregate list; unlike the where
		''' tear-offs, no QuerySource is passed with it.
		''' </summary>
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_cds() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_cds, Parameters.Num_cds)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCd_cds() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCd_cds, Parameters.NumCd_cds)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoStc_cds() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoStc_cds, Parameters.CodigoStc_cds)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_cds() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cds, Parameters.DataCad_cds)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_cds() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cds, Parameters.UsrCad_cds)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		Public ReadOnly Property Num_cds() As AggregateParameter 
			Get
				If _Num_cds_W Is Nothing Then
					_Num_cds_W = TearOff.Num_cds
				End If
				Return _Num_cds_W
			End Get
		End Property

		Public ReadOnly Property NumCd_cds() As AggregateParameter 
			Get
				If _NumCd_cds_W Is Nothing Then
					_NumCd_cds_W = TearOff.NumCd_cds
				End If
				Return _NumCd_cds_W
			End Get
		End Property

		Public ReadOnly Property CodigoStc_cds() As AggregateParameter 
			Get
				If _CodigoStc_cds_W Is Nothing Then
					_CodigoStc_cds_W = TearOff.CodigoStc_cds
				End If
				Return _CodigoStc_cds_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cds() As AggregateParameter 
			Get
				If _DataCad_cds_W Is Nothing Then
					_DataCad_cds_W = TearOff.DataCad_cds
				End If
				Return _DataCad_cds_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cds() As AggregateParameter 
			Get
				If _UsrCad_cds_W Is Nothing Then
					_UsrCad_cds_W = TearOff.UsrCad_cds
				End If
				Return _UsrCad_cds_W
			End Get
		End Property

		Private _Num_cds_W As AggregateParameter = Nothing
		Private _NumCd_cds_W As AggregateParameter = Nothing
		Private _CodigoStc_cds_W As AggregateParameter = Nothing
		Private _DataCad_cds_W As AggregateParameter = Nothing
		Private _UsrCad_cds_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the query's aggregate list together, for the
		''' same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_cds_W = Nothing
		_NumCd_cds_W = Nothing
		_CodigoStc_cds_W = Nothing
		_DataCad_cds_W = Nothing
		_UsrCad_cds_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	

	''' <summary>
	''' Built once per entity and works on the same Query as the Where clause.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause 
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New _CampanhaDescontoStatusCobranca.AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property
#End Region	

#Region "JoinClause Join Clause"
	''' <summary>
	''' Wraps one JoinParameter taken from JoinsProxy and adds join conditions to it, keyed in its
	''' JoinConditions dictionary.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause

#Region "TearOff's"
	''' <summary>
	''' Unlike the where tear-offs, each property first looks up its bare column name in
	''' JoinConditions and returns the existing condition, so repeated reads never add a duplicate.
	''' A new condition uses the Equal operand and is tagged with the CampanhaDescontoStatusCobranca
	''' table name.
	''' </summary>
	<ComVisible(False)> Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			_clause = clause
		End Sub

		Public ReadOnly Property Num_cds() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey("Num_cds") = True Then
					Return Me._clause.JoinConditions("Num_cds")
				End If
				Dim joincondition As JoinCondition = New JoinCondition("Num_cds", Parameters.Num_cds, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoStatusCobranca")
				Me._clause.AddJoinCondition(joincondition)
				Return joincondition
			End Get
		End Property

		Public ReadOnly Property NumCd_cds() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey("NumCd_cds") = True Then
					Return Me._clause.JoinConditions("NumCd_cds")
				End If
				Dim joincondition As JoinCondition = New JoinCondition("NumCd_cds", Parameters.NumCd_cds, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoStatusCobranca")
				Me._clause.AddJoinCondition(joincondition)
				Return joincondition
			End Get
		End Property

		Public ReadOnly Property CodigoStc_cds() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey("CodigoStc_cds") = True Then
					Return Me._clause.JoinConditions("CodigoStc_cds")
				End If
				Dim joincondition As JoinCondition = New JoinCondition("CodigoStc_cds", Parameters.CodigoStc_cds, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoStatusCobranca")
				Me._clause.AddJoinCondition(joincondition)
				Return joincondition
			End Get
		End Property

		Public ReadOnly Property DataCad_cds() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey("DataCad_cds") = True Then
					Return Me._clause.JoinConditions("DataCad_cds")
				End If
				Dim joincondition As JoinCondition = New JoinCondition("DataCad_cds", Parameters.DataCad_cds, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoStatusCobranca")
				Me._clause.AddJoinCondition(joincondition)
				Return joincondition
			End Get
		End Property

		Public ReadOnly Property UsrCad_cds() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey("UsrCad_cds") = True Then
					Return Me._clause.JoinConditions("UsrCad_cds")
				End If
				Dim joincondition As JoinCondition = New JoinCondition("UsrCad_cds", Parameters.UsrCad_cds, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoStatusCobranca")
				Me._clause.AddJoinCondition(joincondition)
				Return joincondition
			End Get
		End Property

		Private _clause As JoinParameter 

	End Class
#End Region	

		Public Sub New(ByVal JParameter as JoinParameter)
        	_joinparameter = JParameter 
    	End Sub

		''' <summary>
		''' Built once per JoinClause around the same JoinParameter, so the conditions it adds are
		''' seen by AddJoinCondition and ClearJoinConditions.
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
		''' Forwards the column name to the JoinParameter's list of result columns from the joined
		''' table; ClearResultColumn empties that list.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as string)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
       	End Sub

           Public Sub ClearResultColumn()
               _joinparameter.ClearResultColumnFromJoinedTable()
           End Sub

   		''' <summary>
   		''' Clears both the dictionary and the cached fields; a cached field left set would hand
   		''' back a condition that is no longer in JoinConditions.
   		''' </summary>
   		Protected Sub ClearJoinConditions()
       		_joinparameter.JoinConditions.Clear()
       		_Num_cds_J = Nothing
       		_NumCd_cds_J = Nothing
       		_CodigoStc_cds_J = Nothing
       		_DataCad_cds_J = Nothing
       		_UsrCad_cds_J = Nothing
   		End Sub
    	
		''' <summary>
		''' Links a column of this table to a column of another join. With FromJoinClause Nothing
		''' the key is the bare column name, so AddJoinCondition(Nothing, Parameters.Num_cds) shares
		''' the entry "Num_cds" with the Num_cds tear-off. With a clause whose alias is X, the key
		''' becomes "[X].[Num_cds]". An existing key returns the stored condition unchanged, and the
		''' Operand passed then has no effect.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as _CampanhaDescontoStatusCobranca.JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			
			Dim joinkey As String

			If FromJoinClause Is Nothing Then 
				joinkey =  ColumnParameter.Name.Replace("@","") 
			Else
				joinkey =   "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If
			
			Dim condition As JoinCondition
			If _joinparameter.JoinConditions.ContainsKey(joinkey)
				condition = _joinparameter.JoinConditions.Item(joinkey)
			Else
				' Conditions created here get no table name, unlike the ones the tear-off
				' properties create.
				condition = New JoinCondition(joinkey,ColumnParameter, "",Operand, False , nothing, nothing)
				_joinparameter.AddJoinCondition(condition)
			End If

			Return condition
			
       	End Function
    	
		''' <summary>
		''' Caches the tear-off result; because the tear-off already reuses the dictionary entry,
		''' the cache only saves the lookup.
		''' </summary>
		Public ReadOnly Property Num_cds() As JoinCondition 
			Get
				If _Num_cds_J Is Nothing Then
					_Num_cds_J = TearOff.Num_cds
				End If
				Return _Num_cds_J
			End Get
		End Property

		Public ReadOnly Property NumCd_cds() As JoinCondition 
			Get
				If _NumCd_cds_J Is Nothing Then
					_NumCd_cds_J = TearOff.NumCd_cds
				End If
				Return _NumCd_cds_J
			End Get
		End Property

		Public ReadOnly Property CodigoStc_cds() As JoinCondition 
			Get
				If _CodigoStc_cds_J Is Nothing Then
					_CodigoStc_cds_J = TearOff.CodigoStc_cds
				End If
				Return _CodigoStc_cds_J
			End Get
		End Property

		Public ReadOnly Property DataCad_cds() As JoinCondition 
			Get
				If _DataCad_cds_J Is Nothing Then
					_DataCad_cds_J = TearOff.DataCad_cds
				End If
				Return _DataCad_cds_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_cds() As JoinCondition 
			Get
				If _UsrCad_cds_J Is Nothing Then
					_UsrCad_cds_J = TearOff.UsrCad_cds
				End If
				Return _UsrCad_cds_J
			End Get
		End Property


		Private _joinparameter as JoinParameter
		Private _Num_cds_J As JoinCondition = Nothing
		Private _NumCd_cds_J As JoinCondition = Nothing
		Private _CodigoStc_cds_J As JoinCondition = Nothing
		Private _DataCad_cds_J As JoinCondition = Nothing
		Private _UsrCad_cds_J As JoinCondition = Nothing
		Private _tearOff As TearOffJoinParameter 	
	End Class


	''' <summary>
	''' Indexes the base join list by joined alias.
	''' </summary>
	<ComVisible(false)> Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter
   
		''' <summary>
		''' Returns a new JoinClause around the stored JoinParameter on each read. The cached
		''' condition fields of a JoinClause therefore last only as long as the caller keeps that
		''' object, while the conditions themselves stay in the JoinParameter. An alias that is not
		''' in the list gives Nothing.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If

				Return Nothing
			End Get
		End Property
	End Class

#End Region	

#Region "Update Methods"

	''' <summary>
	''' Builds an INSERT over every parameter except Num_cds and returns the new identity through an
	''' output parameter. For this table the text is INSERT INTO [CampanhaDescontoStatusCobranca]
	''' ([NumCd_cds],[CodigoStc_cds],[DataCad_cds],[UsrCad_cds]) VALUES (?,?,?,?) SELECT ? =
	''' SCOPE_IDENTITY().
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New CommandClass
		Dim sbParamList As Text.StringBuilder = new Text.StringBuilder
		Dim sbVarList As Text.StringBuilder = new Text.StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText

		' The ? markers are matched to parameters by position, so CreateParameters must keep
		' Num_cds last: the four VALUES markers take the first four parameters and the final
		' marker takes Num_cds.
		CreateParameters(cmd)

		Dim _param As Parameter
		For Each _param In cmd.Parameters
			' Num_cds is left out of the column and value lists because it is the identity column.
			If _param.Name <> Parameters.Num_cds.Name Then	
				sbParamList.Append("[")
				sbParamList.Append(_param.Name.Replace("@",""))
				sbParamList.Append("],")
		
				sbVarList.Append("?,")
			End If
		Next

		Dim identidyParam As New ParameterClass

    
		' Marking Num_cds as output lets the SELECT after the INSERT write SCOPE_IDENTITY() back
		' into this command parameter.
		cmd.Parameters.Item(Parameters.Num_cds.Name).Direction = ParameterDirectionEnum.adParamOutput
    
		  
		' ToString(0, Length - 1) drops the trailing comma from each list; this needs at least one
		' non-identity column, or the length would be negative.
		Dim newSql As String = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " + " SELECT {3} = SCOPE_IDENTITY()  ", _
			New Object(){Me.QuerySource, sbParamList.ToString(0, sbParamList.Length - 1), sbVarList.ToString(0, sbVarList.Length - 1), "?"} )
    	
		cmd.CommandText = newSql
			
		Return cmd
    
	End Function

	''' <summary>
	''' The UPDATE text comes from the base GetSQLUpdate, which receives the same parameter list and
	''' order that CreateParameters builds.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
    	
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
			
		Return cmd
    
	End Function

	''' <summary>
	''' Only Num_cds is appended, since the key is the only value the DELETE needs.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
       	
		Dim strPK_WHERE As New System.Text.StringBuilder
		Dim cmd As Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
		' build PK param list and where clause
		cmd.Parameters.Append(Parameters.Num_cds)
			
		' The parameter declaration text from CriaDeclaracaoParametros is placed before the DELETE
		' statement, and the condition comes from the base GetWherePrimaryKey.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += ("DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey())
			
		Return cmd
    
	End Function

	''' <summary>
	''' Fixes the parameter order shared by the insert and update commands: the four data columns
	''' first, the identity key Num_cds last.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.NumCd_cds)
		cmd.Parameters.Append(Parameters.CodigoStc_cds)
		cmd.Parameters.Append(Parameters.DataCad_cds)
		cmd.Parameters.Append(Parameters.UsrCad_cds)
		cmd.Parameters.Append(Parameters.Num_cds)
	End Sub

	''' <summary>
	''' Num_cds is both the only primary key column and the identity column named in
	''' GetIdentityField.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		
		return New String(){"Num_cds"}    
	End Function

	Protected Overrides Function GetIdentityField() As String
		
		Return "Num_cds" 
	End Function

#End Region

#Region "Public Properties"
	''' <summary>
	''' The typed properties read and write the current row's column through the base getters and
	''' setters, using the matching Field slot in fields and the column name.
	''' </summary>
	Public Overridable Property Num_cds() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_cds, ColumnNames.Num_cds))
		End Get

		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_cds, ColumnNames.Num_cds), Value)
		End Set
	End Property

	Public Overridable Property NumCd_cds() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCd_cds, ColumnNames.NumCd_cds))
		End Get

		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCd_cds, ColumnNames.NumCd_cds), Value)
		End Set
	End Property

	Public Overridable Property CodigoStc_cds() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodigoStc_cds, ColumnNames.CodigoStc_cds))
		End Get

		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.CodigoStc_cds, ColumnNames.CodigoStc_cds), Value)
		End Set
	End Property

	Public Overridable Property DataCad_cds() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_cds, ColumnNames.DataCad_cds))
		End Get

		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_cds, ColumnNames.DataCad_cds), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_cds() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_cds, ColumnNames.UsrCad_cds))
		End Get

		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_cds, ColumnNames.UsrCad_cds), Value)
		End Set
	End Property


#End Region

#Region "String Properties" 

	''' <summary>
	''' The s_ properties map NULL to String.Empty both ways: a NULL column reads as "", and
	''' assigning "" stores NULL instead of converting it. Any other text goes through the base
	''' string conversion (SetIntegerAsString here) and then the typed setter.
	''' </summary>
	Public Overridable Property s_Num_cds() As String
	Get
		If Me.IsColumnNull( _CampanhaDescontoStatusCobranca.ColumnNames.Num_cds) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_cds, ColumnNames.Num_cds))
		End If
        
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull(_CampanhaDescontoStatusCobranca.ColumnNames.Num_cds) 
		Else
			Me.Num_cds = MyBase.SetIntegerAsString(value) 
		End If
	End Set
	End Property

	Public Overridable Property s_NumCd_cds() As String
	Get
		If Me.IsColumnNull( _CampanhaDescontoStatusCobranca.ColumnNames.NumCd_cds) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCd_cds, ColumnNames.NumCd_cds))
		End If
        
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull(_CampanhaDescontoStatusCobranca.ColumnNames.NumCd_cds) 
		Else
			Me.NumCd_cds = MyBase.SetIntegerAsString(value) 
		End If
	End Set
	End Property

	Public Overridable Property s_CodigoStc_cds() As String
	Get
		If Me.IsColumnNull( _CampanhaDescontoStatusCobranca.ColumnNames.CodigoStc_cds) Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodigoStc_cds, ColumnNames.CodigoStc_cds))
		End If
        
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull(_CampanhaDescontoStatusCobranca.ColumnNames.CodigoStc_cds) 
		Else
			Me.CodigoStc_cds = MyBase.SetIntegerAsString(value) 
		End If
	End Set
	End Property

	''' <summary>
	''' Same rule for the date: "" clears the column, and other text is turned into a DateTime by
	''' SetDateTimeAsString before DataCad_cds is set.
	''' </summary>
	Public Overridable Property s_DataCad_cds() As String
	Get
		If Me.IsColumnNull( _CampanhaDescontoStatusCobranca.ColumnNames.DataCad_cds) Then
			Return String.Empty
		Else
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_cds, ColumnNames.DataCad_cds))
		End If
        
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull(_CampanhaDescontoStatusCobranca.ColumnNames.DataCad_cds) 
		Else
			Me.DataCad_cds = MyBase.SetDateTimeAsString(value) 
		End If
	End Set
	End Property

	Public Overridable Property s_UsrCad_cds() As String
	Get
		If Me.IsColumnNull( _CampanhaDescontoStatusCobranca.ColumnNames.UsrCad_cds) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_cds, ColumnNames.UsrCad_cds))
		End If
        
	End Get
	Set(ByVal Value As String)
		If String.Empty = value Then
			Me.SetColumnNull(_CampanhaDescontoStatusCobranca.ColumnNames.UsrCad_cds) 
		Else
			Me.UsrCad_cds = MyBase.SetStringAsString(value) 
		End If
	End Set
	End Property


#End Region	

  		''' <summary>
  		''' Plain holder of one Field per column, with no logic of its own.
  		''' </summary>
  		Private Class MyFields
		Public Property Num_cds As Field
			Get
				Return _Num_cds
			End Get
			Set
				_Num_cds = Value
			End Set
	    End Property
		Public Property NumCd_cds As Field
			Get
				Return _NumCd_cds
			End Get
			Set
				_NumCd_cds = Value
			End Set
	    End Property
		Public Property CodigoStc_cds As Field
			Get
				Return _CodigoStc_cds
			End Get
			Set
				_CodigoStc_cds = Value
			End Set
	    End Property
		Public Property DataCad_cds As Field
			Get
				Return _DataCad_cds
			End Get
			Set
				_DataCad_cds = Value
			End Set
	    End Property
		Public Property UsrCad_cds As Field
			Get
				Return _UsrCad_cds
			End Get
			Set
				_UsrCad_cds = Value
			End Set
	    End Property
		

		Private _Num_cds As Field
		Private _NumCd_cds As Field
		Private _CodigoStc_cds As Field
		Private _DataCad_cds As Field
		Private _UsrCad_cds As Field
    
	End Class

	''' <summary>
	''' Column name constants used by the typed properties, the null checks and the COM wrapper.
	''' </summary>
	<ComVisible(false)> Public Class ColumnNames

		Public Const Num_cds As String = "Num_cds"
		Public Const NumCd_cds As String = "NumCd_cds"
		Public Const CodigoStc_cds As String = "CodigoStc_cds"
		Public Const DataCad_cds As String = "DataCad_cds"
		Public Const UsrCad_cds As String = "UsrCad_cds"

   	End Class


	
#Region "ColumnNamesCOM Class"
	''' <summary>
	''' Exposes the ColumnNames constants as read-only instance properties for COM callers.
	''' </summary>
	<ComClass()> Public Class CampanhaDescontoStatusCobrancaColumnNames

		Public ReadOnly Property Num_cds() As String
			Get
				Return ColumnNames.Num_cds
			End Get
		End Property

		Public ReadOnly Property NumCd_cds() As String
			Get
				Return ColumnNames.NumCd_cds
			End Get
		End Property

		Public ReadOnly Property CodigoStc_cds() As String
			Get
				Return ColumnNames.CodigoStc_cds
			End Get
		End Property

		Public ReadOnly Property DataCad_cds() As String
			Get
				Return ColumnNames.DataCad_cds
			End Get
		End Property

		Public ReadOnly Property UsrCad_cds() As String
			Get
				Return ColumnNames.UsrCad_cds
			End Get
		End Property

	
	End Class	
#End Region	

	Public Function ColumnNamesCOM() As CampanhaDescontoStatusCobrancaColumnNames
		' A Static local in an instance method is kept per entity instance, so each entity builds
		' the wrapper on the first call and returns that same object afterwards.
		Static _Column As CampanhaDescontoStatusCobrancaColumnNames
		If (_Column Is Nothing) Then 
			_Column = New CampanhaDescontoStatusCobrancaColumnNames()
		End if 

		Return _Column 
	End Function

	
	''' <summary>
	''' Each shared property calls UAUADODBUtil.CriaADODBAParameter again on every read, so two
	''' reads of Parameters.Num_cds are two separate calls. The names carry the @ prefix that the
	''' command builders strip with Replace.
	''' </summary>
	<ComVisible(False)> Public Class Parameters
	
		Public Shared ReadOnly Property Num_cds As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_cds", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property NumCd_cds As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCd_cds", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property CodigoStc_cds As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoStc_cds", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property DataCad_cds As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cds", SqlDbType.DateTime, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property UsrCad_cds As Parameter
			Get
				' UsrCad_cds is the only sized parameter, a VarChar of length 8; the Int and
				' DateTime parameters pass a size of 0.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cds", SqlDbType.VarChar, 8)
			End Get
		End Property

		
	End Class

#Region "Source Table"
	''' <summary>
	''' Loads every row of the table with an empty parameter list.
	''' </summary>
	Public Function LoadAll() As Boolean
    	
		Dim parameters As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
		
	End Function
	
	''' <summary>
	''' Builds the declaration text for the key parameter, then the SELECT, and appends the key
	''' condition from GetWherePrimaryKey last. strWhere is still empty when strSQL is first built,
	''' so the condition enters only through strSQL + strWhere.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_cds As Integer) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""
		' The ListDictionary is keyed by the Parameter object, with the key value as its entry.
		parameters.Add(_CampanhaDescontoStatusCobranca.Parameters.Num_cds, Num_cds)
    	
		Dim strDeclaraParam As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		Dim strSQL As String = strDeclaraParam & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere

		strWhere = MyBase.GetWherePrimaryKey() 

		Return MyBase.LoadFromSql(strSQL + strWhere, parameters, CommandTypeEnum.adCmdText)
	    
	End Function

#End Region	

	Public sub Item(Index As Integer)
		
		' An index at or past RowCount steps RowCount - 1 times from the first row. For
		' example, with RowCount 3 and Index 5 the cursor takes two steps and ends on the
		' last row.
		If Index >= Me.RowCount Then
			Me.Rewind()   
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			' Any index from 1 to RowCount - 1 steps Index times from the first row, so Index 2
			' lands on the third row; an index of 0 or below stays on the first row.
			Me.Rewind()   
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
			
	End sub

	''' <summary>
	''' Built once per entity and handed to Query.SetJoins on the first read, so the query and this
	''' property share one join list.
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

	''' <summary>
	''' Runs the not-null checks and passes any failure on to the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(objCampanhaDescontoStatusCobrancaInfo as CampanhaDescontoStatusCobrancaInfo)
		Try
			Me.ValidaDadosNotNull(objCampanhaDescontoStatusCobrancaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Num_cds As Integer)
	End Sub

       ''' <summary>
       ''' Each failing check appends the column name and a comma, so when both checks fail msg is
       ''' "DataCad_cds,UsrCad_cds,". A non-empty msg is thrown as ExceptionValoresInvalidos with an
       ''' empty first argument.
       ''' </summary>
       Private Sub ValidaDadosNotNull(objCampanhaDescontoStatusCobrancaInfo as CampanhaDescontoStatusCobrancaInfo)
		Dim msg As String =""
		Try
			If objCampanhaDescontoStatusCobrancaInfo.DataCad_cds = "#12:00:00 AM#" Then
				msg = msg & "DataCad_cds,"
			End If
			If (objCampanhaDescontoStatusCobrancaInfo.UsrCad_cds is nothing) Then
				msg = msg & "UsrCad_cds,"
			End If
			If Not(msg = "") Then
				Throw New ExceptionValoresInvalidos("", msg)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
                  
	''' <summary>
	''' Validates, then chooses the row to fill. When rows are loaded, FindByPrimaryKey looks for
	''' the info's key, and a new row is added only if the view ends at EOF, so an existing row is
	''' overwritten. With no rows loaded, a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCampanhaDescontoStatusCobrancaInfo as CampanhaDescontoStatusCobrancaInfo)
		Try
			ValidaDados(objCampanhaDescontoStatusCobrancaInfo)
			
			If Me.RowCount <> 0 Then 
                   
				Me.FindByPrimaryKey(objCampanhaDescontoStatusCobrancaInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End if              
			Else
				MyBase.AddNew()
			End if
               
			' Num_cds is not copied: a found row keeps its key, and a new row leaves it unset
			' here.
			Me.NumCd_cds = objCampanhaDescontoStatusCobrancaInfo.NumCd_cds
			Me.CodigoStc_cds = objCampanhaDescontoStatusCobrancaInfo.CodigoStc_cds
			Me.DataCad_cds = objCampanhaDescontoStatusCobrancaInfo.DataCad_cds
			Me.UsrCad_cds = objCampanhaDescontoStatusCobrancaInfo.UsrCad_cds


		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, hands the info to the base Insert, and returns the Num_cds that the info object
	''' holds once that call returns.
	''' </summary>
	Function Insert(ByVal objCampanhaDescontoStatusCobrancaInfo as CampanhaDescontoStatusCobrancaInfo) As Integer
		Try
			ValidaDados(objCampanhaDescontoStatusCobrancaInfo)
			MyBase.Insert(objCampanhaDescontoStatusCobrancaInfo)

			Return objCampanhaDescontoStatusCobrancaInfo.Num_cds 
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Runs the same validation as Insert before the base Alter.
	''' </summary>
	Sub Alter(ByVal objCampanhaDescontoStatusCobrancaInfo as CampanhaDescontoStatusCobrancaInfo)
		Try
			ValidaDados(objCampanhaDescontoStatusCobrancaInfo)
			
			MyBase.Alter(objCampanhaDescontoStatusCobrancaInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Wraps the key in a new info object with only Num_cds set and goes through the info overload,
	''' so both overloads share one path.
	''' </summary>
	Sub Delete(ByVal Num_cds As Integer)
		Try
	
			ValidaDELETE(Num_cds)
			
			Dim objCampanhaDescontoStatusCobrancaInfo As CampanhaDescontoStatusCobrancaInfo = New CampanhaDescontoStatusCobrancaInfo

			objCampanhaDescontoStatusCobrancaInfo.Num_cds = Num_cds
			Me.Delete(objCampanhaDescontoStatusCobrancaInfo)
	    
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Sub Delete(ByVal objCampanhaDescontoStatusCobrancaInfo as CampanhaDescontoStatusCobrancaInfo)
		Dim ObjCampanhaDescontoStatusCobranca as new CampanhaDescontoStatusCobranca
		Try
               
			ValidaDELETE(objCampanhaDescontoStatusCobrancaInfo.Num_cds)
               
			' After the base delete, any loaded copy of the row is removed too. The current
			' position and filter are saved, the row is found by key, deleted from the view and
			' accepted for that row only, and then the position and filter are restored.
			MyBase.Delete(objCampanhaDescontoStatusCobrancaInfo)
			If Me.RowCount <> 0 Then 
				Me.ArmazenarPosicaoEFiltro()
				dim objLocal as CampanhaDescontoStatusCobrancaInfo = new CampanhaDescontoStatusCobrancaInfo
                   
				' Only the key is set, since the lookup needs nothing else.
				objLocal.Num_cds = objCampanhaDescontoStatusCobrancaInfo.Num_cds

				Me.FindByPrimaryKey(objLocal)
				' If the key is not among the loaded rows, nothing is removed and only the saved
				' position and filter are restored.
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Function GetInfoData() As CampanhaDescontoStatusCobrancaInfo
		Dim obj As New CampanhaDescontoStatusCobrancaInfo
		' Copies the current row only when the view is at neither BOF nor EOF. Otherwise a
		' new object with default values is returned.
		If (not Me.DefaultView.EOF) AndAlso (not Me.DefaultView.BOF) Then
			obj.Num_cds = Me.Num_cds
			obj.NumCd_cds = Me.NumCd_cds
			obj.CodigoStc_cds = Me.CodigoStc_cds
			obj.DataCad_cds = Me.DataCad_cds
			obj.UsrCad_cds = Me.UsrCad_cds

		End If
		Return obj	    
	End Function

	End Class
