' Maps the EstruturaConsulta table onto a row-set entity built on SqlClientEntity, with a
' composite key of IntExt_etc and Num_etc. The constructor sets QuerySource, which every SQL
' builder and every where, aggregate and join registration reuses. Loaders fill the rows, Item and
' the base cursor pick the current row, and the typed and s_ properties read and write that row
' through GetField. The nested WhereClause, AggregateClause and Joins classes push conditions into
' the entity's shared Query object, and WhereClauseReset and AggregateClauseReset empty them
' again. AddNew, Insert and Alter validate the required fields before the base class writes
' anything.
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports Talledex.UAU.DAL.DynamicQuery
Public MustInherit Class _EstruturaConsulta
	Inherits SqlClientEntity
		''' <summary>
		''' Parameter factories, one per column, carrying the SQL type and size (250 and 500 for the
		''' two long text columns, 8 for UsrCad_etc, 0 for fixed-size types). Each access calls
		''' CriaADODBAParameter again instead of returning a stored object, and the command builders
		''' below append these results directly.
		''' </summary>
		<ComVisible(False)> _
	Public Class Parameters 
		Public Shared ReadOnly Property Num_etc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_etc", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Nome_etc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Nome_etc", SqlDbType.VarChar, 250)
			End Get
		End Property
		Public Shared ReadOnly Property Descr_etc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_etc", SqlDbType.VarChar, 500)
			End Get
		End Property
		Public Shared ReadOnly Property UsrCad_etc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_etc", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property DataCad_etc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_etc", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property IntExt_etc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IntExt_etc", SqlDbType.TinyInt, 0)
			End Get
		End Property
	End Class
	
''' <summary>
''' Exposes the column names as instance properties rather than constants, so they can be reached
''' through the ComClass interface that ColumnNamesCOM hands out.
''' </summary>
<ComClass()> _
Public Class EstruturaConsultaColumnNames
	
	Public  ReadOnly Property Num_etc() As String
		Get
			Return "Num_etc"
		End Get
	End Property
	Public  ReadOnly Property Nome_etc() As String
		Get
			Return "Nome_etc"
		End Get
	End Property
	Public  ReadOnly Property Descr_etc() As String
		Get
			Return "Descr_etc"
		End Get
	End Property
	Public  ReadOnly Property UsrCad_etc() As String
		Get
			Return "UsrCad_etc"
		End Get
	End Property
	Public  ReadOnly Property DataCad_etc() As String
		Get
			Return "DataCad_etc"
		End Get
	End Property
	Public  ReadOnly Property IntExt_etc() As String
		Get
			Return "IntExt_etc"
		End Get
	End Property
End Class

    ''' <summary>
    ''' Compile-time column names used by the where, aggregate and join builders. They must match
    ''' the names the property accessors pass to GetField and IsColumnNull.
    ''' </summary>
    <ComVisible(false)>
		Public Class ColumnNames
			Public Const Num_etc As String = "Num_etc"
			Public Const Nome_etc As String = "Nome_etc"
			Public Const Descr_etc As String = "Descr_etc"
			Public Const UsrCad_etc As String = "UsrCad_etc"
			Public Const DataCad_etc As String = "DataCad_etc"
			Public Const IntExt_etc As String = "IntExt_etc"
		End Class

		''' <summary>
		''' One Field slot per column, passed to GetField together with the column name each time a
		''' typed property is read or written.
		''' </summary>
		Private class MyFields
			Public Property Num_etc() As UAUADODB.Field
			Public Property Nome_etc() As UAUADODB.Field
			Public Property Descr_etc() As UAUADODB.Field
			Public Property UsrCad_etc() As UAUADODB.Field
			Public Property DataCad_etc() As UAUADODB.Field
			Public Property IntExt_etc() As UAUADODB.Field
		End Class

	Private fields As MyFields = new MyFields()
	''' <summary>
	''' Created on first use of Where, Aggregate and Joins, so an entity that never filters holds no
	''' clause objects.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
	
	Public Sub New()
		' Every generated statement names this source, and the where registrations pass it to
		' Query.AddWhereParemeter.
		Me.QuerySource = "EstruturaConsulta"
	End Sub
	
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	Public Function LoadAll() As Boolean
		' Loads every row of the source with no filter and returns whatever LoadFromSql reports.
		Return MyBase.LoadFromSql(string.Concat("SELECT * FROM ", Me.QuerySource))
	End Function

	''' <summary>
	''' Parameter order here is IntExt_etc then Num_etc, the same order GetPrimaryKeyFields returns.
	''' </summary>
	Public overridable Function LoadByPrimaryKey(ByVal IntExt_etc As byte, ByVal Num_etc As Int32 ) As Boolean
		' Keys are the parameter objects and values are the arguments; CriaDeclaracaoParametros
		' turns this dictionary into the text placed ahead of the SELECT.
		Dim parameters As ListDictionary = new ListDictionary()
		Dim cmdText As String = ""
		parameters.Add(_EstruturaConsulta.Parameters.Num_etc, Num_etc)
		parameters.Add(_EstruturaConsulta.Parameters.IntExt_etc, IntExt_etc)
		
		Dim cmdFinal As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters) 
		' cmdText is still empty at this point, so the statement ends at "WHERE ". The key
		' condition is appended only when GetWherePrimaryKey's text is concatenated in the return
		' line.
		cmdFinal = String.Concat(cmdFinal, "SELECT * FROM [" , Me.QuerySource , "] WHERE ", cmdText)
		cmdText = Me.GetWherePrimaryKey()
		Return LoadFromSql( string.Concat(cmdFinal, cmdText),  parameters)
	End Function

	Private ri As EstruturaConsultaColumnNames
	''' <summary>
	''' Creates the names object once per entity and returns the same instance on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() as EstruturaConsultaColumnNames
		If ri Is Nothing Then
			ri = new EstruturaConsultaColumnNames()
		End If
		return ri
	End Function
	
