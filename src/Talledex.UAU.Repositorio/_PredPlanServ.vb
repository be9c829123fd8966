' Maps one database table, whose name is set as QuerySource, onto an entity built on a shared
' data-access base class, with typed and string-valued properties for six columns. The nested
' Where, Aggregate and Join clause classes each hand out parameter objects and register them on
' the entity's Query as they are first touched, so reading a property is itself what builds the
' query. Insert, update and delete commands are assembled from one fixed list of six ADO
' parameters, with four of them serving as the key. The user functions validate a PredPlanServInfo
' object and then either write it into the loaded rows or send it to the base class. Delete also
' removes the matching row from the locally loaded set so that set stays in step with the table.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text
Imports System.Collections.Specialized

''' <summary>
''' Must be inherited; the Join tear-off code refers to a PredPlanServ class for its column names
''' and Delete creates a PredPlanServ, so that derived class is the one used at run time.
''' </summary>
Public MustInherit Class _PredPlanServ
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column, all Nothing at first; each typed property passes its slot,
	''' together with the column name, to the base GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' This table name is used unquoted by LoadAll and inside square brackets by the INSERT,
		' DELETE and SELECT-by-key text.
		Me.QuerySource = "PredPlanServ"
	End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Caches one WhereParameter per column, so repeated reads of Where.Obra_pps add a single
    ''' condition to the query rather than one per read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Built on first use and kept for the lifetime of this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Unlike the cached properties of WhereClause, every getter here builds a new equality
		''' WhereParameter and adds it to the query, so reading the same column twice adds two
		''' conditions on it.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_pps() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Empresa_pps, Parameters.Empresa_pps, WhereParameter.Operand.Equal)
					' The condition is registered under the entity's QuerySource, so it is tied to
					' this table rather than to a joined one.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_pps() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Obra_pps, Parameters.Obra_pps, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Id_pps() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Id_pps, Parameters.Id_pps, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdPred_pps() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.IdPred_pps, Parameters.IdPred_pps, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_pps() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Tipo_pps, Parameters.Tipo_pps, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Latencia_pps() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Latencia_pps, Parameters.Latencia_pps, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' First read goes through TearOff, which both creates the parameter and adds it to the
		''' query; later reads return the cached object without adding anything.
		''' </summary>
		Public ReadOnly Property Empresa_pps() As WhereParameter 
			Get
				If _Empresa_pps_W Is Nothing Then
					_Empresa_pps_W = TearOff.Empresa_pps
				End If
				Return _Empresa_pps_W
			End Get
		End Property

		Public ReadOnly Property Obra_pps() As WhereParameter 
			Get
				If _Obra_pps_W Is Nothing Then
					_Obra_pps_W = TearOff.Obra_pps
				End If
				Return _Obra_pps_W
			End Get
		End Property

		Public ReadOnly Property Id_pps() As WhereParameter 
			Get
				If _Id_pps_W Is Nothing Then
					_Id_pps_W = TearOff.Id_pps
				End If
				Return _Id_pps_W
			End Get
		End Property

		Public ReadOnly Property IdPred_pps() As WhereParameter 
			Get
				If _IdPred_pps_W Is Nothing Then
					_IdPred_pps_W = TearOff.IdPred_pps
				End If
				Return _IdPred_pps_W
			End Get
		End Property

		Public ReadOnly Property Tipo_pps() As WhereParameter 
			Get
				If _Tipo_pps_W Is Nothing Then
					_Tipo_pps_W = TearOff.Tipo_pps
				End If
				Return _Tipo_pps_W
			End Get
		End Property

		Public ReadOnly Property Latencia_pps() As WhereParameter 
			Get
				If _Latencia_pps_W Is Nothing Then
					_Latencia_pps_W = TearOff.Latencia_pps
				End If
				Return _Latencia_pps_W
			End Get
		End Property

		''' <summary>
		''' Each cache field stays Nothing until its property is first read, and WhereClauseReset
		''' sets it back to Nothing.
		''' </summary>
		Private _Empresa_pps_W As WhereParameter = Nothing
		Private _Obra_pps_W As WhereParameter = Nothing
		Private _Id_pps_W As WhereParameter = Nothing
		Private _IdPred_pps_W As WhereParameter = Nothing
		Private _Tipo_pps_W As WhereParameter = Nothing
		Private _Latencia_pps_W As WhereParameter = Nothing

		''' <summary>
		''' Clearing only the caches would leave the conditions in the query, and flushing only the
		''' query would leave these properties returning parameters the query no longer holds, so
		''' both steps are done together.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_pps_W = Nothing
		_Obra_pps_W = Nothing
		_Id_pps_W = Nothing
		_IdPred_pps_W = Nothing
		_Tipo_pps_W = Nothing
		_Latencia_pps_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

	''' <summary>
	''' Created lazily with this entity as its owner, so every Where access shares the same cache
	''' and the same Query.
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
	''' Mirrors WhereClause for aggregates: each cached property adds one AggregateParameter for its
	''' column on first read and returns that same object on every later read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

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

		''' <summary>
		''' Each getter here adds a fresh AggregateParameter on every read, so this is the route for
		''' applying more than one aggregate to the same column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Empresa_pps() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Empresa_pps, Parameters.Empresa_pps)
				' Unlike the where path, no QuerySource is passed, so the aggregate is added to
				' the query with no table named.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_pps() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Obra_pps, Parameters.Obra_pps)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Id_pps() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Id_pps, Parameters.Id_pps)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IdPred_pps() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.IdPred_pps, Parameters.IdPred_pps)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_pps() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Tipo_pps, Parameters.Tipo_pps)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Latencia_pps() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Latencia_pps, Parameters.Latencia_pps)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		
		''' <summary>
		''' Caches the parameter built by TearOff; only the first read changes the query.
		''' </summary>
		Public ReadOnly Property Empresa_pps() As AggregateParameter 
			Get
				If _Empresa_pps_W Is Nothing Then
					_Empresa_pps_W = TearOff.Empresa_pps
				End If
				Return _Empresa_pps_W
			End Get
		End Property

		Public ReadOnly Property Obra_pps() As AggregateParameter 
			Get
				If _Obra_pps_W Is Nothing Then
					_Obra_pps_W = TearOff.Obra_pps
				End If
				Return _Obra_pps_W
			End Get
		End Property

		Public ReadOnly Property Id_pps() As AggregateParameter 
			Get
				If _Id_pps_W Is Nothing Then
					_Id_pps_W = TearOff.Id_pps
				End If
				Return _Id_pps_W
			End Get
		End Property

		Public ReadOnly Property IdPred_pps() As AggregateParameter 
			Get
				If _IdPred_pps_W Is Nothing Then
					_IdPred_pps_W = TearOff.IdPred_pps
				End If
				Return _IdPred_pps_W
			End Get
		End Property

		Public ReadOnly Property Tipo_pps() As AggregateParameter 
			Get
				If _Tipo_pps_W Is Nothing Then
					_Tipo_pps_W = TearOff.Tipo_pps
				End If
				Return _Tipo_pps_W
			End Get
		End Property

		Public ReadOnly Property Latencia_pps() As AggregateParameter 
			Get
				If _Latencia_pps_W Is Nothing Then
					_Latencia_pps_W = TearOff.Latencia_pps
				End If
				Return _Latencia_pps_W
			End Get
		End Property

		Private _Empresa_pps_W As AggregateParameter = Nothing
		Private _Obra_pps_W As AggregateParameter = Nothing
		Private _Id_pps_W As AggregateParameter = Nothing
		Private _IdPred_pps_W As AggregateParameter = Nothing
		Private _Tipo_pps_W As AggregateParameter = Nothing
		Private _Latencia_pps_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the cached parameters and flushes the query's aggregates together, so no cached
		''' property points at an aggregate that has been removed.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_pps_W = Nothing
		_Obra_pps_W = Nothing
		_Id_pps_W = Nothing
		_IdPred_pps_W = Nothing
		_Tipo_pps_W = Nothing
		_Latencia_pps_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

	''' <summary>
	''' One AggregateClause per entity, created on first access.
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
	''' Column list and placeholder list are built from the same parameter loop, so they always line
	''' up one to one with cmd.Parameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = new Command
		Dim strFields As StringBuilder = new StringBuilder
		Dim strFieldsParameter As StringBuilder = new StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Appends all six parameters, which also guarantees both builders are non-empty before the
		' trailing comma is trimmed below.
		CreateParameters(cmd)
		
		' The column name is the parameter name without its @ sign; for example "@Tipo_pps"
		' becomes "[Tipo_pps],", and one "?," is added per parameter.
		For Each param As Parameter In cmd.Parameters
			strFields.Append("[")
			strFields.Append(param.Name.Replace("@", ""))
			strFields.Append("],")
			strFieldsParameter.Append("?,")
		Next
		' ToString(0, Length - 1) drops the final comma; with six parameters this gives
		' "[Empresa_pps],...,[Latencia_pps]" and "?,?,?,?,?,?" inside the INSERT text.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strFields.ToString(0, strFields.Length - 1), strFieldsParameter.ToString(0, strFieldsParameter.Length - 1))

		Return cmd
	
	End Function
	
	
	''' <summary>
	''' Appends the same six parameters as the insert command, then asks the base class to build the
	''' UPDATE text from them.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = new Command	
		
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
				
		Return cmd
	
	End Function	
	
	''' <summary>
	''' Only the four key columns are appended; Tipo_pps and Latencia_pps play no part in a delete.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim strDeletes As StringBuilder = new StringBuilder
		Dim cmd As Command = new Command
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Empresa_pps)
		cmd.Parameters.Append(Parameters.Obra_pps)
		cmd.Parameters.Append(Parameters.Id_pps)
		cmd.Parameters.Append(Parameters.IdPred_pps)

		' The declaration text built from the appended parameters comes first, and the DELETE
		' statement is concatenated after it with +=, so these two lines must stay in this order.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		' The WHERE text comes from the base GetWherePrimaryKey, which this class feeds through
		' GetPrimaryKeyFields.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd

	End Function	
	
	''' <summary>
	''' Fixed order: Empresa, Obra, Id, IdPred, Tipo, Latencia; the INSERT column order follows this
	''' list.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.Empresa_pps) 
		cmd.Parameters.Append(Parameters.Obra_pps) 
		cmd.Parameters.Append(Parameters.Id_pps) 
		cmd.Parameters.Append(Parameters.IdPred_pps) 
		cmd.Parameters.Append(Parameters.Tipo_pps) 
		cmd.Parameters.Append(Parameters.Latencia_pps) 

	End Sub
	
	''' <summary>
	''' Names the four key columns that the base class uses to build key-based WHERE text and to
	''' find rows.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Empresa_pps, ColumnNames.IdPred_pps, ColumnNames.Id_pps, ColumnNames.Obra_pps}
	End Function

#Region "Parameters"
	''' <summary>
	''' Every getter calls the helper again when it is read, so this class keeps no Parameter
	''' instance of its own; names carry the @ prefix that other code strips to get column names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public class Parameters 
		
		Public Shared ReadOnly Property Empresa_pps() As Parameter
			Get	
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pps", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_pps() As Parameter
			Get	
				' Obra_pps is the only variable-length column and the only one given a size, 5;
				' every other parameter passes 0.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_pps", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Id_pps() As Parameter
			Get	
				Return UAUADODBUtil.CriaADODBAParameter("@Id_pps", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IdPred_pps() As Parameter
			Get	
				Return UAUADODBUtil.CriaADODBAParameter("@IdPred_pps", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_pps() As Parameter
			Get	
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_pps", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Latencia_pps() As Parameter
			Get	
				Return UAUADODBUtil.CriaADODBAParameter("@Latencia_pps", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Marked ComClass so COM clients can read the column names, since ColumnNames is hidden from
    ''' COM; each property returns the matching constant.
    ''' </summary>
    <ComClass()> _
    Public Class PredPlanServColumnNames
		
        Public ReadOnly Property Empresa_pps() As String
            Get
                Return ColumnNames.Empresa_pps
            End Get
        End Property

        Public ReadOnly Property Obra_pps() As String
            Get
                Return ColumnNames.Obra_pps
            End Get
        End Property

        Public ReadOnly Property Id_pps() As String
            Get
                Return ColumnNames.Id_pps
            End Get
        End Property

        Public ReadOnly Property IdPred_pps() As String
            Get
                Return ColumnNames.IdPred_pps
            End Get
        End Property

        Public ReadOnly Property Tipo_pps() As String
            Get
                Return ColumnNames.Tipo_pps
            End Get
        End Property

        Public ReadOnly Property Latencia_pps() As String
            Get
                Return ColumnNames.Latencia_pps
            End Get
        End Property

	End Class
	
	''' <summary>
	''' Column names as constants, used by the properties, the where, aggregate and join parameters,
	''' and the key list.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class ColumnNames
		
        Public Const Empresa_pps As String = "Empresa_pps"
        Public Const Obra_pps As String = "Obra_pps"
        Public Const Id_pps As String = "Id_pps"
        Public Const IdPred_pps As String = "IdPred_pps"
        Public Const Tipo_pps As String = "Tipo_pps"
        Public Const Latencia_pps As String = "Latencia_pps"

	End Class
#End Region	

#Region "Properties" 
		''' <summary>
		''' Reads and writes go through the base typed helpers with this column's Field slot and
		''' name; Empresa_pps is held as Short to match the SmallInt parameter.
		''' </summary>
		Public Overridable Property Empresa_pps As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_pps, ColumnNames.Empresa_pps))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(fields.Empresa_pps, ColumnNames.Empresa_pps), Value)
			End Set
		End Property

		Public Overridable Property Obra_pps As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Obra_pps, ColumnNames.Obra_pps))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Obra_pps, ColumnNames.Obra_pps), Value)
			End Set
		End Property

		Public Overridable Property Id_pps As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Id_pps, ColumnNames.Id_pps))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.Id_pps, ColumnNames.Id_pps), Value)
			End Set
		End Property

		Public Overridable Property IdPred_pps As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.IdPred_pps, ColumnNames.IdPred_pps))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.IdPred_pps, ColumnNames.IdPred_pps), Value)
			End Set
		End Property

		''' <summary>
		''' Byte matches the TinyInt parameter created for Tipo_pps.
		''' </summary>
		Public Overridable Property Tipo_pps As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.Tipo_pps, ColumnNames.Tipo_pps))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Tipo_pps, ColumnNames.Tipo_pps), Value)
			End Set
		End Property

		Public Overridable Property Latencia_pps As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Latencia_pps, ColumnNames.Latencia_pps))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(fields.Latencia_pps, ColumnNames.Latencia_pps), Value)
			End Set
		End Property


