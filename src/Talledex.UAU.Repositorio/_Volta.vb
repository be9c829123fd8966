' Maps the "Volta" table to an entity class whose typed properties read and write the columns of
' the current row, keyed by Empresa_vo, Obra_vo and Mes_vo. Where, Aggregate and Joins each build
' one lazily created helper, and the helper adds conditions to the base Query as its column
' properties are first read. The Get*Command overrides build ADO text commands with positional
' parameters from the Parameters factory. The VoltaInfo overloads of AddNew, Insert, Alter and
' Delete validate the Info first and then hand it to the base class. Rows must be loaded through
' LoadAll or LoadByPrimaryKey before the column properties or Item are used.
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices
Imports UAUADODB

''' <exclude />
Public MustInherit Class _Volta
	Inherits SqlClientEntity

	''' <summary>
	''' QuerySource names the table for every SQL string built here and for each where condition
	''' registered on the Query, so it must be set before any of those run.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "Volta"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#Region "Class::Where Clause"
	''' <summary>
	''' Created on first read and kept, so each column condition set through Where stays attached to
	''' this entity's Query until WhereClauseReset runs.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	<ComVisible(False)> _
	Public Class WhereClause

		Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' TearOff gives a separate object whose properties make a new condition on every read,
		''' unlike the cached properties of WhereClause itself.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		

			''' <summary>
			''' Each read builds a new equality condition for the column and registers it on the
			''' entity's Query under QuerySource. Reading it twice adds two conditions, which allows
			''' the same column to be tested twice. The properties below repeat this pattern for
			''' their own columns.
			''' </summary>
			Public ReadOnly Property Empresa_vo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vo, Parameters.Empresa_vo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_vo, Parameters.Obra_vo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mes_vo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Mes_vo, Parameters.Mes_vo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Quem_vo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Quem_vo, Parameters.Quem_vo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_vo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_vo, Parameters.Data_vo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_vo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_vo, Parameters.Status_vo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TransfQtde_vo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TransfQtde_vo, Parameters.TransfQtde_vo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TransfSolicPlanej_vo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TransfSolicPlanej_vo, Parameters.TransfSolicPlanej_vo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The WhereClause that owns this tear-off, reached to get at the entity's Query and
			''' QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class
	
		''' <summary>
		''' The first read registers a condition through TearOff and caches it. Later reads return
		''' that same object, so setting its value or operand does not add a duplicate to the Query.
		''' The properties below follow the same rule.
		''' </summary>
		Public ReadOnly Property Empresa_vo() As WhereParameter 
			Get
				If _Empresa_vo_W Is Nothing Then
					_Empresa_vo_W = TearOff.Empresa_vo
				End If
				Return _Empresa_vo_W
			End Get
		End Property

		Public ReadOnly Property Obra_vo() As WhereParameter 
			Get
				If _Obra_vo_W Is Nothing Then
					_Obra_vo_W = TearOff.Obra_vo
				End If
				Return _Obra_vo_W
			End Get
		End Property

		Public ReadOnly Property Mes_vo() As WhereParameter 
			Get
				If _Mes_vo_W Is Nothing Then
					_Mes_vo_W = TearOff.Mes_vo
				End If
				Return _Mes_vo_W
			End Get
		End Property

		Public ReadOnly Property Quem_vo() As WhereParameter 
			Get
				If _Quem_vo_W Is Nothing Then
					_Quem_vo_W = TearOff.Quem_vo
				End If
				Return _Quem_vo_W
			End Get
		End Property

		Public ReadOnly Property Data_vo() As WhereParameter 
			Get
				If _Data_vo_W Is Nothing Then
					_Data_vo_W = TearOff.Data_vo
				End If
				Return _Data_vo_W
			End Get
		End Property

		Public ReadOnly Property Status_vo() As WhereParameter 
			Get
				If _Status_vo_W Is Nothing Then
					_Status_vo_W = TearOff.Status_vo
				End If
				Return _Status_vo_W
			End Get
		End Property

		Public ReadOnly Property TransfQtde_vo() As WhereParameter 
			Get
				If _TransfQtde_vo_W Is Nothing Then
					_TransfQtde_vo_W = TearOff.TransfQtde_vo
				End If
				Return _TransfQtde_vo_W
			End Get
		End Property

		Public ReadOnly Property TransfSolicPlanej_vo() As WhereParameter 
			Get
				If _TransfSolicPlanej_vo_W Is Nothing Then
					_TransfSolicPlanej_vo_W = TearOff.TransfSolicPlanej_vo
				End If
				Return _TransfSolicPlanej_vo_W
			End Get
		End Property

		''' <summary>
		''' Caches for the conditions already registered through the properties above, one per
		''' column. Nothing means not yet registered.
		''' </summary>
		Private _Empresa_vo_W As WhereParameter = Nothing
		Private _Obra_vo_W As WhereParameter = Nothing
		Private _Mes_vo_W As WhereParameter = Nothing
		Private _Quem_vo_W As WhereParameter = Nothing
		Private _Data_vo_W As WhereParameter = Nothing
		Private _Status_vo_W As WhereParameter = Nothing
		Private _TransfQtde_vo_W As WhereParameter = Nothing
		Private _TransfSolicPlanej_vo_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the Query's where conditions together. Clearing only the
		''' caches would leave the old conditions in the Query, and the next property read would add
		''' a second one beside them.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_vo_W = Nothing
		_Obra_vo_W = Nothing
		_Mes_vo_W = Nothing
		_Quem_vo_W = Nothing
		_Data_vo_W = Nothing
		_Status_vo_W = Nothing
		_TransfQtde_vo_W = Nothing
		_TransfSolicPlanej_vo_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives every condition created by this clause.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Class::Aggregate Clause"
	''' <summary>
	''' Same lazy, one-per-entity pattern as Where, for aggregate columns.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	<ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
			''' <summary>
			''' Builds a new aggregate parameter for the column and adds it to the Query on every
			''' read. Unlike the where tear-off, no QuerySource is passed. The properties below
			''' repeat this pattern.
			''' </summary>
			Public ReadOnly Property Empresa_vo() As AggregateParameter
				Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vo, Parameters.Empresa_vo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vo() As AggregateParameter
				Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_vo, Parameters.Obra_vo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mes_vo() As AggregateParameter
				Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mes_vo, Parameters.Mes_vo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Quem_vo() As AggregateParameter
				Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Quem_vo, Parameters.Quem_vo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_vo() As AggregateParameter
				Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_vo, Parameters.Data_vo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_vo() As AggregateParameter
				Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_vo, Parameters.Status_vo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TransfQtde_vo() As AggregateParameter
				Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TransfQtde_vo, Parameters.TransfQtde_vo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TransfSolicPlanej_vo() As AggregateParameter
				Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TransfSolicPlanej_vo, Parameters.TransfSolicPlanej_vo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	
		''' <summary>
		''' Caches the first aggregate parameter made through TearOff, so repeated reads refer to
		''' one Query entry. The properties below do the same.
		''' </summary>
		Public ReadOnly Property Empresa_vo() As AggregateParameter 
			Get
				If _Empresa_vo_W Is Nothing Then
					_Empresa_vo_W = TearOff.Empresa_vo
				End If
				Return _Empresa_vo_W
			End Get
		End Property

		Public ReadOnly Property Obra_vo() As AggregateParameter 
			Get
				If _Obra_vo_W Is Nothing Then
					_Obra_vo_W = TearOff.Obra_vo
				End If
				Return _Obra_vo_W
			End Get
		End Property

		Public ReadOnly Property Mes_vo() As AggregateParameter 
			Get
				If _Mes_vo_W Is Nothing Then
					_Mes_vo_W = TearOff.Mes_vo
				End If
				Return _Mes_vo_W
			End Get
		End Property

		Public ReadOnly Property Quem_vo() As AggregateParameter 
			Get
				If _Quem_vo_W Is Nothing Then
					_Quem_vo_W = TearOff.Quem_vo
				End If
				Return _Quem_vo_W
			End Get
		End Property

		Public ReadOnly Property Data_vo() As AggregateParameter 
			Get
				If _Data_vo_W Is Nothing Then
					_Data_vo_W = TearOff.Data_vo
				End If
				Return _Data_vo_W
			End Get
		End Property

		Public ReadOnly Property Status_vo() As AggregateParameter 
			Get
				If _Status_vo_W Is Nothing Then
					_Status_vo_W = TearOff.Status_vo
				End If
				Return _Status_vo_W
			End Get
		End Property

		Public ReadOnly Property TransfQtde_vo() As AggregateParameter 
			Get
				If _TransfQtde_vo_W Is Nothing Then
					_TransfQtde_vo_W = TearOff.TransfQtde_vo
				End If
				Return _TransfQtde_vo_W
			End Get
		End Property

		Public ReadOnly Property TransfSolicPlanej_vo() As AggregateParameter 
			Get
				If _TransfSolicPlanej_vo_W Is Nothing Then
					_TransfSolicPlanej_vo_W = TearOff.TransfSolicPlanej_vo
				End If
				Return _TransfSolicPlanej_vo_W
			End Get
		End Property

		Private _Empresa_vo_W As AggregateParameter = Nothing
		Private _Obra_vo_W As AggregateParameter = Nothing
		Private _Mes_vo_W As AggregateParameter = Nothing
		Private _Quem_vo_W As AggregateParameter = Nothing
		Private _Data_vo_W As AggregateParameter = Nothing
		Private _Status_vo_W As AggregateParameter = Nothing
		Private _TransfQtde_vo_W As AggregateParameter = Nothing
		Private _TransfSolicPlanej_vo_W As AggregateParameter = Nothing

		''' <summary>
		''' Must clear the caches and flush the Query's aggregate list together, for the same reason
		''' as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_vo_W = Nothing
		_Obra_vo_W = Nothing
		_Mes_vo_W = Nothing
		_Quem_vo_W = Nothing
		_Data_vo_W = Nothing
		_Status_vo_W = Nothing
		_TransfQtde_vo_W = Nothing
		_TransfSolicPlanej_vo_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	Private _aggregateClause As AggregateClause = Nothing