Public overridable Property Num_etc() As Int32
	Get
		' All typed accessors work on the current row only, so the cursor must be positioned (by a
		' load, Item or FindByPrimaryKey) before reading or writing.
		Return MyBase.GetInteger( MyBase.GetField(fields.Num_etc, "Num_etc") )
	End Get
	Set(ByVal Value As Int32)
		MyBase.SetInteger(MyBase.GetField(fields.Num_etc, "Num_etc"), Value)
	End Set
End Property 
	
Public overridable Property Nome_etc() As String
	Get
		Return MyBase.GetString( MyBase.GetField(fields.Nome_etc, "Nome_etc") )
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.Nome_etc, "Nome_etc"), Value)
	End Set
End Property 
	
Public overridable Property Descr_etc() As String
	Get
		Return MyBase.GetString( MyBase.GetField(fields.Descr_etc, "Descr_etc") )
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.Descr_etc, "Descr_etc"), Value)
	End Set
End Property 
	
Public overridable Property UsrCad_etc() As String
	Get
		Return MyBase.GetString( MyBase.GetField(fields.UsrCad_etc, "UsrCad_etc") )
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.UsrCad_etc, "UsrCad_etc"), Value)
	End Set
End Property 
	
Public overridable Property DataCad_etc() As DateTime
	Get
		Return MyBase.GetDateTime( MyBase.GetField(fields.DataCad_etc, "DataCad_etc") )
	End Get
	Set(ByVal Value As DateTime)
		MyBase.SetDateTime(MyBase.GetField(fields.DataCad_etc, "DataCad_etc"), Value)
	End Set
End Property 
	
Public overridable Property IntExt_etc() As byte
	Get
		Return MyBase.GetByte( MyBase.GetField(fields.IntExt_etc, "IntExt_etc") )
	End Get
	Set(ByVal Value As byte)
		MyBase.SetByte(MyBase.GetField(fields.IntExt_etc, "IntExt_etc"), Value)
	End Set
End Property 
	

	'Nullable Setters
	
	Public overridable Property s_Num_etc() As String
		Get
			' String views of the typed columns: a NULL column reads as String.Empty, and writing
			' String.Empty stores NULL. For the text columns this means an empty string can never
			' be stored through the s_ setters; it always becomes NULL.
			If MyBase.IsColumnNull("Num_etc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_etc, "Num_etc"))
			End If
		End Get
		Set(ByVal Value As String)
			If ( string.Empty = Value ) Then
				MyBase.SetColumnNull("Num_etc")
			Else
				' A non-empty value is converted by SetIntegerAsString and then goes through the
				' typed Num_etc setter, so it follows the same path as a direct assignment.
				Me.Num_etc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	
	
	Public overridable Property s_Nome_etc() As String
		Get
			If MyBase.IsColumnNull("Nome_etc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Nome_etc, "Nome_etc"))
			End If
		End Get
		Set(ByVal Value As String)
			If ( string.Empty = Value ) Then
				MyBase.SetColumnNull("Nome_etc")
			Else
				Me.Nome_etc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	
	Public overridable Property s_Descr_etc() As String
		Get
			If MyBase.IsColumnNull("Descr_etc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_etc, "Descr_etc"))
			End If
		End Get
		Set(ByVal Value As String)
			If ( string.Empty = Value ) Then
				MyBase.SetColumnNull("Descr_etc")
			Else
				Me.Descr_etc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	
	Public overridable Property s_UsrCad_etc() As String
		Get
			If MyBase.IsColumnNull("UsrCad_etc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_etc, "UsrCad_etc"))
			End If
		End Get
		Set(ByVal Value As String)
			If ( string.Empty = Value ) Then
				MyBase.SetColumnNull("UsrCad_etc")
			Else
				Me.UsrCad_etc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	
	Public overridable Property s_DataCad_etc() As String
		Get
			If MyBase.IsColumnNull("DataCad_etc") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_etc, "DataCad_etc"))
			End If
		End Get
		Set(ByVal Value As String)
			If ( string.Empty = Value ) Then
				MyBase.SetColumnNull("DataCad_etc")
			Else
				Me.DataCad_etc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	
	
	Public overridable Property s_IntExt_etc() As String
		Get
			If MyBase.IsColumnNull("IntExt_etc") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.IntExt_etc, "IntExt_etc"))
			End If
		End Get
		Set(ByVal Value As String)
			If ( string.Empty = Value ) Then
				MyBase.SetColumnNull("IntExt_etc")
			Else
				Me.IntExt_etc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
	