#Region "String Properties" 

		''' <summary>
		''' String view of the column: a null column reads as String.Empty, and assigning
		''' String.Empty sets the column to null, so "" and null stand for the same state here.
		''' </summary>
		Public Overridable Property s_Empresa_pps As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Empresa_pps) Then
					Return String.Empty
				Else
				    Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_pps, ColumnNames.Empresa_pps))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Empresa_pps)
				Else
					' A non-empty value is converted by the base SetShortAsString and then stored
					' through the typed property, so the typed setter's path is reused.
					Me.Empresa_pps = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Obra_pps As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Obra_pps) Then
					Return String.Empty
				Else
				    Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_pps, ColumnNames.Obra_pps))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Obra_pps)
				Else
					' The string passes through SetStringAsString before it reaches the typed
					' Obra_pps setter.
					Me.Obra_pps = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Id_pps As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Id_pps) Then
					Return String.Empty
				Else
				    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Id_pps, ColumnNames.Id_pps))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Id_pps)
				Else
					Me.Id_pps = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_IdPred_pps As String
			Get
				If MyBase.IsColumnNull(ColumnNames.IdPred_pps) Then
					Return String.Empty
				Else
				    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.IdPred_pps, ColumnNames.IdPred_pps))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.IdPred_pps)
				Else
					Me.IdPred_pps = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Tipo_pps As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Tipo_pps) Then
					Return String.Empty
				Else
				    Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_pps, ColumnNames.Tipo_pps))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Tipo_pps)
				Else
					Me.Tipo_pps = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Latencia_pps As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Latencia_pps) Then
					Return String.Empty
				Else
				    Return MyBase.GetShortAsString(MyBase.GetField(fields.Latencia_pps, ColumnNames.Latencia_pps))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Latencia_pps)
				Else
					Me.Latencia_pps = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property