#End Region	

	Protected Overrides Function GetInsertCommand() As Command
	
		Dim cmd As Command = New Command()
		Dim strSQLParam As StringBuilder = new StringBuilder
		Dim strSQLValue As StringBuilder = new StringBuilder


		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)


		' Stripping "@" turns each parameter name into its bracketed column name.
		For Each param As Parameter In cmd.Parameters

			'handling the parameters

			strSQLParam.Append("[")
			strSQLParam.Append(param.Name.Replace("@", ""))
			strSQLParam.Append("],")

			'handling the values
			strSQLValue.Append("?,")

		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters always
		' appends eight parameters, so neither builder is empty when it is trimmed.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource,  strSQLParam.ToString(0, strSQLParam.Length - 1), strSQLValue.ToString(0, strSQLValue.Length - 1) )

		Return cmd
	End Function
	
	''' <summary>
	''' Uses the same eight parameters in the same order as the insert. The SET and WHERE text comes
	''' from the base GetSQLUpdate, which receives the parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function
	
	''' <summary>
	''' Only the three key parameters are appended, in the order Empresa_vo, Obra_vo, Mes_vo. The
	''' text produced by CriaDeclaracaoParametros from those parameters goes before the DELETE, and
	''' the base GetWherePrimaryKey supplies the key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim strSQLDELETE As StringBuilder = New StringBuilder
		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText


		cmd.Parameters.Append(Parameters.Empresa_vo)
		cmd.Parameters.Append(Parameters.Obra_vo)
		cmd.Parameters.Append(Parameters.Mes_vo)


		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()	

		Return cmd
	End Function
	
	''' <summary>
	''' Fixes the column order that the insert and update commands depend on. A new column must be
	''' added here, in Parameters and in ColumnNames together.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd as Command)
	
		cmd.Parameters.Append(Parameters.Empresa_vo)
		cmd.Parameters.Append(Parameters.Obra_vo)
		cmd.Parameters.Append(Parameters.Mes_vo)
		cmd.Parameters.Append(Parameters.Quem_vo)
		cmd.Parameters.Append(Parameters.Data_vo)
		cmd.Parameters.Append(Parameters.Status_vo)
		cmd.Parameters.Append(Parameters.TransfQtde_vo)
		cmd.Parameters.Append(Parameters.TransfSolicPlanej_vo)

	End Sub

	''' <summary>
	''' Key columns as handed to the base class. This order differs from the order in which
	''' parameters are appended elsewhere in this file.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Empresa_vo", "Mes_vo", "Obra_vo"}
	End Function

       <ComVisible(False)>
       Public Class Parameters

           Shared ReadOnly Property Empresa_vo() As UAUADODB.Parameter
               Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vo", SqlDbType.SmallInt, 0 )
               End Get
           End Property

           Shared ReadOnly Property Obra_vo() As UAUADODB.Parameter
               Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_vo", SqlDbType.VarChar, 5 )
               End Get
           End Property

           Shared ReadOnly Property Mes_vo() As UAUADODB.Parameter
               Get
				Return UAUADODBUtil.CriaADODBAParameter("@Mes_vo", SqlDbType.DateTime, 0 )
               End Get
           End Property

           Shared ReadOnly Property Quem_vo() As UAUADODB.Parameter
               Get
				Return UAUADODBUtil.CriaADODBAParameter("@Quem_vo", SqlDbType.VarChar, 8 )
               End Get
           End Property

           Shared ReadOnly Property Data_vo() As UAUADODB.Parameter
               Get
				Return UAUADODBUtil.CriaADODBAParameter("@Data_vo", SqlDbType.DateTime, 0 )
               End Get
           End Property

           Shared ReadOnly Property Status_vo() As UAUADODB.Parameter
               Get
				Return UAUADODBUtil.CriaADODBAParameter("@Status_vo", SqlDbType.Bit, 0 )
               End Get
           End Property

           Shared ReadOnly Property TransfQtde_vo() As UAUADODB.Parameter
               Get
				Return UAUADODBUtil.CriaADODBAParameter("@TransfQtde_vo", SqlDbType.Bit, 0 )
               End Get
           End Property

           Shared ReadOnly Property TransfSolicPlanej_vo() As UAUADODB.Parameter
               Get
				Return UAUADODBUtil.CriaADODBAParameter("@TransfSolicPlanej_vo", SqlDbType.Bit, 0 )
               End Get
           End Property

	End Class

       <ComVisible(False)>
	Public Class ColumnNames

           Public Const Empresa_vo As String = "Empresa_vo"
           Public Const Obra_vo As String = "Obra_vo"
           Public Const Mes_vo As String = "Mes_vo"
           Public Const Quem_vo As String = "Quem_vo"
           Public Const Data_vo As String = "Data_vo"
           Public Const Status_vo As String = "Status_vo"
           Public Const TransfQtde_vo As String = "TransfQtde_vo"
           Public Const TransfSolicPlanej_vo As String = "TransfSolicPlanej_vo"

	End Class

	''' <summary>
	''' A null parameter dictionary is passed because this SELECT has no placeholders.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing
		

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)


	End Function

	''' <summary>
	''' The three key values go into the dictionary keyed by their parameter objects, in the same
	''' order as the delete command.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Empresa_vo As Short, Mes_vo As DateTime, Obra_vo As String) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim strWherePrimaryKey as String = ""


		parameters.Add(_Volta.Parameters.Empresa_vo,Empresa_vo)
		parameters.Add(_Volta.Parameters.Obra_vo,Obra_vo)
		parameters.Add(_Volta.Parameters.Mes_vo,Mes_vo)

		' strWherePrimaryKey is still empty when it is first appended, so the string stops at
		' "WHERE ". The key condition from GetWherePrimaryKey is joined on in the final
		' LoadFromSql call.
		Dim strSQL as String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		strSQL &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWherePrimaryKey
		strWherePrimaryKey = Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strSQL & strWherePrimaryKey, parameters, CommandTypeEnum.adCmdText)

	End Function
	
	''' <summary>
	''' The typed column properties below pass the matching Field from the private fields object and
	''' the column name to GetField, then read or write the current row through the base typed
	''' getters and setters.
	''' </summary>
	Public Overridable Property Empresa_vo As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vo,"Empresa_vo"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_vo,"Empresa_vo"), Value)
		End Set
	End Property

	Public Overridable Property Obra_vo As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_vo,"Obra_vo"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_vo,"Obra_vo"), Value)
		End Set
	End Property

	Public Overridable Property Mes_vo As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Mes_vo,"Mes_vo"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Mes_vo,"Mes_vo"), Value)
		End Set
	End Property

	Public Overridable Property Quem_vo As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Quem_vo,"Quem_vo"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Quem_vo,"Quem_vo"), Value)
		End Set
	End Property

	Public Overridable Property Data_vo As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Data_vo,"Data_vo"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Data_vo,"Data_vo"), Value)
		End Set
	End Property

	Public Overridable Property Status_vo As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Status_vo,"Status_vo"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.Status_vo,"Status_vo"), Value)
		End Set
	End Property

	Public Overridable Property TransfQtde_vo As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.TransfQtde_vo,"TransfQtde_vo"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.TransfQtde_vo,"TransfQtde_vo"), Value)
		End Set
	End Property

	Public Overridable Property TransfSolicPlanej_vo As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.TransfSolicPlanej_vo,"TransfSolicPlanej_vo"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.TransfSolicPlanej_vo,"TransfSolicPlanej_vo"), Value)
		End Set
	End Property


	''' <summary>
	''' The s_ properties map SQL NULL to an empty string and back. Reading a NULL column returns ""
	''' without a typed read. Writing "" sets the column to NULL. Any other text, such as "12", is
	''' converted by SetShortAsString and assigned through Empresa_vo. The string properties below
	''' follow the same rule.
	''' </summary>
	Public Overridable Property s_Empresa_vo As String
		Get
			If(MyBase.IsColumnNull("Empresa_vo")) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vo,"Empresa_vo"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Empresa_vo")
			Else
				Me.Empresa_vo = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_vo As String
		Get
			If(MyBase.IsColumnNull("Obra_vo")) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_vo,"Obra_vo"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Obra_vo")
			Else
				Me.Obra_vo = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Mes_vo As String
		Get
			If(MyBase.IsColumnNull("Mes_vo")) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Mes_vo,"Mes_vo"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Mes_vo")
			Else
				Me.Mes_vo = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Quem_vo As String
		Get
			If(MyBase.IsColumnNull("Quem_vo")) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Quem_vo,"Quem_vo"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Quem_vo")
			Else
				Me.Quem_vo = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Data_vo As String
		Get
			If(MyBase.IsColumnNull("Data_vo")) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_vo,"Data_vo"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Data_vo")
			Else
				Me.Data_vo = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Status_vo As String
		Get
			If(MyBase.IsColumnNull("Status_vo")) Then
				Return String.Empty
			End If
			Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Status_vo,"Status_vo"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Status_vo")
			Else
				Me.Status_vo = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TransfQtde_vo As String
		Get
			If(MyBase.IsColumnNull("TransfQtde_vo")) Then
				Return String.Empty
			End If
			Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TransfQtde_vo,"TransfQtde_vo"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TransfQtde_vo")
			Else
				Me.TransfQtde_vo = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TransfSolicPlanej_vo As String
		Get
			If(MyBase.IsColumnNull("TransfSolicPlanej_vo")) Then
				Return String.Empty
			End If
			Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TransfSolicPlanej_vo,"TransfSolicPlanej_vo"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TransfSolicPlanej_vo")
			Else
				Me.TransfSolicPlanej_vo = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

       ''' <summary>
       ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward.
       ''' </summary>
       Public Sub Item(ByVal Index As Integer)

           ' Seta o cursor para a linha que possua a ordinalidade passada
           If Index >= MyBase.RowCount Then
               ' An index at or beyond RowCount steps once per row after the first. With five
               ' rows and Index 7, it advances four times and ends on the last row.
               MyBase.Rewind()
               For i As Integer = 0 To MyBase.RowCount - 2
                   MyBase.MoveNext()
               Next
           ElseIf Index <= 0 Then
               MyBase.Rewind()
           Else
               ' Index 2 with five rows loops i = 0 and 1, two MoveNext calls, and stops on the
               ' third row.
               MyBase.Rewind()
               For i As Integer = 0 To Index - 1
                   MyBase.MoveNext()
               Next
           End If
	End Sub
	
	#Region "Class::Join Clause"
	''' <summary>
	''' The proxy is created once and handed to the Query at that moment. Later reads return the
	''' same proxy, so joins added to it stay attached to the Query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If (_joins is Nothing) Then
				_joins = new JoinsProxy()
				Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property
	
	Private _joins As JoinsProxy = Nothing

	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an unknown alias. Each call wraps the stored JoinParameter in a new
		''' JoinClause, so the JoinClause caches are not shared between calls. The tear-off still
		''' reuses conditions by key.
		''' </summary>
		Public Default ReadOnly Property JoinedTables(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return new JoinClause(Me.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	<ComVisible(False)> _
	Public Class JoinClause

		''' <summary>
		''' JParameter is the join entry that every condition and result column on this clause is
		''' added to.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
			
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

	<ComVisible(False)> _
	Public Class TearOffJoinParameter

		''' <summary>
		''' Each property looks up the column name in JoinConditions and returns any existing
		''' condition. Otherwise it creates an equality condition on that column, tagged with the
		''' "Volta" table, and adds it. So repeated reads through one JoinParameter give one
		''' condition per column.
		''' </summary>
		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	
		Public ReadOnly Property Empresa_vo() As JoinCondition
			Get
				Dim where As JoinCondition 
				If Me._clause.JoinConditions.ContainsKey("Empresa_vo") Then
					where = Me._clause.JoinConditions("Empresa_vo")
				Else
					where = New JoinCondition(ColumnNames.Empresa_vo, Parameters.Empresa_vo, "", WhereParameter.Operand.Equal, False, Nothing, "Volta")
								
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_vo() As JoinCondition
			Get
				Dim where As JoinCondition 
				If Me._clause.JoinConditions.ContainsKey("Obra_vo") Then
					where = Me._clause.JoinConditions("Obra_vo")
				Else
					where = New JoinCondition(ColumnNames.Obra_vo, Parameters.Obra_vo, "", WhereParameter.Operand.Equal, False, Nothing, "Volta")
								
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Mes_vo() As JoinCondition
			Get
				Dim where As JoinCondition 
				If Me._clause.JoinConditions.ContainsKey("Mes_vo") Then
					where = Me._clause.JoinConditions("Mes_vo")
				Else
					where = New JoinCondition(ColumnNames.Mes_vo, Parameters.Mes_vo, "", WhereParameter.Operand.Equal, False, Nothing, "Volta")
								
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Quem_vo() As JoinCondition
			Get
				Dim where As JoinCondition 
				If Me._clause.JoinConditions.ContainsKey("Quem_vo") Then
					where = Me._clause.JoinConditions("Quem_vo")
				Else
					where = New JoinCondition(ColumnNames.Quem_vo, Parameters.Quem_vo, "", WhereParameter.Operand.Equal, False, Nothing, "Volta")
								
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Data_vo() As JoinCondition
			Get
				Dim where As JoinCondition 
				If Me._clause.JoinConditions.ContainsKey("Data_vo") Then
					where = Me._clause.JoinConditions("Data_vo")
				Else
					where = New JoinCondition(ColumnNames.Data_vo, Parameters.Data_vo, "", WhereParameter.Operand.Equal, False, Nothing, "Volta")
								
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Status_vo() As JoinCondition
			Get
				Dim where As JoinCondition 
				If Me._clause.JoinConditions.ContainsKey("Status_vo") Then
					where = Me._clause.JoinConditions("Status_vo")
				Else
					where = New JoinCondition(ColumnNames.Status_vo, Parameters.Status_vo, "", WhereParameter.Operand.Equal, False, Nothing, "Volta")
								
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property TransfQtde_vo() As JoinCondition
			Get
				Dim where As JoinCondition 
				If Me._clause.JoinConditions.ContainsKey("TransfQtde_vo") Then
					where = Me._clause.JoinConditions("TransfQtde_vo")
				Else
					where = New JoinCondition(ColumnNames.TransfQtde_vo, Parameters.TransfQtde_vo, "", WhereParameter.Operand.Equal, False, Nothing, "Volta")
								
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property TransfSolicPlanej_vo() As JoinCondition
			Get
				Dim where As JoinCondition 
				If Me._clause.JoinConditions.ContainsKey("TransfSolicPlanej_vo") Then
					where = Me._clause.JoinConditions("TransfSolicPlanej_vo")
				Else
					where = New JoinCondition(ColumnNames.TransfSolicPlanej_vo, Parameters.TransfSolicPlanej_vo, "", WhereParameter.Operand.Equal, False, Nothing, "Volta")
								
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Private _clause as Talledex.UAU.DAL.JoinParameter
	End Class
	
	''' <summary>
	''' Adds a column from the joined table to the result columns kept in the join parameter.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

       Public Sub ClearResultColumn()
           Me._joinparameter.ClearResultColumnFromJoinedTable()
       End Sub

	''' <summary>
	''' Empties the condition dictionary and the cached J fields together. Keeping the caches would
	''' hand out conditions that are no longer in the dictionary.
	''' </summary>
	Protected Sub ClearJoinConditions()
		Me._joinparameter.JoinConditions.Clear()
		Me._Empresa_vo_J = Nothing
		Me._Obra_vo_J = Nothing
		Me._Mes_vo_J = Nothing
		Me._Quem_vo_J = Nothing
		Me._Data_vo_J = Nothing
		Me._Status_vo_J = Nothing
		Me._TransfQtde_vo_J = Nothing
		Me._TransfSolicPlanej_vo_J = Nothing
	End Sub

	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
	
		Dim key As String
		Dim jc As JoinCondition
		
		If FromJoinClause Is Nothing Then
			key = ColumnParameter.Name.Replace("@", "")
		Else
			key = String.Format("[{0}].[{1}]", FromJoinClause._joinparameter.JoinedAlias, ColumnParameter.Name.Replace("@", "") )
		End If
		
		If Me._joinparameter.JoinConditions.ContainsKey(key) Then
			jc = Me._joinparameter.JoinConditions(key)
		Else
			' The key is also the condition's column text, and unlike the tear-off properties, no
			' table tag is passed.
			jc = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(jc)
		End If
		
		Return jc
		
	End Function

		''' <summary>
		''' Caches the condition from TearOff for this JoinClause instance. The properties below do
		''' the same.
		''' </summary>
		Public ReadOnly Property Empresa_vo() As JoinCondition
			Get
				If _Empresa_vo_J Is Nothing Then
					_Empresa_vo_J = TearOff.Empresa_vo
				End If
				Return _Empresa_vo_J
			End Get
		End Property

		Public ReadOnly Property Obra_vo() As JoinCondition
			Get
				If _Obra_vo_J Is Nothing Then
					_Obra_vo_J = TearOff.Obra_vo
				End If
				Return _Obra_vo_J
			End Get
		End Property

		Public ReadOnly Property Mes_vo() As JoinCondition
			Get
				If _Mes_vo_J Is Nothing Then
					_Mes_vo_J = TearOff.Mes_vo
				End If
				Return _Mes_vo_J
			End Get
		End Property

		Public ReadOnly Property Quem_vo() As JoinCondition
			Get
				If _Quem_vo_J Is Nothing Then
					_Quem_vo_J = TearOff.Quem_vo
				End If
				Return _Quem_vo_J
			End Get
		End Property

		Public ReadOnly Property Data_vo() As JoinCondition
			Get
				If _Data_vo_J Is Nothing Then
					_Data_vo_J = TearOff.Data_vo
				End If
				Return _Data_vo_J
			End Get
		End Property

		Public ReadOnly Property Status_vo() As JoinCondition
			Get
				If _Status_vo_J Is Nothing Then
					_Status_vo_J = TearOff.Status_vo
				End If
				Return _Status_vo_J
			End Get
		End Property

		Public ReadOnly Property TransfQtde_vo() As JoinCondition
			Get
				If _TransfQtde_vo_J Is Nothing Then
					_TransfQtde_vo_J = TearOff.TransfQtde_vo
				End If
				Return _TransfQtde_vo_J
			End Get
		End Property

		Public ReadOnly Property TransfSolicPlanej_vo() As JoinCondition
			Get
				If _TransfSolicPlanej_vo_J Is Nothing Then
					_TransfSolicPlanej_vo_J = TearOff.TransfSolicPlanej_vo
				End If
				Return _TransfSolicPlanej_vo_J
			End Get
		End Property

		Private _Empresa_vo_J As JoinCondition = Nothing
		Private _Obra_vo_J As JoinCondition = Nothing
		Private _Mes_vo_J As JoinCondition = Nothing
		Private _Quem_vo_J As JoinCondition = Nothing
		Private _Data_vo_J As JoinCondition = Nothing
		Private _Status_vo_J As JoinCondition = Nothing
		Private _TransfQtde_vo_J As JoinCondition = Nothing
		Private _TransfSolicPlanej_vo_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class
	
	#End Region	

	''' <summary>
	''' Rethrows whatever the not-null check raises, with its original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objVoltaInfo as VoltaInfo)	

		Try
			
			ValidaDadosNotNull(objVoltaInfo)
		Catch ex As Exception
			Throw 
		End Try
	End Sub

	Private Sub ValidaDELETE(Empresa_vo As Short, Mes_vo As DateTime, Obra_vo As String)
	End Sub

	''' <summary>
	''' Collects the name of each missing value into a comma-separated list and throws once with the
	''' whole list. With both missing, the message argument is "Obra_vo,Mes_vo," including the
	''' trailing comma.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objVoltaInfo as VoltaInfo)
		Dim strMensagemErro As String = ""
		Try
               If objVoltaInfo.Obra_Vo is Nothing Then
                    strMensagemErro &= "Obra_vo,"
               End If
               ' Mes_vo counts as missing when it compares equal to the midnight literal written
               ' here.
               If objVoltaInfo.Mes_vo = "#12:00:00 AM#" Then
                    strMensagemErro &= "Mes_vo,"
               End If
               If strMensagemErro <> "" Then
                     throw New ExceptionValoresInvalidos ("", strMensagemErro)
               End If
           Catch ex As Exception
               Throw 
           End Try
       End Sub

       ''' <summary>
       ''' Acts as an upsert on the loaded rowset. With no rows it adds one. Otherwise it searches
       ''' for the Info's key and adds a row only when the search ends at EOF. When the key is
       ''' found, the matching row is overwritten in place.
       ''' </summary>
       Public Overloads Sub AddNew(ByVal objVoltaInfo as VoltaInfo)

           Try
               ValidaDados(objVoltaInfo)

               If Me.RowCount = 0 Then
                  MyBase.AddNew()
                 Else
                 	  Me.FindByPrimaryKey(objVoltaInfo)

                    If Me.DefaultView.EOF Then
				    MyBase.AddNew()
                    End If
               End If
               
                           	' Key columns are always copied. Quem_vo, Data_vo and Status_vo carry
                           	' NULL across from the Info. The two Transf columns are assigned
                           	' directly with no null check.
                           	Empresa_vo = objVoltaInfo.Empresa_vo
                         	Obra_vo = objVoltaInfo.Obra_vo
                         	Mes_vo = objVoltaInfo.Mes_vo
                    If objVoltaInfo.IsColumnNull (objVoltaInfo.ColumnNames().Quem_vo)  Then
                   	Me.SetColumnNull(objVoltaInfo.ColumnNames().Quem_vo)
                    	   Else
                    	   Quem_vo = objVoltaInfo.Quem_vo
                    	End If
                    If objVoltaInfo.IsColumnNull (objVoltaInfo.ColumnNames().Data_vo)  Then
                   	Me.SetColumnNull(objVoltaInfo.ColumnNames().Data_vo)
                    	   Else
                    	   Data_vo = objVoltaInfo.Data_vo
                    	End If
                    If objVoltaInfo.IsColumnNull (objVoltaInfo.ColumnNames().Status_vo)  Then
                   	Me.SetColumnNull(objVoltaInfo.ColumnNames().Status_vo)
                    	   Else
                    	   Status_vo = objVoltaInfo.Status_vo
                    	End If
                         	TransfQtde_vo = objVoltaInfo.TransfQtde_vo
                         	TransfSolicPlanej_vo = objVoltaInfo.TransfSolicPlanej_vo
                   
         Catch ex As Exception
               Throw 
         End Try

       End Sub
	''' <summary>
	''' Validates the Info and passes it to the base Insert as an Info.
	''' </summary>
	Public Overloads Sub Insert(ByVal objVoltaInfo as VoltaInfo)	

		Try
			
			ValidaDados(objVoltaInfo)

			MyBase.Insert(CType(objVoltaInfo, Info)) 
		Catch ex As Exception
			Throw 
		End Try
	End Sub
	''' <summary>
	''' Same validation as Insert, then the base Alter.
	''' </summary>
	Public Overloads Sub Alter(ByVal objVoltaInfo as VoltaInfo)	

		Try
			
			ValidaDados(objVoltaInfo)

			MyBase.Alter(CType(objVoltaInfo, Info)) 
		Catch ex As Exception
			Throw 
		End Try
	End Sub

      ''' <summary>
      ''' Builds a VoltaInfo holding only the three key values and deletes through the Info
      ''' overload.
      ''' </summary>
      Public Overloads Sub Delete(Empresa_vo As Short, Mes_vo As DateTime, Obra_vo As String)

		Try
			ValidaDELETE(Empresa_vo, Mes_vo, Obra_vo)
               Dim key As VoltaInfo = New VoltaInfo()

						  key.Empresa_vo = Empresa_vo
						  key.Obra_vo = Obra_vo
						  key.Mes_vo = Mes_vo

			Me.Delete(key)
		Catch ex As Exception
              Throw
		End Try

       End Sub
	''' <summary>
	''' The base Delete runs first. When rows are loaded, the matching row is then also removed from
	''' the view and accepted, so the rowset matches the table without a reload.
	''' </summary>
	Public Overloads Sub Delete (ByVal objVoltaInfo as VoltaInfo)

		Dim o as New Volta
     
		Try
			ValidaDELETE(objVoltaInfo.Empresa_vo, objVoltaInfo.Mes_vo, objVoltaInfo.Obra_vo)
			MyBase.Delete(CType(objVoltaInfo, Info))

				If (Me.RowCount = 0) Then
					'Não tem nada para deletar..vejá a query usada no  load!
                   Else
              ' Aqui começa o Delete Caçador
                     Me.ArmazenarPosicaoEFiltro()
                       
                         Dim key As VoltaInfo = New VoltaInfo()

						  key.Empresa_vo = objVoltaInfo.Empresa_vo
						  key.Obra_vo = objVoltaInfo.Obra_vo
						  key.Mes_vo = objVoltaInfo.Mes_vo

                    Me.FindByPrimaryKey(key)
  
                    
                  ' EOF here means the key is not in the loaded rows, and the view is left as it
                  ' was.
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
	
	''' <summary>
	''' Copies the current row into a new VoltaInfo. When the view has no current row, the Info
	''' comes back with nothing set.
	''' </summary>
	Public Function GetInfoData() As VoltaInfo	 

		Dim InfoData As New VoltaInfo()	 


		' This is false when EOF or BOF is true, that is, when there is no current row.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then 

			InfoData.Empresa_vo = Empresa_vo 

			InfoData.Obra_vo = Obra_vo 

			InfoData.Mes_vo = Mes_vo 

			' Nullable columns are copied only when not NULL, so a NULL stays unset in the Info.
			' Key and Transf columns are always copied.
			If Not Me.IsColumnNull("Quem_vo") Then
              		InfoData.Quem_vo = Quem_vo
               End If
			If Not Me.IsColumnNull("Data_vo") Then
              		InfoData.Data_vo = Data_vo
               End If
			If Not Me.IsColumnNull("Status_vo") Then
              		InfoData.Status_vo = Status_vo
               End If
			InfoData.TransfQtde_vo = TransfQtde_vo 

			InfoData.TransfSolicPlanej_vo = TransfSolicPlanej_vo 

		End If	 


		Return InfoData	 

	End Function	 
	
       <ComClass()>
       Public Class VoltaColumnNames

           Public ReadOnly Property Empresa_vo As String
               Get
                   Return "Empresa_vo"
               End Get
           End Property
           Public ReadOnly Property Obra_vo As String
               Get
                   Return "Obra_vo"
               End Get
           End Property
           Public ReadOnly Property Mes_vo As String
               Get
                   Return "Mes_vo"
               End Get
           End Property
           Public ReadOnly Property Quem_vo As String
               Get
                   Return "Quem_vo"
               End Get
           End Property
           Public ReadOnly Property Data_vo As String
               Get
                   Return "Data_vo"
               End Get
           End Property
           Public ReadOnly Property Status_vo As String
               Get
                   Return "Status_vo"
               End Get
           End Property
           Public ReadOnly Property TransfQtde_vo As String
               Get
                   Return "TransfQtde_vo"
               End Get
           End Property
           Public ReadOnly Property TransfSolicPlanej_vo As String
               Get
                   Return "TransfSolicPlanej_vo"
               End Get
           End Property


       End Class
       ''' <summary>
       ''' Creates the names object on first call and returns the same instance afterwards.
       ''' </summary>
       Public Function ColumnNamesCOM() As VoltaColumnNames
           If awr is Nothing Then
               awr = New VoltaColumnNames
           End If

           Return awr
       End Function
       Private awr As VoltaColumnNames

       ''' <summary>
       ''' Holds one Field reference per column, passed to GetField by every typed property above.
       ''' </summary>
       Private Class MyFields

           Public Property Empresa_vo() As UAUADODB.Field
               Get
                   Return Me._Empresa_vo
               End Get

               Set(ByVal value As UAUADODB.Field)
                   Me._Empresa_vo = value
               End Set
           End Property
           Private _Empresa_vo As UAUADODB.Field
           Public Property Obra_vo() As UAUADODB.Field
               Get
                   Return Me._Obra_vo
               End Get

               Set(ByVal value As UAUADODB.Field)
                   Me._Obra_vo = value
               End Set
           End Property
           Private _Obra_vo As UAUADODB.Field
           Public Property Mes_vo() As UAUADODB.Field
               Get
                   Return Me._Mes_vo
               End Get

               Set(ByVal value As UAUADODB.Field)
                   Me._Mes_vo = value
               End Set
           End Property
           Private _Mes_vo As UAUADODB.Field
           Public Property Quem_vo() As UAUADODB.Field
               Get
                   Return Me._Quem_vo
               End Get

               Set(ByVal value As UAUADODB.Field)
                   Me._Quem_vo = value
               End Set
           End Property
           Private _Quem_vo As UAUADODB.Field
           Public Property Data_vo() As UAUADODB.Field
               Get
                   Return Me._Data_vo
               End Get

               Set(ByVal value As UAUADODB.Field)
                   Me._Data_vo = value
               End Set
           End Property
           Private _Data_vo As UAUADODB.Field
           Public Property Status_vo() As UAUADODB.Field
               Get
                   Return Me._Status_vo
               End Get

               Set(ByVal value As UAUADODB.Field)
                   Me._Status_vo = value
               End Set
           End Property
           Private _Status_vo As UAUADODB.Field
           Public Property TransfQtde_vo() As UAUADODB.Field
               Get
                   Return Me._TransfQtde_vo
               End Get

               Set(ByVal value As UAUADODB.Field)
                   Me._TransfQtde_vo = value
               End Set
           End Property
           Private _TransfQtde_vo As UAUADODB.Field
           Public Property TransfSolicPlanej_vo() As UAUADODB.Field
               Get
                   Return Me._TransfSolicPlanej_vo
               End Get

               Set(ByVal value As UAUADODB.Field)
                   Me._TransfSolicPlanej_vo = value
               End Set
           End Property
           Private _TransfSolicPlanej_vo As UAUADODB.Field

       End Class
       ''' <summary>
       ''' One MyFields per entity, shared by all the column properties.
       ''' </summary>
       Dim fields As MyFields = New MyFields()
   End Class