#Region "WhereClause"
    ''' <summary>
    ''' Created once per entity; the same WhereClause and its cached parameters are returned until
    ''' WhereClauseReset clears them.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
      Get
        If _whereClause Is Nothing Then
          _whereClause = New WhereClause(Me)
		End If
        return _whereClause
      End Get
    End Property
    
    ''' <summary>
    ''' Per-column equality conditions. The first read of a column property registers a
    ''' WhereParameter with the entity's Query, and later reads return that same object so it is not
    ''' registered twice.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

public sub New(entity As BusinessEntity)
	Me._entity = entity
End Sub
    
			''' <summary>
			''' Reading a column through TearOff directly builds and registers a fresh
			''' WhereParameter on every access. Only the cached properties of WhereClause prevent
			''' duplicates.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If
				Return _tearOff
				End Get
			End Property

		Private _tearOff As TearOffWhereParameter
		<ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(clause As WhereClause)
				Me._clause = clause
			End Sub
		
	Public ReadOnly Property Num_etc() As WhereParameter
		Get
			' Each condition defaults to EQUAL and pairs the column name with its typed parameter.
			' The registration uses the entity's QuerySource as the table name.
			Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_etc, Parameters.Num_etc, WhereParameter.Operand.EQUAL)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Nome_etc() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.Nome_etc, Parameters.Nome_etc, WhereParameter.Operand.EQUAL)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Descr_etc() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_etc, Parameters.Descr_etc, WhereParameter.Operand.EQUAL)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrCad_etc() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_etc, Parameters.UsrCad_etc, WhereParameter.Operand.EQUAL)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataCad_etc() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_etc, Parameters.DataCad_etc, WhereParameter.Operand.EQUAL)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property IntExt_etc() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExt_etc, Parameters.IntExt_etc, WhereParameter.Operand.EQUAL)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


			Private _clause as WhereClause
		End Class
		
	Public ReadOnly Property Num_etc() As WhereParameter 
		Get
			' The first access calls TearOff.Num_etc, which registers the condition. Later
			' accesses return the stored parameter without touching the Query again.
			If _Num_etc_W Is Nothing Then
				_Num_etc_W = TearOff.Num_etc
			 End If
			return _Num_etc_W
		End Get
	End Property

	Public ReadOnly Property Nome_etc() As WhereParameter 
		Get
			If _Nome_etc_W Is Nothing Then
				_Nome_etc_W = TearOff.Nome_etc
			 End If
			return _Nome_etc_W
		End Get
	End Property

	Public ReadOnly Property Descr_etc() As WhereParameter 
		Get
			If _Descr_etc_W Is Nothing Then
				_Descr_etc_W = TearOff.Descr_etc
			 End If
			return _Descr_etc_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_etc() As WhereParameter 
		Get
			If _UsrCad_etc_W Is Nothing Then
				_UsrCad_etc_W = TearOff.UsrCad_etc
			 End If
			return _UsrCad_etc_W
		End Get
	End Property

	Public ReadOnly Property DataCad_etc() As WhereParameter 
		Get
			If _DataCad_etc_W Is Nothing Then
				_DataCad_etc_W = TearOff.DataCad_etc
			 End If
			return _DataCad_etc_W
		End Get
	End Property

	Public ReadOnly Property IntExt_etc() As WhereParameter 
		Get
			If _IntExt_etc_W Is Nothing Then
				_IntExt_etc_W = TearOff.IntExt_etc
			 End If
			return _IntExt_etc_W
		End Get
	End Property

		Private _Num_etc_W As WhereParameter = Nothing
		Private _Nome_etc_W As WhereParameter = Nothing
		Private _Descr_etc_W As WhereParameter = Nothing
		Private _UsrCad_etc_W As WhereParameter = Nothing
		Private _DataCad_etc_W As WhereParameter = Nothing
		Private _IntExt_etc_W As WhereParameter = Nothing

				''' <summary>
				''' Drops the six cached parameters and flushes the Query's where list. Clearing
				''' both keeps them in step, so the next column access registers a new condition
				''' instead of returning a parameter the Query has already discarded.
				''' </summary>
				Public Sub WhereClauseReset()

			_Num_etc_W = Nothing
			_Nome_etc_W = Nothing
			_Descr_etc_W = Nothing
			_UsrCad_etc_W = Nothing
			_DataCad_etc_W = Nothing
			_IntExt_etc_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
    End Class	