#End Region  
	
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps a JoinParameter that belongs to the query's join list and caches one JoinCondition per
    ''' column of this table.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

		Public Sub New (ByVal JParameter as JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' The tear-off is given the JoinParameter itself, not this wrapper, so the conditions it
		''' creates live on the shared join and not on this object.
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
		''' Adds a column of the joined table to the result set; ClearResultColumn below removes all
		''' such columns again.
		''' </summary>
		Public Sub AddResultColumn (ColumnName as String)

			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)

		End Sub

		Public Sub ClearResultColumn () 

			_joinparameter.ClearResultColumnFromJoinedTable()

		End Sub

		''' <summary>
		''' Clears the join's condition map and the cached properties together, so no property
		''' returns a condition the join no longer holds.
		''' </summary>
		Protected Sub ClearJoinConditions () 

			_joinparameter.JoinConditions.Clear() 
			_Empresa_pps_J = Nothing
			_Obra_pps_J = Nothing
			_Id_pps_J = Nothing
			_IdPred_pps_J = Nothing
			_Tipo_pps_J = Nothing
			_Latencia_pps_J = Nothing

		End Sub

		''' <summary>
		''' Adds or returns the condition for one column, with Equal as the default operand; when a
		''' condition already exists under the same column text, that one is returned and the
		''' Operand argument is ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			' With no source clause the column is the bare name, e.g. Parameters.Id_pps gives
			' "Id_pps"; with a source clause aliased "p" it gives "[p].[Id_pps]", which lets the
			' same column from two joined tables be told apart.
			Dim column As String = If(FromJoinClause Is Nothing, ColumnParameter.Name.Replace("@", ""), "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]")
			Dim where1 As JoinCondition
			' The lookup uses the same text built above, so calling twice with the same column and
			' source does not add a second condition.
			If _joinparameter.JoinConditions.ContainsKey(column) Then
				where1 = _joinparameter.JoinConditions(column)
			Else
				where1 = new JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(where1)
			End If

            Return where1

		End Function

		''' <summary>
		''' Caches the condition from TearOff; the cache only saves repeated dictionary lookups,
		''' because TearOff itself returns any condition already stored on the join.
		''' </summary>
		Public ReadOnly Property Empresa_pps() As JoinCondition
			Get
				If _Empresa_pps_J Is Nothing Then
					_Empresa_pps_J = TearOff.Empresa_pps
				End If
				Return _Empresa_pps_J
			End Get
		End Property

		Public ReadOnly Property Obra_pps() As JoinCondition
			Get
				If _Obra_pps_J Is Nothing Then
					_Obra_pps_J = TearOff.Obra_pps
				End If
				Return _Obra_pps_J
			End Get
		End Property

		Public ReadOnly Property Id_pps() As JoinCondition
			Get
				If _Id_pps_J Is Nothing Then
					_Id_pps_J = TearOff.Id_pps
				End If
				Return _Id_pps_J
			End Get
		End Property

		Public ReadOnly Property IdPred_pps() As JoinCondition
			Get
				If _IdPred_pps_J Is Nothing Then
					_IdPred_pps_J = TearOff.IdPred_pps
				End If
				Return _IdPred_pps_J
			End Get
		End Property

		Public ReadOnly Property Tipo_pps() As JoinCondition
			Get
				If _Tipo_pps_J Is Nothing Then
					_Tipo_pps_J = TearOff.Tipo_pps
				End If
				Return _Tipo_pps_J
			End Get
		End Property

		Public ReadOnly Property Latencia_pps() As JoinCondition
			Get
				If _Latencia_pps_J Is Nothing Then
					_Latencia_pps_J = TearOff.Latencia_pps
				End If
				Return _Latencia_pps_J
			End Get
		End Property

		Private _Empresa_pps_J As JoinCondition = Nothing
		Private _Obra_pps_J As JoinCondition = Nothing
		Private _Id_pps_J As JoinCondition = Nothing
		Private _IdPred_pps_J As JoinCondition = Nothing
		Private _Tipo_pps_J As JoinCondition = Nothing
		Private _Latencia_pps_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
    
		''' <summary>
		''' Builds equality join conditions for this table's columns, keyed by the bare column name
		''' and tagged with "PredPlanServ" as the table.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New (ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
			
		Public ReadOnly Property Empresa_pps() As JoinCondition
			Get

				' Checking the map first means every JoinClause wrapper over the same
				' JoinParameter gets the same condition object for a column.
				If _clause.JoinConditions.ContainsKey(PredPlanServ.ColumnNames.Empresa_pps) Then
					Return _clause.JoinConditions(PredPlanServ.ColumnNames.Empresa_pps)
				Else
					' New conditions use Equal and an empty third argument; only this tear-off
					' passes a table name, while AddJoinCondition passes Nothing there.
					Dim where as JoinCondition = new JoinCondition(PredPlanServ.ColumnNames.Empresa_pps, Parameters.Empresa_pps, "", WhereParameter.Operand.Equal, False, Nothing, "PredPlanServ")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property Obra_pps() As JoinCondition
			Get

				If _clause.JoinConditions.ContainsKey(PredPlanServ.ColumnNames.Obra_pps) Then
					Return _clause.JoinConditions(PredPlanServ.ColumnNames.Obra_pps)
				Else
					Dim where as JoinCondition = new JoinCondition(PredPlanServ.ColumnNames.Obra_pps, Parameters.Obra_pps, "", WhereParameter.Operand.Equal, False, Nothing, "PredPlanServ")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property Id_pps() As JoinCondition
			Get

				If _clause.JoinConditions.ContainsKey(PredPlanServ.ColumnNames.Id_pps) Then
					Return _clause.JoinConditions(PredPlanServ.ColumnNames.Id_pps)
				Else
					Dim where as JoinCondition = new JoinCondition(PredPlanServ.ColumnNames.Id_pps, Parameters.Id_pps, "", WhereParameter.Operand.Equal, False, Nothing, "PredPlanServ")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property IdPred_pps() As JoinCondition
			Get

				If _clause.JoinConditions.ContainsKey(PredPlanServ.ColumnNames.IdPred_pps) Then
					Return _clause.JoinConditions(PredPlanServ.ColumnNames.IdPred_pps)
				Else
					Dim where as JoinCondition = new JoinCondition(PredPlanServ.ColumnNames.IdPred_pps, Parameters.IdPred_pps, "", WhereParameter.Operand.Equal, False, Nothing, "PredPlanServ")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property Tipo_pps() As JoinCondition
			Get

				If _clause.JoinConditions.ContainsKey(PredPlanServ.ColumnNames.Tipo_pps) Then
					Return _clause.JoinConditions(PredPlanServ.ColumnNames.Tipo_pps)
				Else
					Dim where as JoinCondition = new JoinCondition(PredPlanServ.ColumnNames.Tipo_pps, Parameters.Tipo_pps, "", WhereParameter.Operand.Equal, False, Nothing, "PredPlanServ")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property Latencia_pps() As JoinCondition
			Get

				If _clause.JoinConditions.ContainsKey(PredPlanServ.ColumnNames.Latencia_pps) Then
					Return _clause.JoinConditions(PredPlanServ.ColumnNames.Latencia_pps)
				Else
					Dim where as JoinCondition = new JoinCondition(PredPlanServ.ColumnNames.Latencia_pps, Parameters.Latencia_pps, "", WhereParameter.Operand.Equal, False, Nothing, "PredPlanServ")
					_clause.AddJoinCondition(where)
					Return where
				End If
			End Get
		End Property


			Private _clause as JoinParameter
		End Class
    End Class
    
	''' <summary>
	''' Index by join alias; an alias that is not in the list returns Nothing rather than throwing.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		''' <summary>
		''' Indexador da classe de join com um proxy para os joins das tabelas.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get 
				If MyBase.Contains(JoinedAlias) Then
					' A new JoinClause is made on every lookup, so its per-column caches do not
					' persist; the conditions still persist because they are stored on the
					' underlying JoinParameter.
					Return new JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
        
    End Class
	
	Public Sub Item(Index as Integer)

		Dim i as Integer

		' This positions the cursor by counting moves from the first row. An Index of RowCount or
		' more steps to the last row. Example: with 3 rows and Index 5, two MoveNext calls leave
		' the cursor on the third row.
		If Index >= Me.RowCount Then

			Me.Rewind()

			For i=0 To Me.RowCount - 2

				Me.MoveNext()

			Next

		Else

			' Zero and negative indexes both rewind to the first row; any other index in range
			' makes exactly Index moves, e.g. Index 2 rewinds and moves twice, ending on the third
			' row.
			If Index <= 0 Then

				Me.Rewind()

			Else

				Me.Rewind()

				For i=0 To Index-1

					Me.MoveNext()

				Next

			End If

		End If

	End Sub

	''' <summary>
	''' Created once and registered with the query through SetJoins at that moment, so every later
	''' Joins read returns the list the query already holds.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)				
			End If
			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing
#End Region	

#Region "Fields Collection"
	''' <summary>
	''' Plain holder of one Field reference per column; it has no logic of its own beyond getting
	''' and setting those references.
	''' </summary>
	Private Class MyFields

			Public Property Empresa_pps() As Field 
			Get
				Return _Empresa_pps
			End Get
			set(value as Field)
				_Empresa_pps = value
			End Set
		End Property

		Public Property Obra_pps() As Field 
			Get
				Return _Obra_pps
			End Get
			set(value as Field)
				_Obra_pps = value
			End Set
		End Property

		Public Property Id_pps() As Field 
			Get
				Return _Id_pps
			End Get
			set(value as Field)
				_Id_pps = value
			End Set
		End Property

		Public Property IdPred_pps() As Field 
			Get
				Return _IdPred_pps
			End Get
			set(value as Field)
				_IdPred_pps = value
			End Set
		End Property

		Public Property Tipo_pps() As Field 
			Get
				Return _Tipo_pps
			End Get
			set(value as Field)
				_Tipo_pps = value
			End Set
		End Property

		Public Property Latencia_pps() As Field 
			Get
				Return _Latencia_pps
			End Get
			set(value as Field)
				_Latencia_pps = value
			End Set
		End Property


		Private _Empresa_pps As Field 
		Private _Obra_pps As Field 
		Private _Id_pps As Field 
		Private _IdPred_pps As Field 
		Private _Tipo_pps As Field 
		Private _Latencia_pps As Field 

	End Class
#End Region	

#Region "Load Methods"
    ''' <summary>
    ''' Loads every row; the table name is put into the SQL without square brackets, unlike the
    ''' key-based load.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Return MyBase.LoadFromSql("SELECT * FROM " + MyBase.QuerySource)

    End Function

    ''' <summary>
    ''' The argument order (Empresa, IdPred, Id, Obra) differs from the order in which the
    ''' parameters are added below, so callers must pass them by this signature.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_pps As Short, ByVal IdPred_pps As Int32, ByVal Id_pps As Integer, ByVal Obra_pps As String) As Boolean

		Dim parametersArg As ListDictionary = new ListDictionary
        Dim strWhere As String = ""
		' ListDictionary keeps insertion order, so the parameter declarations come out in the
		' order Empresa, Obra, Id, IdPred.
		parametersArg.Add(Parameters.Empresa_pps, Empresa_pps)
		parametersArg.Add(Parameters.Obra_pps, Obra_pps)
		parametersArg.Add(Parameters.Id_pps, Id_pps)
		parametersArg.Add(Parameters.IdPred_pps, IdPred_pps)

		Dim sql as string
		' The parameter declaration text is built first, and the SELECT is appended to it,
		' matching the layout used by GetDeleteCommand.
		sql = UAUADODBUtil.CriaDeclaracaoParametros(parametersArg)

		sql += "SELECT * FROM [" + MyBase.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		' Returns the base LoadFromSql result for the key-filtered query, run with the same
		' parameter values.
		Return MyBase.LoadFromSql(sql, parametersArg)

    End Function

#End Region

#Region "Properties"
	''' <summary>
	''' Lazily builds a single COM-visible column-name object and reuses it on later calls.
	''' </summary>
	Public Function ColumnNamesCOM() As PredPlanServColumnNames
		If akw Is Nothing Then
			akw = New PredPlanServColumnNames
		End If
		Return akw
	End Function

    Private akw As PredPlanServColumnNames

#End Region
	
#Region "Add New"

	''' <summary>
	''' Overrides only to forward to the base AddNew; the overload taking a PredPlanServInfo is the
	''' one that also fills in the columns.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub
#End Region

#Region "User Functions"

	''' <summary>
	''' Only the not-null check runs; any exception it raises is rethrown unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objPredPlanServInfo As PredPlanServInfo)

		Try

			ValidaDadosNotNull(objPredPlanServInfo)

		Catch Ex as Exception
			Throw 
		End Try


	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_pps As Short, ByVal IdPred_pps As Int32, ByVal Id_pps As Integer, ByVal Obra_pps As String)

	End Sub

	''' <summary>
	''' Collects the names of the missing required columns into one comma-separated string so that a
	''' single exception can report all of them.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objPredPlanServInfo As PredPlanServInfo)

		Dim strColumns As String = ""

		Try

            ' Obra_pps is the only column checked here; the other key columns are value types and
            ' cannot be Nothing.
            If objPredPlanServInfo.Obra_pps Is Nothing Then

                strColumns += "Obra_pps,"
            End If


			' With Obra_pps missing the list is "Obra_pps," including its trailing comma, and that
			' text goes into ExceptionValoresInvalidos.
			If strColumns <> "" Then
				Throw New ExceptionValoresInvalidos("", strColumns)
			End If

		Catch Ex as Exception
			Throw 
		End Try
	End Sub


	'Adiciona os dados na tabela, modificando ou apenas adicionando um novo registro.
	Public Overloads Sub AddNew(ByVal objPredPlanServInfo As PredPlanServInfo)

		Try

			ValidaDados(objPredPlanServInfo)
			' Validation has already run, so an invalid object throws before any row is added or
			' changed.
			If MyBase.RowCount = 0 Then 'If the table has no records <New Record>
				MyBase.AddNew()
			Else
				' When rows are loaded, the object's key is searched first; if it is found, that
				' row becomes current and is overwritten below instead of a duplicate being added.
				MyBase.FindByPrimaryKey(objPredPlanServInfo)
				If (Me.DefaultView.EOF) Then	'No record for Update found!... Then Add New Record.
					MyBase.AddNew()
				End If
			End If

            ' The four key columns are always copied, so a new row gets its key and a found row
            ' keeps the same key.
            Me.Empresa_pps = objPredPlanServInfo.Empresa_pps
            Me.Obra_pps = objPredPlanServInfo.Obra_pps
            Me.Id_pps = objPredPlanServInfo.Id_pps
            Me.IdPred_pps = objPredPlanServInfo.IdPred_pps
            ' Tipo_pps and Latencia_pps can be null: a null on the source object becomes a null
            ' column here rather than a zero value.
            If objPredPlanServInfo.IsColumnNull(objPredPlanServInfo.ColumnNames().Tipo_pps) Then
                MyBase.SetColumnNull(objPredPlanServInfo.ColumnNames().Tipo_pps) 
            Else
                Me.Tipo_pps = objPredPlanServInfo.Tipo_pps 
            End If
            If objPredPlanServInfo.IsColumnNull(objPredPlanServInfo.ColumnNames().Latencia_pps) Then
                MyBase.SetColumnNull(objPredPlanServInfo.ColumnNames().Latencia_pps) 
            Else
                Me.Latencia_pps = objPredPlanServInfo.Latencia_pps 
            End If


		Catch Ex as Exception
			Throw 
		End Try
	End Sub
	
	'Adiciona os dados na tabela sempre como um novo registro.
	Public Overloads Sub Insert(ByVal objPredPlanServInfo As PredPlanServInfo)

		Try

			' Unlike AddNew, no lookup takes place; the base Insert receives the validated object
			' as a new record.
			ValidaDados(objPredPlanServInfo)

			MyBase.Insert(objPredPlanServInfo)

		Catch Ex as Exception
			Throw 
		End Try
	End Sub

     'Atualiza os dados na tabela.
    Public Overloads Sub Alter(ByVal objPredPlanServInfo As PredPlanServInfo)

        Try

            ' Validation runs before the base Alter, so an object with no Obra_pps never reaches
            ' it.
            ValidaDados(objPredPlanServInfo)

            MyBase.Alter(objPredPlanServInfo)

        Catch Ex As Exception
            Throw
        End Try
    End Sub

	''' <summary>
	''' Builds a PredPlanServInfo holding only the four key values and hands it to the overload
	''' below, so both delete paths share the same steps.
	''' </summary>
	Public Overloads Sub Delete(Empresa_pps As Short, IdPred_pps As Int32, Id_pps As Integer, Obra_pps As String)

		Try

			ValidaDELETE(Empresa_pps, IdPred_pps, Id_pps, Obra_pps)

			Dim objPredPlanServInfo As New PredPlanServInfo

			objPredPlanServInfo.Empresa_pps = Empresa_pps
			objPredPlanServInfo.Obra_pps = Obra_pps
			objPredPlanServInfo.Id_pps = Id_pps
			objPredPlanServInfo.IdPred_pps = IdPred_pps

			Delete(objPredPlanServInfo)

		Catch Ex As Exception
			Throw
		End Try

	End Sub

	'Remove o registro da tabela.
	Public Overloads Sub Delete(objPredPlanServInfo As PredPlanServInfo)

		Dim objPredPlanServ As New PredPlanServ

		Try

			ValidaDELETE(objPredPlanServInfo.Empresa_pps, objPredPlanServInfo.IdPred_pps, objPredPlanServInfo.Id_pps, objPredPlanServInfo.Obra_pps)

			' The base delete works from the given key; the steps below then bring the locally
			' loaded rows into line with it.
			MyBase.Delete(objPredPlanServInfo)

			' With no rows loaded there is nothing local to remove, so the position save, search
			' and restore are skipped.
			If MyBase.RowCount <> 0 Then

				' Saves the current position and filter, because FindByPrimaryKey below moves the
				' cursor.
				MyBase.ArmazenarPosicaoEFiltro()

				' A fresh object holding just the four key columns is used for the search.
				Dim objPredPlanServInfoTemp As New PredPlanServInfo

				objPredPlanServInfoTemp.Empresa_pps = objPredPlanServInfo.Empresa_pps
				objPredPlanServInfoTemp.Obra_pps = objPredPlanServInfo.Obra_pps
				objPredPlanServInfoTemp.Id_pps = objPredPlanServInfo.Id_pps
				objPredPlanServInfoTemp.IdPred_pps = objPredPlanServInfo.IdPred_pps

				MyBase.FindByPrimaryKey(objPredPlanServInfoTemp)

                ' EOF here means the deleted key was not among the loaded rows, so the local set
                ' is left alone.
                If Not Me.DefaultView.EOF Then
                    ' Removes just the current record from the view and accepts that change, so it
                    ' is not treated as a pending deletion afterwards.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

				' Restores the position and filter saved before the search, so the caller's cursor
				' is where it was before the delete.
				MyBase.RestaurarPosicaoFiltro()

			End If

		Catch Ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Copies the current row into a new PredPlanServInfo, which callers can pass back to AddNew,
	''' Insert or Alter.
	''' </summary>
	Public Function GetInfoData() As PredPlanServInfo

		Dim objPredPlanServInfo As New PredPlanServInfo
       
        ' This is false when the view is at BOF or EOF, that is, when there is no current row.
        ' In that case the returned object is left as constructed.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objPredPlanServInfo.Empresa_pps = Empresa_pps
            objPredPlanServInfo.Obra_pps = Obra_pps
            objPredPlanServInfo.Id_pps = Id_pps
            objPredPlanServInfo.IdPred_pps = IdPred_pps
            ' Null Tipo_pps or Latencia_pps columns are not copied, so the returned object keeps
            ' whatever its constructor set for them and can carry the null through.
            If Not MyBase.IsColumnNull(ColumnNames.Tipo_pps) Then
                objPredPlanServInfo.Tipo_pps = Tipo_pps
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Latencia_pps) Then
                objPredPlanServInfo.Latencia_pps = Latencia_pps
            End If

        End If

        Return objPredPlanServInfo

	End Function
#End Region
	
End Class
