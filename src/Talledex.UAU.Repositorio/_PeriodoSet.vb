'===============================================================================
'  Classe  : <PeriodoSet>
'===============================================================================

#Region "Imports"
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports System.Collections.Specialized
Imports System.Text
Imports UAUProxy = UAUADODB
#End Region

''' <summary>
''' Maps rows of the PeriodoSet table onto a SqlClientEntity whose primary key is Mes_Per,
''' NumBloco_Per and NumCatSet_Per. Typed and string properties read and write the five columns of
''' the current row. Nested Where, Aggregate and Joins helpers register conditions on the inherited
''' Query object for dynamic queries. GetInsertCommand, GetUpdateCommand and GetDeleteCommand build
''' parameterised ADO commands from the shared Parameters factory and the QuerySource table name.
''' The Info-based AddNew, Insert, Alter and Delete methods validate a PeriodoSetInfo and then keep
''' the loaded recordset in step with the database, while GetInfoData copies the current row back
''' out into a PeriodoSetInfo.
''' </summary>
Public MustInherit Class _PeriodoSet
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Construtor"

	Public Sub New()
		' QuerySource becomes the table name in every SQL string built below, and it scopes the
		' where parameters registered through the Where helpers.
		Me.QuerySource = "PeriodoSet"
	End Sub

#End Region

#Region "AddNew"

	Public Overrides Sub AddNew()
		MyBase.AddNew()
		
	End Sub

#End Region