#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Built once per entity and cached, like Where.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Mirrors WhereClause for aggregates. The first read of a column registers an
	''' AggregateParameter with the entity's Query, and later reads reuse it. Unlike the where path,
	''' no QuerySource is passed at registration.
	''' </summary>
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

		Private _tearOff As TearOffAggregateParameter
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter


			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Num_etc() As AggregateParameter
			Get
				' Reached through TearOff directly, this adds a new aggregate parameter on each
				' read; the cached properties below are the ones that avoid repeats.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_etc, Parameters.Num_etc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Nome_etc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nome_etc, Parameters.Nome_etc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descr_etc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_etc, Parameters.Descr_etc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_etc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_etc, Parameters.UsrCad_etc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_etc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_etc, Parameters.DataCad_etc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IntExt_etc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExt_etc, Parameters.IntExt_etc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		
	Public ReadOnly Property Num_etc() As AggregateParameter 
		Get
			' The first read registers through the tear-off; after that the stored parameter is
			' returned until AggregateClauseReset.
			If _Num_etc_W Is Nothing Then
				_Num_etc_W = TearOff.Num_etc
			 End If
			Return _Num_etc_W
		End Get
	End Property

	Public ReadOnly Property Nome_etc() As AggregateParameter 
		Get
			If _Nome_etc_W Is Nothing Then
				_Nome_etc_W = TearOff.Nome_etc
			 End If
			Return _Nome_etc_W
		End Get
	End Property

	Public ReadOnly Property Descr_etc() As AggregateParameter 
		Get
			If _Descr_etc_W Is Nothing Then
				_Descr_etc_W = TearOff.Descr_etc
			 End If
			Return _Descr_etc_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_etc() As AggregateParameter 
		Get
			If _UsrCad_etc_W Is Nothing Then
				_UsrCad_etc_W = TearOff.UsrCad_etc
			 End If
			Return _UsrCad_etc_W
		End Get
	End Property

	Public ReadOnly Property DataCad_etc() As AggregateParameter 
		Get
			If _DataCad_etc_W Is Nothing Then
				_DataCad_etc_W = TearOff.DataCad_etc
			 End If
			Return _DataCad_etc_W
		End Get
	End Property

	Public ReadOnly Property IntExt_etc() As AggregateParameter 
		Get
			If _IntExt_etc_W Is Nothing Then
				_IntExt_etc_W = TearOff.IntExt_etc
			 End If
			Return _IntExt_etc_W
		End Get
	End Property

		Private _Num_etc_W As AggregateParameter = Nothing
		Private _Nome_etc_W As AggregateParameter = Nothing
		Private _Descr_etc_W As AggregateParameter = Nothing
		Private _UsrCad_etc_W As AggregateParameter = Nothing
		Private _DataCad_etc_W As AggregateParameter = Nothing
		Private _IntExt_etc_W As AggregateParameter = Nothing

				''' <summary>
				''' Clears the cached aggregate parameters together with the Query's aggregate list,
				''' so neither one keeps entries the other has dropped.
				''' </summary>
				Public Sub AggregateClauseReset()

		_Num_etc_W = Nothing
		_Nome_etc_W = Nothing
		_Descr_etc_W = Nothing
		_UsrCad_etc_W = Nothing
		_DataCad_etc_W = Nothing
		_IntExt_etc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity

	End Class	

#End Region	

	''' <summary>
	''' The column list and the placeholder list are built from the same parameter collection, so
	''' the values bind positionally in CreateParameters order. With six parameters the result is
	''' "[Num_etc],[Nome_etc],[Descr_etc],[UsrCad_etc],[DataCad_etc],[IntExt_etc]" and
	''' "?,?,?,?,?,?".
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim sbParameters As New System.Text.StringBuilder
		Dim sbValues As New System.Text.StringBuilder
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		Me.CreateParameters(cmd)
		For Each p As UAUADODB.Parameter In cmd.Parameters
			' Column names come from the parameter names with "@" removed, so a parameter's name
			' must equal its column name.
			sbParameters.Append("[" + p.Name.Replace("@", "") + "]")
			sbParameters.Append(",")
			sbValues.Append("?,")
		Next
    
		' ToString(0, Length - 1) trims the trailing comma. CreateParameters always appends six
		' parameters, so the builders are never empty when trimmed.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbParameters.ToString(0, sbParameters.Length - 1), sbValues.ToString(0, sbValues.Length - 1))
		Return cmd
   End Function
  
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		' The update text is produced by GetSQLUpdate from the same six parameters, in
		' CreateParameters order.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function
  
  ''' <summary>
  ''' Only the two key parameters are attached: first the parameter declaration text is built from
  ''' them, then the DELETE with the key condition from GetWherePrimaryKey is appended.
  ''' </summary>
  Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	Dim sbParameters As System.Text.StringBuilder = new System.Text.StringBuilder()
	Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
	cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	cmd.Parameters.Append(_EstruturaConsulta.Parameters.Num_etc)
	cmd.Parameters.Append(_EstruturaConsulta.Parameters.IntExt_etc)
	cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
	
   Return cmd
  End Function

	''' <summary>
	''' The order here fixes the positional binding order used by the insert and update commands.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(_EstruturaConsulta.Parameters.Num_etc)
		cmd.Parameters.Append(_EstruturaConsulta.Parameters.Nome_etc)
		cmd.Parameters.Append(_EstruturaConsulta.Parameters.Descr_etc)
		cmd.Parameters.Append(_EstruturaConsulta.Parameters.UsrCad_etc)
		cmd.Parameters.Append(_EstruturaConsulta.Parameters.DataCad_etc)
		cmd.Parameters.Append(_EstruturaConsulta.Parameters.IntExt_etc)
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Composite key: a row is identified only by the pair, so two rows may share Num_etc when
		' their IntExt_etc differs.
		return new String() {"IntExt_etc", "Num_etc"}
	End Function

	''' <summary>
	''' Moves to the zero-based row Index by rewinding and then stepping forward. For example, Index
	''' 3 makes three MoveNext calls and lands on the fourth row; zero or a negative index leaves
	''' the cursor on the first row.
	''' </summary>
	Public Overloads Sub Item( ByVal Index As Int32 )
		' An index at or beyond RowCount moves once for every row after the first, leaving the
		' cursor on the last row instead of raising an error.
		If Index >= Me.RowCount Then
			
			Me.Rewind()
			Dim i As Integer = 0
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			
			Dim i As Integer = 0
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub
		
	#region "Joins"

		''' <summary>
		''' On first access the proxy is created and handed to Query.SetJoins, so joins added to it
		''' later take part in the query without being registered again.
		''' </summary>
		Public ReadOnly Property Joins() As JoinsProxy 
			Get
				If ( _joins Is Nothing ) Then
					_joins = New JoinsProxy()
					Me.Query.SetJoins(_joins)
				End If
				return _joins
			End Get
		End Property

		<ComVisible(false)>
		Public class JoinsProxy
			Inherits ListJoinsParameter
					
			''' <summary>
			''' Returns a new JoinClause wrapper on every lookup, or Nothing for an unknown alias.
			''' Conditions live in the underlying JoinParameter, so they survive even though each
			''' wrapper's cached fields do not.
			''' </summary>
			Default Public ReadOnly Property [Item]( JoinedAlias As String ) As JoinClause
				Get
					If MyBase.Contains(JoinedAlias) Then
						return new JoinClause(MyBase.Item(JoinedAlias))
					Else
						return Nothing
					End If
				End Get
			End Property
		End Class
		
		<ComVisible(false)>
		Public class JoinClause
			
			Public Sub New(ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
			End Sub
		
			''' <summary>
			''' Created once per JoinClause and bound to the same JoinParameter as the clause.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(Me._joinparameter)
					End If

					Return _tearOff
				End Get
			End Property

		Private _tearOff As TearOffJoinParameter
		<ComVisible(false)>
		Public class TearOffJoinParameter

			Public Sub New(clause As JoinParameter)
				Me._clause = clause
			End Sub
		
				Public ReadOnly Property Num_etc() As JoinCondition
					Get
						Dim where As JoinCondition
						' Join conditions are keyed by column name. An existing condition is
						' returned as it is, so repeated lookups through fresh wrappers never add
						' a second condition for the same column.
						If Me._clause.JoinConditions.ContainsKey("Num_etc") Then
							where = Me._clause.JoinConditions.Item("Num_etc")
						Else
							' New tear-off conditions default to EQUAL and record
							' "EstruturaConsulta" as their source.
							where = New JoinCondition( "Num_etc", Parameters.Num_etc, "", WhereParameter.Operand.EQUAL, false, Nothing, "EstruturaConsulta")
							Me._clause.AddJoinCondition(where)
						End if
					
						
						Return where
					End Get
				End Property

				Public ReadOnly Property Nome_etc() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("Nome_etc") Then
							where = Me._clause.JoinConditions.Item("Nome_etc")
						Else
							where = New JoinCondition( "Nome_etc", Parameters.Nome_etc, "", WhereParameter.Operand.EQUAL, false, Nothing, "EstruturaConsulta")
							Me._clause.AddJoinCondition(where)
						End if
					
						
						Return where
					End Get
				End Property

				Public ReadOnly Property Descr_etc() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("Descr_etc") Then
							where = Me._clause.JoinConditions.Item("Descr_etc")
						Else
							where = New JoinCondition( "Descr_etc", Parameters.Descr_etc, "", WhereParameter.Operand.EQUAL, false, Nothing, "EstruturaConsulta")
							Me._clause.AddJoinCondition(where)
						End if
					
						
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrCad_etc() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("UsrCad_etc") Then
							where = Me._clause.JoinConditions.Item("UsrCad_etc")
						Else
							where = New JoinCondition( "UsrCad_etc", Parameters.UsrCad_etc, "", WhereParameter.Operand.EQUAL, false, Nothing, "EstruturaConsulta")
							Me._clause.AddJoinCondition(where)
						End if
					
						
						Return where
					End Get
				End Property

				Public ReadOnly Property DataCad_etc() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("DataCad_etc") Then
							where = Me._clause.JoinConditions.Item("DataCad_etc")
						Else
							where = New JoinCondition( "DataCad_etc", Parameters.DataCad_etc, "", WhereParameter.Operand.EQUAL, false, Nothing, "EstruturaConsulta")
							Me._clause.AddJoinCondition(where)
						End if
					
						
						Return where
					End Get
				End Property

				Public ReadOnly Property IntExt_etc() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey("IntExt_etc") Then
							where = Me._clause.JoinConditions.Item("IntExt_etc")
						Else
							where = New JoinCondition( "IntExt_etc", Parameters.IntExt_etc, "", WhereParameter.Operand.EQUAL, false, Nothing, "EstruturaConsulta")
							Me._clause.AddJoinCondition(where)
						End if
					
						
						Return where
					End Get
				End Property

			Private _clause as JoinParameter
		End Class
	
			''' <summary>
			''' Result columns are kept on the JoinParameter, so they stay in place when the wrapper
			''' is discarded.
			''' </summary>
			Public Sub AddResultColumn(ByVal ColumnName As String)
				Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub
			Public Sub ClearResultColumn()
				Me._joinparameter.ClearResultColumnFromJoinedTable()
			End Sub
			''' <summary>
			''' Empties the condition dictionary and the six cached fields together, so the next
			''' column read creates a new condition instead of returning one that was removed.
			''' </summary>
			Protected Sub ClearJoinConditions()
				Me._joinparameter.JoinConditions.Clear()
				Me._Num_etc_J = Nothing
				Me._Nome_etc_J = Nothing
				Me._Descr_etc_J = Nothing
				Me._UsrCad_etc_J = Nothing
				Me._DataCad_etc_J = Nothing
				Me._IntExt_etc_J = Nothing
			End Sub

		' FromJoinClause é a tabela ou a junção (JoinClause) da qual a tabela ou junção referenciada
		' será tornada JOIN. Se FromJoinClause = Nothing, então assumir a Entity actual
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.EQUAL) As JoinCondition
			' The column key is the bare name when FromJoinClause is Nothing, for example
			' "Num_etc" from "@Num_etc". Otherwise it is qualified by the other join's alias, for
			' example "[E2].[Num_etc]" when that alias is E2.
			Dim column As String
			If ( FromJoinClause Is Nothing ) Then
				column = ColumnParameter.Name.Replace("@", "")
			Else
				column = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
			Dim result As JoinCondition

			' A bare-name key is the same key the tear-off properties use. Calling this with
			' Nothing for a column already read through TearOff returns that existing EQUAL
			' condition, and the Operand argument is ignored whenever the key exists.
			If ( Me._joinparameter.JoinConditions.ContainsKey( column )) Then
				result = _joinparameter.JoinConditions.Item(column)
			Else
				result = New JoinCondition( column, ColumnParameter, "", Operand, false, Nothing, Nothing )
				Me._joinparameter.AddJoinCondition( result )
			End If
			return result
		End Function
		
			Public ReadOnly Property Num_etc() As JoinCondition
				Get
					' Caches the tear-off result on this wrapper; a new wrapper from the Joins
					' indexer starts empty but finds the stored condition through the key check.
					If _Num_etc_J Is Nothing Then
						_Num_etc_J = TearOff.Num_etc
					End If

					Return _Num_etc_J
				End Get
			End Property

		Public ReadOnly Property Nome_etc() As JoinCondition
			Get
				If _Nome_etc_J Is Nothing Then
					_Nome_etc_J = TearOff.Nome_etc
				End If

				Return _Nome_etc_J
			End Get
		End Property

		Public ReadOnly Property Descr_etc() As JoinCondition
			Get
				If _Descr_etc_J Is Nothing Then
					_Descr_etc_J = TearOff.Descr_etc
				End If

				Return _Descr_etc_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_etc() As JoinCondition
			Get
				If _UsrCad_etc_J Is Nothing Then
					_UsrCad_etc_J = TearOff.UsrCad_etc
				End If

				Return _UsrCad_etc_J
			End Get
		End Property

		Public ReadOnly Property DataCad_etc() As JoinCondition
			Get
				If _DataCad_etc_J Is Nothing Then
					_DataCad_etc_J = TearOff.DataCad_etc
				End If

				Return _DataCad_etc_J
			End Get
		End Property

		Public ReadOnly Property IntExt_etc() As JoinCondition
			Get
				If _IntExt_etc_J Is Nothing Then
					_IntExt_etc_J = TearOff.IntExt_etc
				End If

				Return _IntExt_etc_J
			End Get
		End Property

			Private _Num_etc_J As JoinCondition = Nothing 
			Private _Nome_etc_J As JoinCondition = Nothing 
			Private _Descr_etc_J As JoinCondition = Nothing 
			Private _UsrCad_etc_J As JoinCondition = Nothing 
			Private _DataCad_etc_J As JoinCondition = Nothing 
			Private _IntExt_etc_J As JoinCondition = Nothing 

			Private _joinparameter As JoinParameter

		End Class

	#End Region

