' Maps one table, named by QuerySource, onto a recordset-backed entity. Typed and string
' properties read and write the current row, while AddNew, Insert, Alter and Delete take an
' InsumoMesDescInfo, check it, and pass it on to the SqlClientEntity base. The insert, update and
' delete commands are built from the same Parameters members, using positional ? markers. Where,
' Aggregate and Joins are created on first use, and their members register conditions on the
' shared Query object; the reset methods clear both the cached members and the query's lists.
' LoadAll and LoadByPrimaryKey fill the recordset through the base LoadFromSql.
Imports System.Collections.Specialized
Imports System.Text
Imports UAUADODB

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Holds every column-level member for the table. The SQL builders, the load methods and the where
''' registrations all read QuerySource, which the constructor sets to the table name.
''' </summary>
Public MustInherit Class _InsumoMesDesc
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
	''' <summary>
	''' Builds equality filters on this table's columns. Each named property returns one cached
	''' WhereParameter per column, created on first use through TearOff. TearOff creates and
	''' registers a new parameter on every read, so it is the way to put two conditions on the same
	''' column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' Keeps the owning entity. Every parameter built through this clause is added to that
		''' entity's Query, together with the entity's QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created once per clause and then kept, so the cached properties and any direct caller
		''' share one TearOffWhereParameter.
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
		''' Has no cache of its own. Each getter builds a fresh WhereParameter from the column name,
		''' a parameter from Parameters and the Equal operand, registers it on the entity's query
		''' and returns it. Two reads of TearOff.Obra_IDesc therefore leave two Obra_IDesc
		''' conditions on the query.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Returns the same instance it has just passed to AddWhereParemeter, so the caller
			''' sets the value and operand on the object the query was given.
			''' </summary>
			Public ReadOnly Property Empresa_Idesc() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Idesc, Parameters.Empresa_Idesc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_IDesc() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_IDesc, Parameters.Obra_IDesc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InsumoPl_IDesc() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.InsumoPl_IDesc, Parameters.InsumoPl_IDesc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InsumoDesc_IDesc() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.InsumoDesc_IDesc, Parameters.InsumoDesc_IDesc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PlMes_IDesc() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PlMes_IDesc, Parameters.PlMes_IDesc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Porc_IDesc() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Porc_IDesc, Parameters.Porc_IDesc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TVenc_IDesc() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TVenc_IDesc, Parameters.TVenc_IDesc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_IDesc() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_IDesc, Parameters.Anexos_IDesc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_IDesc() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_IDesc, Parameters.DataCad_IDesc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_IDesc() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_IDesc, Parameters.UsrCad_IDesc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' A nested class in VB can read the private members of its enclosing class, which is
			''' how the getters reach WhereClause._entity through _clause.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read creates and registers the parameter through TearOff and keeps it. Later
		''' reads return that same object and add no further condition, until WhereClauseReset sets
		''' the field back to Nothing.
		''' </summary>
		Public ReadOnly Property Empresa_Idesc() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Empresa_Idesc_W Is Nothing Then
					_Empresa_Idesc_W = TearOff.Empresa_Idesc
				End If
				Return _Empresa_Idesc_W
			End Get
		End Property

		Public ReadOnly Property Obra_IDesc() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Obra_IDesc_W Is Nothing Then
					_Obra_IDesc_W = TearOff.Obra_IDesc
				End If
				Return _Obra_IDesc_W
			End Get
		End Property

		Public ReadOnly Property InsumoPl_IDesc() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _InsumoPl_IDesc_W Is Nothing Then
					_InsumoPl_IDesc_W = TearOff.InsumoPl_IDesc
				End If
				Return _InsumoPl_IDesc_W
			End Get
		End Property

		Public ReadOnly Property InsumoDesc_IDesc() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _InsumoDesc_IDesc_W Is Nothing Then
					_InsumoDesc_IDesc_W = TearOff.InsumoDesc_IDesc
				End If
				Return _InsumoDesc_IDesc_W
			End Get
		End Property

		Public ReadOnly Property PlMes_IDesc() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _PlMes_IDesc_W Is Nothing Then
					_PlMes_IDesc_W = TearOff.PlMes_IDesc
				End If
				Return _PlMes_IDesc_W
			End Get
		End Property

		Public ReadOnly Property Porc_IDesc() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Porc_IDesc_W Is Nothing Then
					_Porc_IDesc_W = TearOff.Porc_IDesc
				End If
				Return _Porc_IDesc_W
			End Get
		End Property

		Public ReadOnly Property TVenc_IDesc() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _TVenc_IDesc_W Is Nothing Then
					_TVenc_IDesc_W = TearOff.TVenc_IDesc
				End If
				Return _TVenc_IDesc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_IDesc() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Anexos_IDesc_W Is Nothing Then
					_Anexos_IDesc_W = TearOff.Anexos_IDesc
				End If
				Return _Anexos_IDesc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_IDesc() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataCad_IDesc_W Is Nothing Then
					_DataCad_IDesc_W = TearOff.DataCad_IDesc
				End If
				Return _DataCad_IDesc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_IDesc() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UsrCad_IDesc_W Is Nothing Then
					_UsrCad_IDesc_W = TearOff.UsrCad_IDesc
				End If
				Return _UsrCad_IDesc_W
			End Get
		End Property

		''' <summary>
		''' Clears all ten cached parameters and then flushes the query's where list. Both steps are
		''' needed together. Flushing alone would leave the cached objects in place, so the next
		''' Where.Obra_IDesc read would return a parameter that is no longer on the query and would
		''' add no condition.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_Idesc_W = Nothing
			_Obra_IDesc_W = Nothing
			_InsumoPl_IDesc_W = Nothing
			_InsumoDesc_IDesc_W = Nothing
			_PlMes_IDesc_W = Nothing
			_Porc_IDesc_W = Nothing
			_TVenc_IDesc_W = Nothing
			_Anexos_IDesc_W = Nothing
			_DataCad_IDesc_W = Nothing
			_UsrCad_IDesc_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' One cache slot per column. The matching property fills it, and only WhereClauseReset
		''' empties it.
		''' </summary>
		Private _Empresa_Idesc_W As WhereParameter = Nothing
		Private _Obra_IDesc_W As WhereParameter = Nothing
		Private _InsumoPl_IDesc_W As WhereParameter = Nothing
		Private _InsumoDesc_IDesc_W As WhereParameter = Nothing
		Private _PlMes_IDesc_W As WhereParameter = Nothing
		Private _Porc_IDesc_W As WhereParameter = Nothing
		Private _TVenc_IDesc_W As WhereParameter = Nothing
		Private _Anexos_IDesc_W As WhereParameter = Nothing
		Private _DataCad_IDesc_W As WhereParameter = Nothing
		Private _UsrCad_IDesc_W As WhereParameter = Nothing
			
		''' <summary>
		''' Set once in the constructor. TearOffWhereParameter reaches it through its _clause field.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Created on first read and kept for the life of the entity. Conditions cached on it therefore
	''' persist from one query to the next until WhereClauseReset is called.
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
	''' Works the same way as WhereClause, but for aggregates: cached per-column properties sit over
	''' a TearOff that makes and registers a new AggregateParameter on every read. Aggregates are
	''' added with AddAggregateParameter, which takes no QuerySource argument, unlike the where
	''' path.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first read and shared by the cached properties below.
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
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' Builds the aggregate entry from the column name and a parameter from Parameters only. No
		''' operand is passed, unlike the where tear-offs.
		''' </summary>
		Public ReadOnly Property Empresa_Idesc() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Idesc, Parameters.Empresa_Idesc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_IDesc() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_IDesc, Parameters.Obra_IDesc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property InsumoPl_IDesc() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsumoPl_IDesc, Parameters.InsumoPl_IDesc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property InsumoDesc_IDesc() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsumoDesc_IDesc, Parameters.InsumoDesc_IDesc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PlMes_IDesc() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PlMes_IDesc, Parameters.PlMes_IDesc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Porc_IDesc() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Porc_IDesc, Parameters.Porc_IDesc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TVenc_IDesc() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TVenc_IDesc, Parameters.TVenc_IDesc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_IDesc() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_IDesc, Parameters.Anexos_IDesc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_IDesc() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_IDesc, Parameters.DataCad_IDesc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_IDesc() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_IDesc, Parameters.UsrCad_IDesc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			''' <summary>
			''' Gives the getters access to AggregateClause._entity, which is private to the
			''' enclosing class.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached in the same way as the where properties: only the first read adds an aggregate to
		''' the query.
		''' </summary>
		Public ReadOnly Property Empresa_Idesc() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Empresa_Idesc_W Is Nothing Then
					_Empresa_Idesc_W = TearOff.Empresa_Idesc
				End If
				Return _Empresa_Idesc_W
			End Get
		End Property

		Public ReadOnly Property Obra_IDesc() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Obra_IDesc_W Is Nothing Then
					_Obra_IDesc_W = TearOff.Obra_IDesc
				End If
				Return _Obra_IDesc_W
			End Get
		End Property

		Public ReadOnly Property InsumoPl_IDesc() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _InsumoPl_IDesc_W Is Nothing Then
					_InsumoPl_IDesc_W = TearOff.InsumoPl_IDesc
				End If
				Return _InsumoPl_IDesc_W
			End Get
		End Property

		Public ReadOnly Property InsumoDesc_IDesc() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _InsumoDesc_IDesc_W Is Nothing Then
					_InsumoDesc_IDesc_W = TearOff.InsumoDesc_IDesc
				End If
				Return _InsumoDesc_IDesc_W
			End Get
		End Property

		Public ReadOnly Property PlMes_IDesc() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _PlMes_IDesc_W Is Nothing Then
					_PlMes_IDesc_W = TearOff.PlMes_IDesc
				End If
				Return _PlMes_IDesc_W
			End Get
		End Property

		Public ReadOnly Property Porc_IDesc() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Porc_IDesc_W Is Nothing Then
					_Porc_IDesc_W = TearOff.Porc_IDesc
				End If
				Return _Porc_IDesc_W
			End Get
		End Property

		Public ReadOnly Property TVenc_IDesc() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _TVenc_IDesc_W Is Nothing Then
					_TVenc_IDesc_W = TearOff.TVenc_IDesc
				End If
				Return _TVenc_IDesc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_IDesc() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Anexos_IDesc_W Is Nothing Then
					_Anexos_IDesc_W = TearOff.Anexos_IDesc
				End If
				Return _Anexos_IDesc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_IDesc() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DataCad_IDesc_W Is Nothing Then
					_DataCad_IDesc_W = TearOff.DataCad_IDesc
				End If
				Return _DataCad_IDesc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_IDesc() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _UsrCad_IDesc_W Is Nothing Then
					_UsrCad_IDesc_W = TearOff.UsrCad_IDesc
				End If
				Return _UsrCad_IDesc_W
			End Get
		End Property

		''' <summary>
		''' Sets the ten cached aggregates to Nothing and flushes the query's aggregate list. As
		''' with WhereClauseReset, both steps must run together so that the cached entries and the
		''' query stay in step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_Idesc_W = Nothing
		_Obra_IDesc_W = Nothing
		_InsumoPl_IDesc_W = Nothing
		_InsumoDesc_IDesc_W = Nothing
		_PlMes_IDesc_W = Nothing
		_Porc_IDesc_W = Nothing
		_TVenc_IDesc_W = Nothing
		_Anexos_IDesc_W = Nothing
		_DataCad_IDesc_W = Nothing
		_UsrCad_IDesc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _Empresa_Idesc_W As AggregateParameter = Nothing
		Private _Obra_IDesc_W As AggregateParameter = Nothing
		Private _InsumoPl_IDesc_W As AggregateParameter = Nothing
		Private _InsumoDesc_IDesc_W As AggregateParameter = Nothing
		Private _PlMes_IDesc_W As AggregateParameter = Nothing
		Private _Porc_IDesc_W As AggregateParameter = Nothing
		Private _TVenc_IDesc_W As AggregateParameter = Nothing
		Private _Anexos_IDesc_W As AggregateParameter = Nothing
		Private _DataCad_IDesc_W As AggregateParameter = Nothing
		Private _UsrCad_IDesc_W As AggregateParameter = Nothing
		
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Created once per entity on first read and reused after that, so the cached aggregates
	''' survive until AggregateClauseReset.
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
	''' Builds a positional INSERT from the parameters that CreateParameters appends. Each parameter
	''' name loses its "@" and is bracketed as a column, and each parameter adds one ? marker, so
	''' columns and markers come out in the same order. With QuerySource left at "InsumoMesDesc",
	''' the text reads INSERT INTO [InsumoMesDesc] ([Empresa_Idesc],…,[UsrCad_IDesc]) VALUES (?,…,?)
	''' with ten markers.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command

		Dim namesBuilder As StringBuilder = new StringBuilder("")
		Dim paramsBuilder As StringBuilder = new StringBuilder("")
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' Names and markers are built in one pass over the same collection, so column position n
		' always lines up with marker n and with the nth parameter value.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			namesBuilder.Append("[")
			namesBuilder.Append(param.Name.Replace("@", ""))
			namesBuilder.Append("],")
			paramsBuilder.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma from each builder. It needs at least
		' one parameter, because an empty builder would give a length of -1. CreateParameters
		' appends ten, so both builders are non-empty here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " ", QuerySource, namesBuilder.ToString(0, namesBuilder.Length - 1), paramsBuilder.ToString(0,paramsBuilder.Length - 1))

		Return cmd

	End Function	

	''' <summary>
	''' Uses the same ten parameters as the insert. The statement text comes from the base
	''' GetSQLUpdate, which receives the whole parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command

		dim sql as string
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        sql = MyBase.GetSQLUpdate(cmd.Parameters)
		cmd.CommandText = sql

		Return cmd

	End Function	
	
	''' <summary>
	''' Appends only the five key parameters, so the command carries no values for the other
	''' columns. CriaDeclaracaoParametros(cmd) supplies the opening command text from those
	''' parameters. The DELETE is then appended, with its WHERE text taken from the base
	''' GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim namesBuilder As StringBuilder = new StringBuilder("")
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Empresa_Idesc)
		cmd.Parameters.Append(Parameters.Obra_IDesc)
		cmd.Parameters.Append(Parameters.InsumoPl_IDesc)
		cmd.Parameters.Append(Parameters.InsumoDesc_IDesc)
		cmd.Parameters.Append(Parameters.PlMes_IDesc)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' &= keeps the declaration text in front of the DELETE. Assigning with = here would
		' replace it.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
    	Return cmd

	End Function	
		
	''' <summary>
	''' Fixes the column order for insert and update. GetInsertCommand maps names and markers from
	''' this list by position, so a new column needs its parameter added here as well as in
	''' Parameters, ColumnNames, MyFields and the properties.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		
		cmd.Parameters.Append(Parameters.Empresa_Idesc)
		cmd.Parameters.Append(Parameters.Obra_IDesc)
		cmd.Parameters.Append(Parameters.InsumoPl_IDesc)
		cmd.Parameters.Append(Parameters.InsumoDesc_IDesc)
		cmd.Parameters.Append(Parameters.PlMes_IDesc)
		cmd.Parameters.Append(Parameters.Porc_IDesc)
		cmd.Parameters.Append(Parameters.TVenc_IDesc)
		cmd.Parameters.Append(Parameters.Anexos_IDesc)
		cmd.Parameters.Append(Parameters.DataCad_IDesc)
		cmd.Parameters.Append(Parameters.UsrCad_IDesc)

	End Sub
	
	''' <summary>
	''' Lists the five key columns. The same five appear as arguments of LoadByPrimaryKey, both
	''' Delete overloads and ValidaDELETE, and as the parameters in GetDeleteCommand, so any change
	''' to the key touches all of them.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return new String() {ColumnNames.Empresa_Idesc, ColumnNames.InsumoDesc_IDesc, ColumnNames.InsumoPl_IDesc, ColumnNames.Obra_IDesc, ColumnNames.PlMes_IDesc}
	End Function
 
	Public Sub Item(ByVal Index As Integer)

		' Positions the cursor by stepping from the first row, zero-based. Index 2 calls MoveNext
		' twice and lands on the third row. Zero or a negative index stays on the first row. An
		' index of RowCount or more steps RowCount - 1 times, which moves to the last row.
		If Index >= Me.RowCount Then
			' With RowCount 0, every index of zero or more takes this branch. The loop bound is
			' then -2, so only the Rewind runs.
			Me.Rewind()
			Dim i As Integer

			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next i
		ElseIf Index <= 0 Then
			Me.Rewind
		Else
			Me.Rewind()
			Dim i As Integer

			For i = 0 To Index - 1
				Me.MoveNext()
			Next i
		End IF
			
	End Sub

	''' <summary>
	''' The validation step shared by AddNew, Insert and Alter. It runs only the not-null check and
	''' rethrows whatever that check raises.
	''' </summary>
	Private Sub ValidaDados(ByVal objInsumoMesDescInfo As InsumoMesDescInfo)
		Try
			ValidaDadosNotNull(objInsumoMesDescInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_Idesc As Short, ByVal InsumoDesc_IDesc As String, ByVal InsumoPl_IDesc As String, ByVal Obra_IDesc As String, ByVal PlMes_IDesc As DateTime)
	End Sub

	''' <summary>
	''' Collects the name of every required field that is unset, each followed by a comma, and
	''' throws a single ExceptionValoresInvalidos listing all of them rather than stopping at the
	''' first. For example, with Obra_IDesc and UsrCad_IDesc both Nothing, the list is
	''' "Obra_IDesc,UsrCad_IDesc," and it is passed as the second argument. Empresa_Idesc,
	''' Porc_IDesc and Anexos_IDesc are not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objInsumoMesDescInfo As InsumoMesDescInfo)
		Dim camposInvalidos As String = ""
		Try
			If objInsumoMesDescInfo.Obra_IDesc Is Nothing Then
				camposInvalidos &= "Obra_IDesc,"
			End If
			If objInsumoMesDescInfo.InsumoPl_IDesc Is Nothing Then
				camposInvalidos &= "InsumoPl_IDesc,"
			End If
			If objInsumoMesDescInfo.InsumoDesc_IDesc Is Nothing Then
				camposInvalidos &= "InsumoDesc_IDesc,"
			End If
			' A DateTime cannot be Nothing, so each of the two date fields counts as unset when it
			' equals the fixed value that CDate builds here.
			If objInsumoMesDescInfo.PlMes_IDesc = CDate("#12:00:00 AM#") Then
				camposInvalidos &= "PlMes_IDesc,"
			End If
			If objInsumoMesDescInfo.TVenc_IDesc Is Nothing Then
				camposInvalidos &= "TVenc_IDesc,"
			End If
			If objInsumoMesDescInfo.DataCad_IDesc = CDate("#12:00:00 AM#") Then
				camposInvalidos &= "DataCad_IDesc,"
			End If
			If objInsumoMesDescInfo.UsrCad_IDesc Is Nothing Then
				camposInvalidos &= "UsrCad_IDesc,"
			End If
			' An empty list means every checked field is set, and the method returns without
			' throwing.
			If camposInvalidos <> "" Then
				Throw New ExceptionValoresInvalidos("", camposInvalidos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, then either reuses a row or adds one. When rows are loaded, it first searches for
	''' the info's key. If the search ends on EOF, a new row is added. Otherwise the found row stays
	''' current and is overwritten with the info's values, so a key that is already loaded is
	''' updated in place rather than appearing twice. With no rows loaded, the search is skipped and
	''' a row is added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objInsumoMesDescInfo As InsumoMesDescInfo)
		Try
			ValidaDados(objInsumoMesDescInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objInsumoMesDescInfo)
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' These assignments go to whichever row is current after the branch above, whether
			' that is the new row or the matched existing one.
			Me.Empresa_Idesc = objInsumoMesDescInfo.Empresa_Idesc
			Me.Obra_IDesc = objInsumoMesDescInfo.Obra_IDesc
			Me.InsumoPl_IDesc = objInsumoMesDescInfo.InsumoPl_IDesc
			Me.InsumoDesc_IDesc = objInsumoMesDescInfo.InsumoDesc_IDesc
			Me.PlMes_IDesc = objInsumoMesDescInfo.PlMes_IDesc
			Me.Porc_IDesc = objInsumoMesDescInfo.Porc_IDesc
			Me.TVenc_IDesc = objInsumoMesDescInfo.TVenc_IDesc
			' Anexos_IDesc is the only column copied together with its null state. A Byte property
			' cannot carry null, so a null in the info becomes SetColumnNull on the row.
			If objInsumoMesDescInfo.IsColumnNull(objInsumoMesDescInfo.ColumnNames().Anexos_IDesc) Then
				MyBase.SetColumnNull(objInsumoMesDescInfo.ColumnNames().Anexos_IDesc)
			Else
				Me.Anexos_IDesc = objInsumoMesDescInfo.Anexos_IDesc
			End If
			Me.DataCad_IDesc = objInsumoMesDescInfo.DataCad_IDesc
			Me.UsrCad_IDesc = objInsumoMesDescInfo.UsrCad_IDesc
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before the base Insert, so an incomplete info raises
	''' ExceptionValoresInvalidos before the base call is reached.
	''' </summary>
	Public Overloads Sub Insert(ByVal objInsumoMesDescInfo As InsumoMesDescInfo)
		Try
			ValidaDados(objInsumoMesDescInfo)
			MyBase.Insert(objInsumoMesDescInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Uses the same validation as Insert, so Alter rejects exactly the same incomplete info
	''' objects.
	''' </summary>
	Public Overloads Sub Alter(ByVal objInsumoMesDescInfo As InsumoMesDescInfo)
		Try
			ValidaDados(objInsumoMesDescInfo)
			MyBase.Alter(objInsumoMesDescInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the five key values into a new info object and hands it to the other overload. Only
	''' the key fields are set on that object.
	''' </summary>
	Public Overloads Sub Delete(ByVal Empresa_Idesc As Short, ByVal InsumoDesc_IDesc As String, ByVal InsumoPl_IDesc As String, ByVal Obra_IDesc As String, ByVal PlMes_IDesc As DateTime)
		Try
			ValidaDELETE(Empresa_Idesc, InsumoDesc_IDesc, InsumoPl_IDesc, Obra_IDesc, PlMes_IDesc)
			Dim objInsumoMesDescInfo As InsumoMesDescInfo = New InsumoMesDescInfo()
			objInsumoMesDescInfo.Empresa_Idesc = Empresa_Idesc
			objInsumoMesDescInfo.Obra_IDesc = Obra_IDesc
			objInsumoMesDescInfo.InsumoPl_IDesc = InsumoPl_IDesc
			objInsumoMesDescInfo.InsumoDesc_IDesc = InsumoDesc_IDesc
			objInsumoMesDescInfo.PlMes_IDesc = PlMes_IDesc
			Delete(objInsumoMesDescInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base using the info, then, if any rows are loaded, removes the same key
	''' from the loaded recordset. The position and filter are saved first and restored afterwards,
	''' because FindByPrimaryKey leaves the recordset on the match or on EOF.
	''' </summary>
	Public Overloads Sub Delete(ByVal objInsumoMesDescInfo As InsumoMesDescInfo)
		Dim objInsumoMesDesc As InsumoMesDesc = New InsumoMesDesc()
		Try
			ValidaDELETE(objInsumoMesDescInfo.Empresa_Idesc, objInsumoMesDescInfo.InsumoDesc_IDesc, objInsumoMesDescInfo.InsumoPl_IDesc, objInsumoMesDescInfo.Obra_IDesc, objInsumoMesDescInfo.PlMes_IDesc)
			MyBase.Delete(objInsumoMesDescInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				' The search uses a fresh info object holding only the five key values.
				Dim objInfoBusca As InsumoMesDescInfo = New InsumoMesDescInfo()
				objInfoBusca.Empresa_Idesc = objInsumoMesDescInfo.Empresa_Idesc
				objInfoBusca.Obra_IDesc = objInsumoMesDescInfo.Obra_IDesc
				objInfoBusca.InsumoPl_IDesc = objInsumoMesDescInfo.InsumoPl_IDesc
				objInfoBusca.InsumoDesc_IDesc = objInsumoMesDescInfo.InsumoDesc_IDesc
				objInfoBusca.PlMes_IDesc = objInsumoMesDescInfo.PlMes_IDesc
				MyBase.FindByPrimaryKey(objInfoBusca)
				' EOF means the key is not among the loaded rows, so nothing is removed locally.
				' Otherwise the current row is deleted with adAffectCurrent, and AcceptChanges is
				' applied to that row only.
				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not a match was found, so the caller's cursor and filter come
				' back either way.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As InsumoMesDescInfo
		Dim objInsumoMesDescInfo As InsumoMesDescInfo = New InsumoMesDescInfo()
		' Data is copied unless the recordset is at BOF or EOF, which ADO reports when there
		' is no current row. In that case a blank info object is returned.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
			objInsumoMesDescInfo.Empresa_Idesc = Me.Empresa_Idesc
			objInsumoMesDescInfo.Obra_IDesc = Me.Obra_IDesc
			objInsumoMesDescInfo.InsumoPl_IDesc = Me.InsumoPl_IDesc
			objInsumoMesDescInfo.InsumoDesc_IDesc = Me.InsumoDesc_IDesc
			objInsumoMesDescInfo.PlMes_IDesc = Me.PlMes_IDesc
			objInsumoMesDescInfo.Porc_IDesc = Me.Porc_IDesc
			objInsumoMesDescInfo.TVenc_IDesc = Me.TVenc_IDesc
			' When Anexos_IDesc is null it is skipped, so the info keeps its own default. AddNew
			' reads that state back through the info's IsColumnNull.
			If Not MyBase.IsColumnNull(ColumnNames.Anexos_IDesc) Then
				objInsumoMesDescInfo.Anexos_IDesc = Me.Anexos_IDesc
			End If
			objInsumoMesDescInfo.DataCad_IDesc = Me.DataCad_IDesc
			objInsumoMesDescInfo.UsrCad_IDesc = Me.UsrCad_IDesc
		End If
		Return objInsumoMesDescInfo
	End Function

	#Region "Parameters"
	''' <summary>
	''' Each shared property calls the parameter helper again on every read, passing the name with
	''' its "@" prefix, a type and a size. The "@" names matter: GetInsertCommand and
	''' AddJoinCondition strip the "@" to get the column name, so each name must stay "@" followed
	''' by its ColumnNames value.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class Parameters 
		
		Public Shared ReadOnly Property Empresa_Idesc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Idesc", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Obra_IDesc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_IDesc", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property InsumoPl_IDesc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.criaADODBAParameter("@InsumoPl_IDesc", System.Data.SqlDbType.VarChar, 10)
			End Get	
		End Property
		
		Public Shared ReadOnly Property InsumoDesc_IDesc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.criaADODBAParameter("@InsumoDesc_IDesc", System.Data.SqlDbType.VarChar, 10)
			End Get	
		End Property
		
		Public Shared ReadOnly Property PlMes_IDesc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.criaADODBAParameter("@PlMes_IDesc", System.Data.SqlDbType.DateTime, 0)
			End Get	
		End Property
		
		Public Shared ReadOnly Property Porc_IDesc() As UAUADODB.Parameter
			Get
				' Porc_IDesc is the only parameter given an ADO DataTypeEnum and a fourth argument
				' instead of a SqlDbType.
				Return UAUADODBUtil.criaADODBAParameter("@Porc_IDesc", UAUADODB.DataTypeEnum.adDouble, 18, CShort(15))
			End Get	
		End Property
		
		Public Shared ReadOnly Property TVenc_IDesc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.criaADODBAParameter("@TVenc_IDesc", System.Data.SqlDbType.VarChar, 5)
			End Get	
		End Property
		
		Public Shared ReadOnly Property Anexos_IDesc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.criaADODBAParameter("@Anexos_IDesc", System.Data.SqlDbType.TinyInt, 0)
			End Get	
		End Property
		
		Public Shared ReadOnly Property DataCad_IDesc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.criaADODBAParameter("@DataCad_IDesc", System.Data.SqlDbType.DateTime, 0)
			End Get	
		End Property
		
		Public Shared ReadOnly Property UsrCad_IDesc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.criaADODBAParameter("@UsrCad_IDesc", System.Data.SqlDbType.VarChar, 8)
			End Get	
		End Property
		
	End Class
	#End Region	

		#Region "ColumnNames"
	''' <summary>
	''' Exposes the same names as instance properties under ComClass, because ColumnNames, which
	''' holds them as constants, is marked ComVisible(False). Each property returns the matching
	''' constant.
	''' </summary>
	<ComClass()> _
	Public Class InsumoMesDescColumnNames

		Public ReadOnly Property Empresa_Idesc As String
			Get
				Return ColumnNames.Empresa_Idesc
			End Get
		End Property
		 
		Public ReadOnly Property Obra_IDesc As String
			Get
				Return ColumnNames.Obra_IDesc
			End Get
		End Property
		 
		Public ReadOnly Property InsumoPl_IDesc As String
			Get
				Return ColumnNames.InsumoPl_IDesc
			End Get
		End Property
		 
		Public ReadOnly Property InsumoDesc_IDesc As String
			Get
				Return ColumnNames.InsumoDesc_IDesc
			End Get
		End Property
		 
		Public ReadOnly Property PlMes_IDesc As String
			Get
				Return ColumnNames.PlMes_IDesc
			End Get
		End Property
		 
		Public ReadOnly Property Porc_IDesc As String
			Get
				Return ColumnNames.Porc_IDesc
			End Get
		End Property
		 
		Public ReadOnly Property TVenc_IDesc As String
			Get
				Return ColumnNames.TVenc_IDesc
			End Get
		End Property
		 
		Public ReadOnly Property Anexos_IDesc As String
			Get
				Return ColumnNames.Anexos_IDesc
			End Get
		End Property
		 
		Public ReadOnly Property DataCad_IDesc As String
			Get
				Return ColumnNames.DataCad_IDesc
			End Get
		End Property
		 
		Public ReadOnly Property UsrCad_IDesc As String
			Get
				Return ColumnNames.UsrCad_IDesc
			End Get
		End Property
		 
	End Class

	''' <summary>
	''' The Static local keeps one instance per entity object. The first call creates it, and later
	''' calls return that same instance.
	''' </summary>
	Public Function ColumnNamesCOM() As InsumoMesDescColumnNames
		Static _cols As InsumoMesDescColumnNames
	    if _cols is nothing then
			_cols = New InsumoMesDescColumnNames()
		End if
		Return _cols
	End Function

	''' <summary>
	''' The single source of the column-name strings used by the where, aggregate and join builders,
	''' the key list and the Anexos null checks. Each value equals its member name, and the names in
	''' Parameters are these values with "@" in front.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		
		Public Const Empresa_Idesc As String = "Empresa_Idesc"
		Public Const Obra_IDesc As String = "Obra_IDesc"
		Public Const InsumoPl_IDesc As String = "InsumoPl_IDesc"
		Public Const InsumoDesc_IDesc As String = "InsumoDesc_IDesc"
		Public Const PlMes_IDesc As String = "PlMes_IDesc"
		Public Const Porc_IDesc As String = "Porc_IDesc"
		Public Const TVenc_IDesc As String = "TVenc_IDesc"
		Public Const Anexos_IDesc As String = "Anexos_IDesc"
		Public Const DataCad_IDesc As String = "DataCad_IDesc"
		Public Const UsrCad_IDesc As String = "UsrCad_IDesc"
		
	End Class
	#End Region	
	
	#Region "Properties" 
		''' <summary>
		''' Each typed property reads or writes the current row's column through the base accessors,
		''' passing the MyFields slot and the column name to GetField. These accessors contain no
		''' null check of their own; the s_ properties below handle null.
		''' </summary>
		Public Overridable Property Empresa_Idesc As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Idesc, "Empresa_Idesc"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(fields.Empresa_Idesc, "Empresa_Idesc"), Value)
			End Set
		End Property

		Public Overridable Property Obra_IDesc As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Obra_IDesc, "Obra_IDesc"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Obra_IDesc, "Obra_IDesc"), Value)
			End Set
		End Property

		Public Overridable Property InsumoPl_IDesc As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.InsumoPl_IDesc, "InsumoPl_IDesc"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.InsumoPl_IDesc, "InsumoPl_IDesc"), Value)
			End Set
		End Property

		Public Overridable Property InsumoDesc_IDesc As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.InsumoDesc_IDesc, "InsumoDesc_IDesc"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.InsumoDesc_IDesc, "InsumoDesc_IDesc"), Value)
			End Set
		End Property

		Public Overridable Property PlMes_IDesc As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.PlMes_IDesc, "PlMes_IDesc"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.PlMes_IDesc, "PlMes_IDesc"), Value)
			End Set
		End Property

		Public Overridable Property Porc_IDesc As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.Porc_IDesc, "Porc_IDesc"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.Porc_IDesc, "Porc_IDesc"), Value)
			End Set
		End Property

		Public Overridable Property TVenc_IDesc As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.TVenc_IDesc, "TVenc_IDesc"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.TVenc_IDesc, "TVenc_IDesc"), Value)
			End Set
		End Property

		Public Overridable Property Anexos_IDesc As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.Anexos_IDesc, "Anexos_IDesc"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Anexos_IDesc, "Anexos_IDesc"), Value)
			End Set
		End Property

		Public Overridable Property DataCad_IDesc As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_IDesc, "DataCad_IDesc"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataCad_IDesc, "DataCad_IDesc"), Value)
			End Set
		End Property

		Public Overridable Property UsrCad_IDesc As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrCad_IDesc, "UsrCad_IDesc"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.UsrCad_IDesc, "UsrCad_IDesc"), Value)
			End Set
		End Property

	#End Region

	#Region "String Properties" 

		''' <summary>
		''' String forms of the columns. A null column reads as String.Empty, and assigning an empty
		''' string sets the column null instead of converting it. VB's string = comparison treats
		''' Nothing as equal to String.Empty, so assigning Nothing also sets the column null. Any
		''' other text goes through SetShortAsString and then the typed Empresa_Idesc setter.
		''' </summary>
		Public Overridable Property s_Empresa_Idesc() As String
			Get
				If Me.IsColumnNull(ColumnNames.Empresa_Idesc) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Idesc, "Empresa_Idesc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Empresa_Idesc)
				Else
					Me.Empresa_Idesc = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' A string column cannot hold an empty value through this property: s_Obra_IDesc = ""
		''' makes the column null, and reading it back gives "" again.
		''' </summary>
		Public Overridable Property s_Obra_IDesc() As String
			Get
				If Me.IsColumnNull(ColumnNames.Obra_IDesc) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_IDesc, "Obra_IDesc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Obra_IDesc)
				Else
					Me.Obra_IDesc = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_InsumoPl_IDesc() As String
			Get
				If Me.IsColumnNull(ColumnNames.InsumoPl_IDesc) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.InsumoPl_IDesc, "InsumoPl_IDesc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.InsumoPl_IDesc)
				Else
					Me.InsumoPl_IDesc = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_InsumoDesc_IDesc() As String
			Get
				If Me.IsColumnNull(ColumnNames.InsumoDesc_IDesc) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.InsumoDesc_IDesc, "InsumoDesc_IDesc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.InsumoDesc_IDesc)
				Else
					Me.InsumoDesc_IDesc = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' A key column follows the same rule, so assigning "" here leaves PlMes_IDesc null rather
		''' than setting a date.
		''' </summary>
		Public Overridable Property s_PlMes_IDesc() As String
			Get
				If Me.IsColumnNull(ColumnNames.PlMes_IDesc) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.PlMes_IDesc, "PlMes_IDesc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.PlMes_IDesc)
				Else
					Me.PlMes_IDesc = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' For example, s_Porc_IDesc = "2.5" is converted by SetDoubleAsString and stored through
		''' the Porc_IDesc setter, while s_Porc_IDesc = "" makes the column null.
		''' </summary>
		Public Overridable Property s_Porc_IDesc() As String
			Get
				If Me.IsColumnNull(ColumnNames.Porc_IDesc) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Porc_IDesc, "Porc_IDesc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Porc_IDesc)
				Else
					Me.Porc_IDesc = MyBase.SetDoubleAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_TVenc_IDesc() As String
			Get
				If Me.IsColumnNull(ColumnNames.TVenc_IDesc) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.TVenc_IDesc, "TVenc_IDesc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.TVenc_IDesc)
				Else
					Me.TVenc_IDesc = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Anexos_IDesc() As String
			Get
				If Me.IsColumnNull(ColumnNames.Anexos_IDesc) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_IDesc, "Anexos_IDesc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Anexos_IDesc)
				Else
					Me.Anexos_IDesc = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataCad_IDesc() As String
			Get
				If Me.IsColumnNull(ColumnNames.DataCad_IDesc) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_IDesc, "DataCad_IDesc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.DataCad_IDesc)
				Else
					Me.DataCad_IDesc = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsrCad_IDesc() As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrCad_IDesc) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_IDesc, "UsrCad_IDesc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.UsrCad_IDesc)
				Else
					Me.UsrCad_IDesc = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property


	#End Region	

	#Region "Private MyFields" 
	''' <summary>
	''' One Field slot per column. Every typed and string property passes the slot, together with
	''' the column name, to the base GetField; the entity owns a single instance of this class in
	''' fields.
	''' </summary>
	Private Class MyFields
	
		Public Property Empresa_Idesc As Field 
		Public Property Obra_IDesc As Field 
		Public Property InsumoPl_IDesc As Field 
		Public Property InsumoDesc_IDesc As Field 
		Public Property PlMes_IDesc As Field 
		Public Property Porc_IDesc As Field 
		Public Property TVenc_IDesc As Field 
		Public Property Anexos_IDesc As Field 
		Public Property DataCad_IDesc As Field 
		Public Property UsrCad_IDesc As Field 
	End Class
	#End Region	

	''' <summary>
	''' Loads every row of QuerySource. The statement takes no parameters, so the list passed is
	''' Nothing. Returns the Boolean from the base LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim listaParametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Pairs each of the five key parameters with its value in a ListDictionary.
	''' CriaDeclaracaoParametros turns that list into the opening text, then the SELECT with the
	''' base key WHERE is appended, and both the text and the list go to LoadFromSql. The pairs are
	''' added in the same order that GetDeleteCommand appends its parameters.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Empresa_Idesc as Short, InsumoDesc_IDesc as String, InsumoPl_IDesc as String, Obra_IDesc as String, PlMes_IDesc as DateTime) As Boolean

		Dim listaParametros As ListDictionary = new ListDictionary()
		Dim __where As String = ""
		listaParametros.Add( Parameters.Empresa_Idesc , Empresa_Idesc)
		listaParametros.Add( Parameters.Obra_IDesc , Obra_IDesc)
		listaParametros.Add( Parameters.InsumoPl_IDesc , InsumoPl_IDesc)
		listaParametros.Add( Parameters.InsumoDesc_IDesc , InsumoDesc_IDesc)
		listaParametros.Add( Parameters.PlMes_IDesc , PlMes_IDesc)

		__where = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		__where = __where & "SELECT * FROM [" + Me.QuerySource + "] WHERE " 

		' Appended after the declaration text, so the declarations stay ahead of the SELECT.
		__where = __where & MyBase.GetWherePrimaryKey()


		Return MyBase.LoadFromSql(__where, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function 


	''' <summary>
	''' fields is created with the entity and shared by every property accessor. _joins stays
	''' Nothing until Joins is first read.
	''' </summary>
	Private fields As MyFields = new MyFields()
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Sets the table name that every command, load and where registration in this class reads
	''' through QuerySource.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "InsumoMesDesc"
	End Sub

	''' <summary>
	''' Passes straight to the base. Unlike AddNew(info), it does not look for an existing key
	''' first.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	#Region "Joins"
	#Region "JoinsProxy"
	''' <summary>
	''' Looks up join entries by alias. An unknown alias returns Nothing. A known alias returns a
	''' new JoinClause over the stored JoinParameter on every read, so the JoinClause caches last
	''' only as long as the caller keeps that instance.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
			Get
				Return If(Me.Contains(JoinedAlias), New JoinClause(MyBase.Item(JoinedAlias)), Nothing)
			End Get
		End Property
	End Class

	''' <summary>
	''' Created on first read, when SetJoins is also called on the query. That happens only once,
	''' and later reads return the same proxy object.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			if _joins Is Nothing then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)	
			End if
			Return _joins
		End Get
	End Property

	#End Region

	#End Region


	#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter. Its column properties cache the condition they get from TearOff,
	''' and TearOff reuses any existing condition under the column key before creating one.
	''' Different JoinClause instances over the same parameter therefore share conditions.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause


		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub


		''' <summary>
		''' Created once per JoinClause, over the same JoinParameter the clause wraps.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property


		#Region "TearOff's"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, each getter first looks for an existing
		''' condition under the column name and returns it if found. Only a missing condition is
		''' created, with the Equal operand and a fixed "InsumoMesDesc" argument, and then added to
		''' the JoinParameter. Repeated reads therefore return the same condition.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_Idesc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					' The key checked is the bare column name, which is also the key
					' AddJoinCondition builds when called with no FromJoinClause.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_Idesc) Then 
						where = Me._clause.JoinConditions(ColumnNames.Empresa_Idesc)
					Else 
						where = New JoinCondition(ColumnNames.Empresa_Idesc, Parameters.Empresa_Idesc, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoMesDesc")
 						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_IDesc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_IDesc) Then 
						where = Me._clause.JoinConditions(ColumnNames.Obra_IDesc)
					Else 
						where = New JoinCondition(ColumnNames.Obra_IDesc, Parameters.Obra_IDesc, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoMesDesc")
 						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property InsumoPl_IDesc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.InsumoPl_IDesc) Then 
						where = Me._clause.JoinConditions(ColumnNames.InsumoPl_IDesc)
					Else 
						where = New JoinCondition(ColumnNames.InsumoPl_IDesc, Parameters.InsumoPl_IDesc, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoMesDesc")
 						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property InsumoDesc_IDesc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.InsumoDesc_IDesc) Then 
						where = Me._clause.JoinConditions(ColumnNames.InsumoDesc_IDesc)
					Else 
						where = New JoinCondition(ColumnNames.InsumoDesc_IDesc, Parameters.InsumoDesc_IDesc, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoMesDesc")
 						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property PlMes_IDesc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PlMes_IDesc) Then 
						where = Me._clause.JoinConditions(ColumnNames.PlMes_IDesc)
					Else 
						where = New JoinCondition(ColumnNames.PlMes_IDesc, Parameters.PlMes_IDesc, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoMesDesc")
 						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Porc_IDesc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Porc_IDesc) Then 
						where = Me._clause.JoinConditions(ColumnNames.Porc_IDesc)
					Else 
						where = New JoinCondition(ColumnNames.Porc_IDesc, Parameters.Porc_IDesc, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoMesDesc")
 						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TVenc_IDesc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TVenc_IDesc) Then 
						where = Me._clause.JoinConditions(ColumnNames.TVenc_IDesc)
					Else 
						where = New JoinCondition(ColumnNames.TVenc_IDesc, Parameters.TVenc_IDesc, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoMesDesc")
 						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_IDesc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_IDesc) Then 
						where = Me._clause.JoinConditions(ColumnNames.Anexos_IDesc)
					Else 
						where = New JoinCondition(ColumnNames.Anexos_IDesc, Parameters.Anexos_IDesc, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoMesDesc")
 						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_IDesc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_IDesc) Then 
						where = Me._clause.JoinConditions(ColumnNames.DataCad_IDesc)
					Else 
						where = New JoinCondition(ColumnNames.DataCad_IDesc, Parameters.DataCad_IDesc, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoMesDesc")
 						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_IDesc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_IDesc) Then 
						where = Me._clause.JoinConditions(ColumnNames.UsrCad_IDesc)
					Else 
						where = New JoinCondition(ColumnNames.UsrCad_IDesc, Parameters.UsrCad_IDesc, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoMesDesc")
 						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			''' <summary>
			''' The JoinParameter whose JoinConditions these getters read and add to.
			''' </summary>
			Private _clause as JoinParameter
		End Class
		#End Region	

			''' <summary>
			''' Caches the condition returned by TearOff. Because TearOff already reuses conditions
			''' by key, the cache only saves the lookup on later reads.
			''' </summary>
			Public ReadOnly Property Empresa_Idesc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _Empresa_Idesc_J Is Nothing Then
						_Empresa_Idesc_J = TearOff.Empresa_Idesc
					End If
					Return _Empresa_Idesc_J
				End Get
			End Property

			Public ReadOnly Property Obra_IDesc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _Obra_IDesc_J Is Nothing Then
						_Obra_IDesc_J = TearOff.Obra_IDesc
					End If
					Return _Obra_IDesc_J
				End Get
			End Property

			Public ReadOnly Property InsumoPl_IDesc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _InsumoPl_IDesc_J Is Nothing Then
						_InsumoPl_IDesc_J = TearOff.InsumoPl_IDesc
					End If
					Return _InsumoPl_IDesc_J
				End Get
			End Property

			Public ReadOnly Property InsumoDesc_IDesc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _InsumoDesc_IDesc_J Is Nothing Then
						_InsumoDesc_IDesc_J = TearOff.InsumoDesc_IDesc
					End If
					Return _InsumoDesc_IDesc_J
				End Get
			End Property

			Public ReadOnly Property PlMes_IDesc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _PlMes_IDesc_J Is Nothing Then
						_PlMes_IDesc_J = TearOff.PlMes_IDesc
					End If
					Return _PlMes_IDesc_J
				End Get
			End Property

			Public ReadOnly Property Porc_IDesc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _Porc_IDesc_J Is Nothing Then
						_Porc_IDesc_J = TearOff.Porc_IDesc
					End If
					Return _Porc_IDesc_J
				End Get
			End Property

			Public ReadOnly Property TVenc_IDesc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _TVenc_IDesc_J Is Nothing Then
						_TVenc_IDesc_J = TearOff.TVenc_IDesc
					End If
					Return _TVenc_IDesc_J
				End Get
			End Property

			Public ReadOnly Property Anexos_IDesc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _Anexos_IDesc_J Is Nothing Then
						_Anexos_IDesc_J = TearOff.Anexos_IDesc
					End If
					Return _Anexos_IDesc_J
				End Get
			End Property

			Public ReadOnly Property DataCad_IDesc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _DataCad_IDesc_J Is Nothing Then
						_DataCad_IDesc_J = TearOff.DataCad_IDesc
					End If
					Return _DataCad_IDesc_J
				End Get
			End Property

			Public ReadOnly Property UsrCad_IDesc() As Talledex.UAU.DAL.JoinCondition
				Get
					If _UsrCad_IDesc_J Is Nothing Then
						_UsrCad_IDesc_J = TearOff.UsrCad_IDesc
					End If
					Return _UsrCad_IDesc_J
				End Get
			End Property


		''' <summary>
		''' Filled by the properties above and set back to Nothing only by ClearJoinConditions.
		''' </summary>
		Private _Empresa_Idesc_J As JoinCondition = Nothing
		Private _Obra_IDesc_J As JoinCondition = Nothing
		Private _InsumoPl_IDesc_J As JoinCondition = Nothing
		Private _InsumoDesc_IDesc_J As JoinCondition = Nothing
		Private _PlMes_IDesc_J As JoinCondition = Nothing
		Private _Porc_IDesc_J As JoinCondition = Nothing
		Private _TVenc_IDesc_J As JoinCondition = Nothing
		Private _Anexos_IDesc_J As JoinCondition = Nothing
		Private _DataCad_IDesc_J As JoinCondition = Nothing
		Private _UsrCad_IDesc_J As JoinCondition = Nothing


		''' <summary>
		''' Passes the column name to the JoinParameter as a result column from the joined table;
		''' ClearResultColumn empties that list again.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Removes every join condition. The cached condition fields above are set back to
		''' Nothing as well.
		''' </summary>
		Protected Sub ClearJoinConditions
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_Idesc_J = Nothing
			Me._Obra_IDesc_J = Nothing
			Me._InsumoPl_IDesc_J = Nothing
			Me._InsumoDesc_IDesc_J = Nothing
			Me._PlMes_IDesc_J = Nothing
			Me._Porc_IDesc_J = Nothing
			Me._TVenc_IDesc_J = Nothing
			Me._Anexos_IDesc_J = Nothing
			Me._DataCad_IDesc_J = Nothing
			Me._UsrCad_IDesc_J = Nothing
		End Sub

		''' <summary>
		''' Builds the key from the parameter name without its "@". With no FromJoinClause, the key
		''' is the bare column name, the same key the TearOff getters use, so an existing TearOff
		''' condition is returned. With one, the key is qualified by that clause's alias: alias "X"
		''' with Parameters.Obra_IDesc gives "[X].[Obra_IDesc]". An existing key returns the stored
		''' condition untouched, even when a different Operand is passed.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim jc As JoinCondition
			Dim keyName As String
			If FromJoinClause Is Nothing Then
				keyName = ColumnParameter.Name.Replace("@", "")
			Else
				keyName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" &  ColumnParameter.Name.Replace("@", "") & "]"
			End If
			If Me._joinparameter.JoinConditions.ContainsKey(keyName) Then 
				jc = Me._joinparameter.JoinConditions(keyName)
			Else
				jc = New JoinCondition(keyName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jc)
			End If
			Return jc
	  	End Function

			''' <summary>
			''' Set only in the constructor. Every member here works on it, and AddJoinCondition
			''' also reads the JoinParameter of another clause through FromJoinClause.
			''' </summary>
			Private _joinparameter As JoinParameter

		Private _tearOff As TearOffJoinParameter
	End Class
	#End Region	

End Class