#Region "LoadAll - Carrega registros do banco de dados"

	''' <summary>
	''' Loads every row with no filter, passing a Nothing parameter dictionary because the text has
	''' no placeholders.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parms As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

#End Region

#Region "Load by primary key. Like: LoadByPrimaryKey(Mes_Per,Numbloco_Per,NumCatSet_Per)"

	Public Overridable Function LoadByPrimaryKey(ByVal Mes_Per As System.DateTime, ByVal NumBloco_Per As Int32, ByVal NumCatSet_Per As Int32) As Boolean

		' Parameters are added in the order NumCatSet_Per, Mes_Per, NumBloco_Per, which is the
		' same order GetDeleteCommand appends them in. CriaDeclaracaoParametros turns them into
		' text that is prefixed to the SELECT before the base-generated key WHERE clause is
		' appended.
		Dim parms As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""

		
		parms.Add(PeriodoSet.Parameters.NumCatSet_Per, NumCatSet_Per)

		
		parms.Add(PeriodoSet.Parameters.Mes_Per, Mes_Per)

		
		parms.Add(PeriodoSet.Parameters.NumBloco_Per, NumBloco_Per)

		Dim strParms As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parms)

		strParms &= "SELECT * FROM [" + Me.QuerySource + "] WHERE "

		strWhere = MyBase.GetWherePrimaryKey()

		' The Boolean result is whatever LoadFromSql reports for the combined declaration, SELECT
		' and key filter text.
		Return MyBase.LoadFromSql(strParms + strWhere, parms, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

#End Region

#Region "ColumnNames"
	''' <summary>
	''' Created on the first call to ColumnNamesCOM and then reused for the life of the entity.
	''' </summary>
	Private _PeriodoSetColumnNames As PeriodoSetColumnNames

	Public Function ColumnNamesCOM() As PeriodoSetColumnNames
		If _PeriodoSetColumnNames Is Nothing Then
			_PeriodoSetColumnNames = New PeriodoSetColumnNames()
		End If

		Return _PeriodoSetColumnNames
	End Function

	''' <summary>
	''' Exposes the same column names as ColumnNames, but as read-only properties on a ComClass
	''' type, because ColumnNames itself is marked ComVisible(False). Each property returns the
	''' matching constant, so the two lists must be kept in step.
	''' </summary>
	<ComClass()> Public Class PeriodoSetColumnNames

	Public ReadOnly Property NumCatSet_Per() As String
			Get 
				Return ColumnNames.NumCatSet_Per
			End Get
	End Property

	Public ReadOnly Property Mes_Per() As String
			Get 
				Return ColumnNames.Mes_Per
			End Get
	End Property

	Public ReadOnly Property Valor_Per() As String
			Get 
				Return ColumnNames.Valor_Per
			End Get
	End Property

	Public ReadOnly Property NumBloco_Per() As String
			Get 
				Return ColumnNames.NumBloco_Per
			End Get
	End Property

	Public ReadOnly Property Porc_Per() As String
			Get 
				Return ColumnNames.Porc_Per
			End Get
	End Property


	End Class

	''' <summary>
	''' Column name constants used by the null checks, the WHERE and aggregate parameters and the
	''' string properties. Each value must match the parameter name without its leading @ so that
	''' the INSERT column list lines up.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames
		Public Const NumCatSet_Per As String = "NumCatSet_Per"
		Public Const Mes_Per As String = "Mes_Per"
		Public Const Valor_Per As String = "Valor_Per"
		Public Const NumBloco_Per As String = "NumBloco_Per"
		Public Const Porc_Per As String = "Porc_Per"
	End Class
#End Region

#Region "Properties Mapped to Columns"

#Region "NumCatSet_Per"
	Public Overridable Property NumCatSet_Per() As Int32
		Get
			' Every column accessor passes its slot in the private MyFields holder together with
			' the column name to GetField, and reads or writes through the base typed helpers.
			Return MyBase.GetInteger(Me.GetField(fields.NumCatSet_Per, "NumCatSet_Per"))
		End Get
		Set(ByVal Value As Int32)
			Me.SetInteger(Me.GetField(fields.NumCatSet_Per, "NumCatSet_Per"), Value)
		End Set
	End Property
#End Region

#Region "Mes_Per"
	Public Overridable Property Mes_Per() As System.DateTime
		Get
			Return MyBase.GetDateTime(Me.GetField(fields.Mes_Per, "Mes_Per"))
		End Get
		Set(ByVal Value As System.DateTime)
			Me.SetDateTime(Me.GetField(fields.Mes_Per, "Mes_Per"), Value)
		End Set
	End Property
#End Region

#Region "Valor_Per"
	Public Overridable Property Valor_Per() As Double
		Get
			Return MyBase.GetDouble(Me.GetField(fields.Valor_Per, "Valor_Per"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble(Me.GetField(fields.Valor_Per, "Valor_Per"), Value)
		End Set
	End Property
#End Region

#Region "NumBloco_Per"
	Public Overridable Property NumBloco_Per() As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(fields.NumBloco_Per, "NumBloco_Per"))
		End Get
		Set(ByVal Value As Int32)
			Me.SetInteger(Me.GetField(fields.NumBloco_Per, "NumBloco_Per"), Value)
		End Set
	End Property
#End Region

#Region "Porc_Per"
	Public Overridable Property Porc_Per() As Double
		Get
			Return MyBase.GetDouble(Me.GetField(fields.Porc_Per, "Porc_Per"))
		End Get
		Set(ByVal Value As Double)
			Me.SetDouble(Me.GetField(fields.Porc_Per, "Porc_Per"), Value)
		End Set
	End Property
#End Region

#Region "String Properties"
	''' <summary>
	''' Each s_ property maps a null column to an empty string and back. For example, assigning ""
	''' to s_NumBloco_Per sets the column to null, and reading it afterwards returns "". Any other
	''' text is converted by the base SetXAsString helper and then stored through the typed
	''' property.
	''' </summary>
	Public Overridable Property s_NumCatSet_Per() As String
		Get
			If IsColumnNull(ColumnNames.NumCatSet_Per) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(Me.GetField(fields.NumCatSet_Per, "NumCatSet_Per"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumCatSet_Per)
			Else
				' Assigning through the typed NumCatSet_Per property rather than writing the field
				' directly keeps a single write path for the column.
				Me.NumCatSet_Per = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_Mes_Per() As String
		Get
			If IsColumnNull(ColumnNames.Mes_Per) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(Me.GetField(fields.Mes_Per, "Mes_Per"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Mes_Per)
			Else
				Me.Mes_Per = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_Valor_Per() As String
		Get
			If IsColumnNull(ColumnNames.Valor_Per) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(Me.GetField(fields.Valor_Per, "Valor_Per"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Valor_Per)
			Else
				Me.Valor_Per = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumBloco_Per() As String
		Get
			If IsColumnNull(ColumnNames.NumBloco_Per) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(Me.GetField(fields.NumBloco_Per, "NumBloco_Per"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumBloco_Per)
			Else
				Me.NumBloco_Per = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_Porc_Per() As String
		Get
			If IsColumnNull(ColumnNames.Porc_Per) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(Me.GetField(fields.Porc_Per, "Porc_Per"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Porc_Per)
			Else
				Me.Porc_Per = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property
#End Region

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on this entity's Query. A named property caches one WhereParameter
    ''' per column, whereas the TearOff properties create and register a new parameter on every
    ''' access, so going through TearOff is how a second condition is placed on the same column.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
        
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumCatSet_Per() As Talledex.UAU.DAL.WhereParameter
				Get
					' Every condition starts as Equal on the named column and uses the shared
					' parameter definition. The caller can adjust the returned object after it has
					' already been added to the query under QuerySource.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCatSet_Per, Parameters.NumCatSet_Per, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mes_Per() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Mes_Per, Parameters.Mes_Per, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_Per() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_Per, Parameters.Valor_Per, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumBloco_Per() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumBloco_Per, Parameters.NumBloco_Per, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Porc_Per() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Porc_Per, Parameters.Porc_Per, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

    	''' <summary>
    	''' The first read registers the parameter through TearOff, and later reads return the same
    	''' object, so repeated reads of Where.NumCatSet_Per add no further conditions.
    	''' </summary>
    	Public ReadOnly Property NumCatSet_Per() As WhereParameter 
			Get
    			If _NumCatSet_Per_W Is Nothing Then
    				_NumCatSet_Per_W = TearOff.NumCatSet_Per
				End If
				Return _NumCatSet_Per_W
			End Get
		End Property

    	Public ReadOnly Property Mes_Per() As WhereParameter 
			Get
    			If _Mes_Per_W Is Nothing Then
    				_Mes_Per_W = TearOff.Mes_Per
				End If
				Return _Mes_Per_W
			End Get
		End Property

    	Public ReadOnly Property Valor_Per() As WhereParameter 
			Get
    			If _Valor_Per_W Is Nothing Then
    				_Valor_Per_W = TearOff.Valor_Per
				End If
				Return _Valor_Per_W
			End Get
		End Property

    	Public ReadOnly Property NumBloco_Per() As WhereParameter 
			Get
    			If _NumBloco_Per_W Is Nothing Then
    				_NumBloco_Per_W = TearOff.NumBloco_Per
				End If
				Return _NumBloco_Per_W
			End Get
		End Property

    	Public ReadOnly Property Porc_Per() As WhereParameter 
			Get
    			If _Porc_Per_W Is Nothing Then
    				_Porc_Per_W = TearOff.Porc_Per
				End If
				Return _Porc_Per_W
			End Get
		End Property

		Private _NumCatSet_Per_W As WhereParameter = Nothing
		Private _Mes_Per_W As WhereParameter = Nothing
		Private _Valor_Per_W As WhereParameter = Nothing
		Private _NumBloco_Per_W As WhereParameter = Nothing
		Private _Porc_Per_W As WhereParameter = Nothing

		''' <summary>
		''' The cached fields and the Query's where list are cleared together. If only the query
		''' were flushed, a cached property would keep returning a parameter that is no longer part
		''' of the query.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumCatSet_Per_W = Nothing
			_Mes_Per_W = Nothing
			_Valor_Per_W = Nothing
			_NumBloco_Per_W = Nothing
			_Porc_Per_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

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
    ''' Mirrors WhereClause for aggregate columns: named properties cache one AggregateParameter per
    ''' column, TearOff adds a fresh one on each access, and AggregateClauseReset clears both the
    ''' caches and the Query's aggregate list.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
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

		#Region "AggregateParameter TearOff's"
		<ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property NumCatSet_Per() As AggregateParameter
			Get
				' Adds the aggregate parameter to the entity's Query as soon as it is built,
				' before the caller sets anything on it.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCatSet_Per, Parameters.NumCatSet_Per)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Mes_Per() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mes_Per, Parameters.Mes_Per)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Valor_Per() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_Per, Parameters.Valor_Per)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumBloco_Per() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumBloco_Per, Parameters.NumBloco_Per)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Porc_Per() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Porc_Per, Parameters.Porc_Per)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property NumCatSet_Per() As AggregateParameter 
			Get
				If _NumCatSet_Per_W Is Nothing Then
					_NumCatSet_Per_W = TearOff.NumCatSet_Per
				End If
				Return _NumCatSet_Per_W
			End Get
		End Property

		Public ReadOnly Property Mes_Per() As AggregateParameter 
			Get
				If _Mes_Per_W Is Nothing Then
					_Mes_Per_W = TearOff.Mes_Per
				End If
				Return _Mes_Per_W
			End Get
		End Property

		Public ReadOnly Property Valor_Per() As AggregateParameter 
			Get
				If _Valor_Per_W Is Nothing Then
					_Valor_Per_W = TearOff.Valor_Per
				End If
				Return _Valor_Per_W
			End Get
		End Property

		Public ReadOnly Property NumBloco_Per() As AggregateParameter 
			Get
				If _NumBloco_Per_W Is Nothing Then
					_NumBloco_Per_W = TearOff.NumBloco_Per
				End If
				Return _NumBloco_Per_W
			End Get
		End Property

		Public ReadOnly Property Porc_Per() As AggregateParameter 
			Get
				If _Porc_Per_W Is Nothing Then
					_Porc_Per_W = TearOff.Porc_Per
				End If
				Return _Porc_Per_W
			End Get
		End Property

		Private _NumCatSet_Per_W As AggregateParameter = Nothing
		Private _Mes_Per_W As AggregateParameter = Nothing
		Private _Valor_Per_W As AggregateParameter = Nothing
		Private _NumBloco_Per_W As AggregateParameter = Nothing
		Private _Porc_Per_W As AggregateParameter = Nothing

		''' <summary>
		''' Clearing only the caches would leave the old parameters in the query, and clearing only
		''' the query would leave the caches pointing at them. Both are cleared together here.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumCatSet_Per_W = Nothing
		_Mes_Per_W = Nothing
		_Valor_Per_W = Nothing
		_NumBloco_Per_W = Nothing
		_Porc_Per_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	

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

#Region "Fields Struct"
	''' <summary>
	''' Holds one ADO Field reference per column. The column properties pass these slots to GetField
	''' together with the column name.
	''' </summary>
	Private Class MyFields
    	Public Property NumCatSet_Per() As UAUADODB.Field
			Set(ByVal Value As UAUADODB.Field)
				_NumCatSet_Per = Value
			End Set
			Get
				Return 	_NumCatSet_Per
			End Get
		End Property

    	Public Property Mes_Per() As UAUADODB.Field
			Set(ByVal Value As UAUADODB.Field)
				_Mes_Per = Value
			End Set
			Get
				Return 	_Mes_Per
			End Get
		End Property

    	Public Property Valor_Per() As UAUADODB.Field
			Set(ByVal Value As UAUADODB.Field)
				_Valor_Per = Value
			End Set
			Get
				Return 	_Valor_Per
			End Get
		End Property

    	Public Property NumBloco_Per() As UAUADODB.Field
			Set(ByVal Value As UAUADODB.Field)
				_NumBloco_Per = Value
			End Set
			Get
				Return 	_NumBloco_Per
			End Get
		End Property

    	Public Property Porc_Per() As UAUADODB.Field
			Set(ByVal Value As UAUADODB.Field)
				_Porc_Per = Value
			End Set
			Get
				Return 	_Porc_Per
			End Get
		End Property
	
		Private 	_NumCatSet_Per As UAUADODB.Field
		Private 	_Mes_Per As UAUADODB.Field
		Private 	_Valor_Per As UAUADODB.Field
		Private 	_NumBloco_Per As UAUADODB.Field
		Private 	_Porc_Per As UAUADODB.Field
	End Class
	Private fields As MyFields = New MyFields()
#End Region	

#Region "GetInsertCommand Method"
	Protected Overrides Function GetInsertCommand() As UAUProxy.Command

		' Column and placeholder lists are built from the same parameter collection, so their
		' order follows CreateParameters.
		Dim cmd As UAUProxy.Command = New UAUProxy.CommandClass()

		Dim sbFields As StringBuilder = New StringBuilder()
		Dim sbParams As StringBuilder = New StringBuilder()

	    cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		' With the five parameters, the loop produces
		' "[NumCatSet_Per],[Mes_Per],[Valor_Per],[NumBloco_Per],[Porc_Per]," and "?,?,?,?,?," and
		' the @ is stripped from each name.
		For Each parm As UAUADODB.Parameter in cmd.Parameters
			sbFields.Append("[")
			sbFields.Append(parm.Name.Replace("@", ""))
			sbFields.Append("],")
			sbParams.Append("?,")
		Next
		
		
		' ToString(0, Length - 1) drops the trailing comma from each list. This assumes
		' CreateParameters appended at least one parameter, because an empty builder would give a
		' negative length.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbFields.ToString(0, sbFields.Length - 1), sbParams.ToString(0, sbParams.Length - 1))


		Return cmd
	End Function
#End Region

#Region "GetUpdateCommand Method"
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUProxy.Command = New UAUProxy.CommandClass()

	    cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

	' The UPDATE text is produced by the base class from all five parameters, including the key
	' columns.
	cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)


		Return cmd
	End Function
#End Region

#Region "GetDeleteCommand Method"
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sbParams As StringBuilder = New StringBuilder()

		Dim cmd As UAUProxy.Command = New UAUProxy.CommandClass()

	    cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		
		' Only the three key columns take part in a delete, appended in the same order
		' LoadByPrimaryKey uses for its parameters.
		cmd.Parameters.Append(PeriodoSet.Parameters.NumCatSet_Per)
		
		cmd.Parameters.Append(PeriodoSet.Parameters.Mes_Per)
		
		cmd.Parameters.Append(PeriodoSet.Parameters.NumBloco_Per)
		
		' CommandText is first set to the parameter declarations and then extended with the
		' DELETE, so the declarations must come first.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

		Return cmd
	End Function
#End Region

#Region "CreateParameters"
	''' <summary>
	''' Fixes the column order shared by the INSERT and UPDATE commands. Adding a column here also
	''' adds it to both statements.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.NumCatSet_Per)
		cmd.Parameters.Append(Parameters.Mes_Per)
		cmd.Parameters.Append(Parameters.Valor_Per)
		cmd.Parameters.Append(Parameters.NumBloco_Per)
		cmd.Parameters.Append(Parameters.Porc_Per)

	End Sub