#Region "Validação de dados"
	''' <summary>
	''' Runs before AddNew, Insert and Alter. Any exception raised by the checks is rethrown
	''' unchanged to the caller.
	''' </summary>
	Private Sub ValidaDados(ByVal objEstruturaConsultaInfo As EstruturaConsultaInfo)
		
		Try
			'Obterigatórios consta como "N" checando valores inválidos.
			Me.ValidaDadosNotNull(objEstruturaConsultaInfo)
			

			

		Catch ex As Exception
			Throw
		End Try
	End Sub
	

	
	Private Sub ValidaDELETE(ByVal IntExt_etc As byte, ByVal Num_etc As Int32)
		

		
	End Sub
	
	''' <summary>
	''' Each missing field's name is appended with a trailing comma. For example, if Nome_etc and
	''' UsrCad_etc are Nothing, the message becomes "Nome_etc,UsrCad_etc," and a single
	''' ExceptionValoresInvalidos is thrown for all of them.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objEstruturaConsultaInfo As EstruturaConsultaInfo)
		' O método abaixo verifica as propriedades das colunas da tabela
		' montando uma mensagem com os campos invalidos
		Dim msg As String = ""
				
		Try
			
			
			If objEstruturaConsultaInfo.Nome_etc Is Nothing Then
				msg  = msg + "Nome_etc,"
			End If
			If objEstruturaConsultaInfo.Descr_etc Is Nothing Then
				msg  = msg + "Descr_etc,"
			End If
			If objEstruturaConsultaInfo.UsrCad_etc Is Nothing Then
				msg  = msg + "UsrCad_etc,"
			End If
			' DataCad_etc is tested by comparison with this literal instead of a Nothing check.
			If objEstruturaConsultaInfo.DataCad_etc = "#12:00:00 AM#" Then
				msg  = msg + "DataCad_etc,"
			End If
			
			' Caso a mensagem não esteja vazia
			' significa que um ou mais valores de campos obrigatórios
			' de Entrada não foi populado por isso a exceção será lançada
			If msg <> "" Then
				Throw New ExceptionValoresInvalidos("", msg)
			End If
			
		Catch ex As Exception
			Throw
		End Try
				
	End Sub
#End Region
'----------------------------------------------------------------------------------------------------------------------------------
	Public Overloads Sub AddNew(ByVal objEstruturaConsultaInfo As EstruturaConsultaInfo)
		Try
			
			' Validation comes first, so an invalid object leaves the row set untouched.
			Me.ValidaDados(objEstruturaConsultaInfo)
			
			' When rows are loaded, a row with the same key is searched for first. If one is found
			' its values are overwritten; only a missing key (EOF) or an empty set adds a new row.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objEstruturaConsultaInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				 MyBase.AddNew()
			End If
			
			' All six fields are copied into whichever row is current after the find or add,
			' including the key columns.
			Me.Num_etc = objEstruturaConsultaInfo.Num_etc
			Me.Nome_etc = objEstruturaConsultaInfo.Nome_etc
			Me.Descr_etc = objEstruturaConsultaInfo.Descr_etc
			Me.UsrCad_etc = objEstruturaConsultaInfo.UsrCad_etc
			Me.DataCad_etc = objEstruturaConsultaInfo.DataCad_etc
			Me.IntExt_etc = objEstruturaConsultaInfo.IntExt_etc
			

		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Public Overloads Sub Insert(ByVal objEstruturaConsultaInfo As EstruturaConsultaInfo)
		Try
			Me.ValidaDados(objEstruturaConsultaInfo)
				' Validation runs first, and the write is left to the base class.
				MyBase.Insert(objEstruturaConsultaInfo)	
			
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Public Overloads Sub Alter(ByVal objEstruturaConsultaInfo As EstruturaConsultaInfo)
		Try
			Me.ValidaDados(objEstruturaConsultaInfo)
				MyBase.Alter(objEstruturaConsultaInfo)
			
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Builds an info object holding only the two key values and routes it through the object
	''' overload. The validation there therefore sees only those keys.
	''' </summary>
	Public Overloads Sub Delete(ByVal IntExt_etc As byte, ByVal Num_etc As Int32)
		Try
			
			Me.ValidaDELETE( IntExt_etc,  Num_etc)
			
			Dim objEstruturaConsultaInfo As New EstruturaConsultaInfo()
			
			objEstruturaConsultaInfo.Num_etc = Num_etc			
			objEstruturaConsultaInfo.IntExt_etc = IntExt_etc
			
			Me.Delete(objEstruturaConsultaInfo)
			
			
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Public Overloads Sub Delete(ByVal objEstruturaConsultaInfo As EstruturaConsultaInfo)
		Dim objEstruturaConsulta As New EstruturaConsulta()
		Try
			Me.ValidaDELETE(objEstruturaConsultaInfo.IntExt_etc, objEstruturaConsultaInfo.Num_etc)
			' The base delete runs first. The block below then removes the same key from the rows
			' already loaded in memory.
			MyBase.Delete(objEstruturaConsultaInfo)
				If MyBase.Rowcount <> 0 Then
					' The current position and filter are saved before FindByPrimaryKey moves the
					' cursor, and are restored afterwards whether or not a row was found.
					MyBase.ArmazenarPosicaoEFiltro()
					Dim objEstruturaConsultaInfoFind As New EstruturaConsultaInfo()
					objEstruturaConsultaInfoFind.Num_etc = objEstruturaConsultaInfo.Num_etc
					objEstruturaConsultaInfoFind.IntExt_etc = objEstruturaConsultaInfo.IntExt_etc
					MyBase.FindByPrimaryKey(objEstruturaConsultaInfoFind)
					If Not Me.DefaultView.EOF Then
						' The matching loaded row is deleted and AcceptChanges is called, so the
						' in-memory set no longer holds the record the base delete removed.
						Me.DefaultView.Delete()
						Me.AcceptChanges()
					End If
					MyBase.RestaurarPosicaoFiltro()
				End If
		Catch ex As Exception
			throw
		End Try
	End Sub
	
	''' <summary>
	''' Copies the six values from the current row into a new info object, the reverse of the copy
	''' in AddNew.
	''' </summary>
	Public function GetInfoData() As EstruturaConsultaInfo
		
		Dim objEstruturaConsultaInfo As New EstruturaConsultaInfo()
		
		' This condition is false when BOF or EOF is true, as in an empty view. In that case the
		' object is returned with default field values.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
			objEstruturaConsultaInfo.Num_etc = Me.Num_etc
			objEstruturaConsultaInfo.Nome_etc = Me.Nome_etc
			objEstruturaConsultaInfo.Descr_etc = Me.Descr_etc
			objEstruturaConsultaInfo.UsrCad_etc = Me.UsrCad_etc
			objEstruturaConsultaInfo.DataCad_etc = Me.DataCad_etc
			objEstruturaConsultaInfo.IntExt_etc = Me.IntExt_etc
			
		End If
		
		Return objEstruturaConsultaInfo
	End Function

End Class