#End Region

#Region "Parameters"
	''' <summary>
	''' Each shared property calls CriaADODBAParameter again on every access rather than returning a
	''' stored instance. The integer and date columns use SqlDbType values, while Valor_Per and
	''' Porc_Per use adDouble with extra size arguments.
	''' </summary>
	<ComVisible(False)> Public class Parameters 
			
			Public Shared ReadOnly Property NumCatSet_Per() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumCatSet_Per", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Mes_Per() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Mes_Per", SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Valor_Per() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Valor_Per", UAUADODB.DataTypeEnum.adDouble, 18, 6)
				End Get
			End Property

			Public Shared ReadOnly Property NumBloco_Per() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumBloco_Per", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Porc_Per() As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Porc_Per", UAUADODB.DataTypeEnum.adDouble, 18, 15)
				End Get
			End Property

	End Class
#End Region	

#Region "Strongly Typed Collection Helper Functions"
	Protected overrides Function GetPrimaryKeyFields() As String()

		' Dim primaryKey(2) declares three elements, indexes 0 to 2, one for each key column.
		Dim primaryKey(2) As String
		primaryKey(0) = "Mes_Per"
		primaryKey(1) = "NumBloco_Per"
		primaryKey(2) = "NumCatSet_Per"
		Return primaryKey

	End Function

#Region "Index Function's"
	''' <summary>
	''' Positions the cursor on a zero-based row. Index 3 rewinds and moves next three times,
	''' landing on the fourth row. An index at or past RowCount moves to the last row, and an
	''' index of zero or less stays on the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' The last-row branch rewinds and then moves RowCount - 1 times; with RowCount 5 the loop
		' runs for i = 0 to 3, moving four times onto the fifth row. With RowCount 0 the loop
		' bound is -2, so only Rewind runs.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i as Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		Else
			If Index <= 0 Then
				MyBase.Rewind()
			Else
				MyBase.Rewind()
				For i as Integer = 0 To Index - 1
					MyBase.MoveNext()
				Next
			End If
		End If
	End Sub
#End Region	

#End Region

#Region "Joins - Implementation"
    ''' <summary>
    ''' Wraps one JoinParameter of the query. Its named properties cache a JoinCondition per column,
    ''' and ClearJoinConditions empties both the underlying condition dictionary and those caches.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter as JoinParameter)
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
		''' The result column is forwarded to the joined table's parameter so that it is selected
		''' from that table.
		''' </summary>
		Public Sub AddResultColumn(ColumnName as string)
			_joinparameter.AddResultColumnFromJoinedTable (ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumCatSet_Per_J = Nothing
			_Mes_Per_J = Nothing
			_Valor_Per_J = Nothing
			_NumBloco_Per_J = Nothing
			_Porc_Per_J = Nothing
		End Sub


		''' <summary>
		''' Conditions are keyed by field name, so a second call for the same field returns the
		''' existing condition and its Operand argument is ignored.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause as JoinClause, ColumnParameter as UAUADODB.Parameter, Optional Operand as Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal ) As Talledex.UAU.DAL.JoinCondition

			Dim objJoinCondition as Talledex.UAU.DAL.JoinCondition
			Dim fieldname as string

			'Pega o fieldname
			If FromJoinClause is nothing Then
				' With no source clause the key is the bare column name. Otherwise it is qualified
				' by that clause's alias; for example, alias P with parameter @Mes_Per gives
				' "[P].[Mes_Per]".
				fieldname = ColumnParameter.Name.Replace("@", "")
			Else
				fieldname = "[" & FromJoinClause._joinparameter.JoinedAlias  & "].[" & ColumnParameter.Name.Replace("@", "") & "]" 
			End If

			If _joinparameter.JoinConditions.ContainsKey(fieldname) then
				objJoinCondition =  _joinparameter.JoinConditions.Item(fieldname)
			Else
				' A new condition gets an empty value string and the chosen operand, and it is
				' registered on the JoinParameter before being returned.
				objJoinCondition = new Talledex.UAU.DAL.JoinCondition(fieldname, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(objJoinCondition)
			End If

	        Return objJoinCondition			 
		End Function	

		#Region "JoinClause TearOff's"
		<ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause as JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property NumCatSet_Per() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition 
					' The TearOff properties key conditions by the bare column name and label them
					' with the PeriodoSet table. They reuse any condition already stored under
					' that name, including one added through AddJoinCondition without a source
					' clause.
					If _clause.JoinConditions.ContainsKey("NumCatSet_Per") then
						where = _clause.JoinConditions.Item("NumCatSet_Per")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("NumCatSet_Per", PeriodoSet.Parameters.NumCatSet_Per, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PeriodoSet")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Mes_Per() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition 
					If _clause.JoinConditions.ContainsKey("Mes_Per") then
						where = _clause.JoinConditions.Item("Mes_Per")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("Mes_Per", PeriodoSet.Parameters.Mes_Per, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PeriodoSet")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_Per() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition 
					If _clause.JoinConditions.ContainsKey("Valor_Per") then
						where = _clause.JoinConditions.Item("Valor_Per")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("Valor_Per", PeriodoSet.Parameters.Valor_Per, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PeriodoSet")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumBloco_Per() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition 
					If _clause.JoinConditions.ContainsKey("NumBloco_Per") then
						where = _clause.JoinConditions.Item("NumBloco_Per")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("NumBloco_Per", PeriodoSet.Parameters.NumBloco_Per, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PeriodoSet")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Porc_Per() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition 
					If _clause.JoinConditions.ContainsKey("Porc_Per") then
						where = _clause.JoinConditions.Item("Porc_Per")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("Porc_Per", PeriodoSet.Parameters.Porc_Per, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PeriodoSet")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

    	''' <summary>
    	''' The cache lives on this JoinClause instance only, and JoinsProxy.Item builds a new
    	''' JoinClause on each lookup, so a fresh wrapper consults the JoinParameter's dictionary
    	''' again through TearOff.
    	''' </summary>
    	Public ReadOnly Property NumCatSet_Per() As Talledex.UAU.DAL.JoinCondition 
			Get
    			If _NumCatSet_Per_J Is Nothing Then
    				_NumCatSet_Per_J = TearOff.NumCatSet_Per
				End If
				Return _NumCatSet_Per_J
			End Get
		End Property

    	Public ReadOnly Property Mes_Per() As Talledex.UAU.DAL.JoinCondition 
			Get
    			If _Mes_Per_J Is Nothing Then
    				_Mes_Per_J = TearOff.Mes_Per
				End If
				Return _Mes_Per_J
			End Get
		End Property

    	Public ReadOnly Property Valor_Per() As Talledex.UAU.DAL.JoinCondition 
			Get
    			If _Valor_Per_J Is Nothing Then
    				_Valor_Per_J = TearOff.Valor_Per
				End If
				Return _Valor_Per_J
			End Get
		End Property

    	Public ReadOnly Property NumBloco_Per() As Talledex.UAU.DAL.JoinCondition 
			Get
    			If _NumBloco_Per_J Is Nothing Then
    				_NumBloco_Per_J = TearOff.NumBloco_Per
				End If
				Return _NumBloco_Per_J
			End Get
		End Property

    	Public ReadOnly Property Porc_Per() As Talledex.UAU.DAL.JoinCondition 
			Get
    			If _Porc_Per_J Is Nothing Then
    				_Porc_Per_J = TearOff.Porc_Per
				End If
				Return _Porc_Per_J
			End Get
		End Property

		Private _NumCatSet_Per_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Mes_Per_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Valor_Per_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NumBloco_Per_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Porc_Per_J As Talledex.UAU.DAL.JoinCondition = Nothing

		Private _joinparameter as JoinParameter
		Private _tearOff As TearOffJoinParameter

    End Class	

    ''' <summary>
    ''' Joins indexed by alias. An unknown alias yields Nothing rather than an error, and each
    ''' successful lookup returns a new JoinClause wrapping the stored JoinParameter.
    ''' </summary>
    <ComVisible(false)>
	Public class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Default Public ReadOnly Property Item( JoinedAlias as string) as JoinClause
			Get
				If MyBase.Contains(JoinedAlias) then
					return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					return nothing
				End If
			End Get
		End Property

	End Class

	Private _joins as JoinsProxy

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created and handed to Query.SetJoins only once, so joins added through
			' it later are seen by the same query.
			If _joins is nothing then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property
#End Region	

#Region "Validando os Dados do objeto PeriodoSet"

#Region "ValidaDados - Valida os dados do objeto PeriodoSet"
	''' <summary>
	''' Only the not-null check runs at present. Any exception it throws reaches the caller
	''' unchanged through the rethrow.
	''' </summary>
	Private Sub ValidaDados(ByVal objPeriodoSetInfo as PeriodoSetInfo)
		Try
			ValidaDadosNotNull(objPeriodoSetInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "ValidaDELETE - Valida os dados a serem excluídos"
	Private Sub ValidaDELETE(ByVal Mes_Per As System.DateTime, ByVal NumBloco_Per As Int32, ByVal NumCatSet_Per As Int32)

		Try
			

		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "ValidaDadosNotNull - Valida se possui valores não preenchido"
	Private Sub ValidaDadosNotNull(ByVal objPeriodoSetInfo as PeriodoSetInfo)
		'-------------------------------------------
		'VALIDA CAMPOS
		'-------------------------------------------
		Dim strMsg as string = ""

		Try
		
' Mes_Per is compared with the literal "#12:00:00 AM#". On a match its column name is appended
' with a trailing comma, so the message lists each offending column.
If objPeriodoSetInfo.Mes_Per = "#12:00:00 AM#" Then
	strMsg += "Mes_Per,"
End If

If strMsg <> "" Then
	' Throws only when at least one column was collected, passing the comma-ended column list as
	' the exception's second argument.
	Throw New ExceptionValoresInvalidos("", strMsg)
End If
		Catch ex As Exception
			Throw
		End Try

	End Sub
#End Region

#End Region

#Region "Operações de Banco de Dados - NOVA INTERFACE"

#Region "AddNew - Adiciona um registro"
	''' <summary>
	''' Validates first, so an invalid info leaves the recordset untouched. On an empty recordset a
	''' row is always added. Otherwise the row is looked up by key, and a new row is added only when
	''' the lookup ends at EOF, so an existing row with the same key is overwritten in place.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objPeriodoSetInfo as PeriodoSetInfo)
		Try
			ValidaDados(objPeriodoSetInfo)
			'Nova Interface	
			If MyBase.RowCount = 0 Then
				MyBase.AddNew()
			Else
				MyBase.FindByPrimaryKey(objPeriodoSetInfo)
				If MyBase.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			End If
        
		' The values are written to whichever row is current after the add or find above.
		NumCatSet_Per = objPeriodoSetInfo.NumCatSet_Per
		Mes_Per = objPeriodoSetInfo.Mes_Per
		Valor_Per = objPeriodoSetInfo.Valor_Per
		NumBloco_Per = objPeriodoSetInfo.NumBloco_Per
		' A null Porc_Per on the info is carried over as a null column instead of being read
		' through the typed getter.
		If objPeriodoSetInfo.IsColumnNull(objPeriodoSetInfo.ColumnNames().Porc_Per) Then
			MyBase.SetColumnNull(objPeriodoSetInfo.ColumnNames().Porc_Per)
		Else
			Porc_Per = objPeriodoSetInfo.Porc_Per
		End If

			
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "Insert - Adiciona um registro"
	Public Sub Insert(ByVal objPeriodoSetInfo as PeriodoSetInfo)
		Try
			ValidaDados(objPeriodoSetInfo)
			' Validation has already passed here, so the base Insert only sees an info that
			' cleared ValidaDados.
			MyBase.Insert(objPeriodoSetInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "Alter - Altera os dados de um registro"
	Public Sub Alter(ByVal objPeriodoSetInfo as PeriodoSetInfo)
		Try
			ValidaDados(objPeriodoSetInfo)
			MyBase.Alter(objPeriodoSetInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "Delete - Deleta um registro"
	Public Sub Delete(ByVal Mes_Per As System.DateTime, ByVal NumBloco_Per As Int32, ByVal NumCatSet_Per As Int32)
		Try
			ValidaDELETE(Mes_Per, NumBloco_Per, NumCatSet_Per)

			' Only the three key columns are filled, because the Info overload uses nothing else
			' to locate the row.
			Dim objPeriodoSet As New PeriodoSetInfo

			objPeriodoSet.NumCatSet_Per = NumCatSet_Per
			objPeriodoSet.Mes_Per = Mes_Per
			objPeriodoSet.NumBloco_Per = NumBloco_Per

		    Me.Delete(objPeriodoSet) 

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class and then, if rows are loaded, removes the same key from the
	''' in-memory recordset so that the loaded data matches the table.
	''' </summary>
	Public Sub Delete(ByVal objPeriodoSetInfo as PeriodoSetInfo)
		Dim objPeriodoSet As New Talledex.UAU.Repositorio.PeriodoSet
		Try
			ValidaDELETE(objPeriodoSetInfo.Mes_Per, objPeriodoSetInfo.NumBloco_Per, objPeriodoSetInfo.NumCatSet_Per)

			'Nova Interface	
			MyBase.Delete(objPeriodoSetInfo)

        	          
			If MyBase.RowCount <> 0 Then
			' Saves the cursor position and filter, because FindByPrimaryKey moves the cursor and
			' the caller's view must be restored afterwards.
			MyBase.ArmazenarPosicaoEFiltro()
				'pega informação da tabela atual. 
				'retorna para o metodo
				Dim objPeriodoSet2 As New Talledex.UAU.Repositorio.PeriodoSetInfo
				objPeriodoSet2.NumCatSet_Per = objPeriodoSetInfo.NumCatSet_Per
				objPeriodoSet2.Mes_Per = objPeriodoSetInfo.Mes_Per
				objPeriodoSet2.NumBloco_Per = objPeriodoSetInfo.NumBloco_Per

				MyBase.FindByPrimaryKey(objPeriodoSet2)

				If Not MyBase.DefaultView.EOF Then
					' Deleting the current row and then accepting that single change drops it from
					' the loaded recordset. The position and filter are then restored whether or
					' not the row was found.
					MyBase.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					MyBase.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
				
        Catch ex As Exception
            Throw
        End Try
	End Sub
#End Region

#Region "GetInfoData"
    ''' <summary>
    ''' Returns an info with no values copied when the view is at BOF or EOF, that is, when there
    ''' is no current row.
    ''' </summary>
    Public Function GetInfoData() As PeriodoSetInfo

        Dim objPeriodoSet As New Talledex.UAU.Repositorio.PeriodoSetInfo()

        If MyBase.DefaultView.EOF = False AndAlso MyBase.DefaultView.BOF = False Then

        	objPeriodoSet.NumCatSet_Per = NumCatSet_Per
			objPeriodoSet.Mes_Per = Mes_Per
			objPeriodoSet.Valor_Per = Valor_Per
			objPeriodoSet.NumBloco_Per = NumBloco_Per
				' When Porc_Per is null in the current row, the info's Porc_Per keeps whatever
				' value a new PeriodoSetInfo starts with.
				If Not IsColumnNull("Porc_Per") Then
        	objPeriodoSet.Porc_Per = Porc_Per
        End If

				        End If

        Return objPeriodoSet
        
    End Function
#End Region

#End Region


End Class
