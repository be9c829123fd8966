' Maps the GraficoConfig table onto an entity built on SqlClientEntity. Its typed properties read
' and write the current row through base-class field accessors, and its string twins turn an empty
' string into a NULL column and back. WhereClause, AggregateClause and JoinClause build query
' conditions as a side effect of property reads: each read registers a parameter on the entity's
' Query or on a JoinParameter. The insert, update and delete commands all draw their ADO
' parameters from the shared Parameters factory, in a fixed column order. The Info-based AddNew,
' Insert, Alter and Delete check a GraficoConfigInfo and then copy it into the current row or pass
' it to the base class, keyed by five columns: IntExtCons_gfc, IntExtEstrut_gfc, NumCons_gfc,
' NumEcg_gfc and NumEtc_gfc.
#Region "Namespaces"

Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports UAUADODB
#End Region

''' <summary>
''' The class is MustInherit, so instances come from a derived class such as the GraficoConfig
''' created in Delete. Every SQL statement built here takes its table name from QuerySource, which
''' the constructor sets.
''' </summary>
Public MustInherit Class _GraficoConfig
	Inherits SqlClientEntity

#Region "Where Clause"
	''' <summary>
	''' Builds WHERE conditions for this entity. Reading one of the column properties registers an
	''' equality WhereParameter on the entity's Query. The parameter is cached, so later reads
	''' return the same object and add nothing more until WhereClauseReset runs.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created on first use and then reused for the life of this clause. Its
		''' properties do not cache. Each read builds and registers a new WhereParameter, so reading
		''' TearOff.NumEtc_gfc twice adds two separate conditions on the same column.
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
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	#Region "WhereParameter TearOff's"
			''' <summary>
			''' Creates the condition with Equal as its starting operand and with a fresh parameter
			''' from the Parameters factory. It registers the condition right away, so merely
			''' reading this property changes the query.
			''' </summary>
			Public ReadOnly Property NumEtc_gfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEtc_gfc, Parameters.NumEtc_gfc, WhereParameter.Operand.Equal)
					' Passes QuerySource together with the condition, which ties the condition to
					' this entity's table inside the shared Query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCons_gfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCons_gfc, Parameters.NumCons_gfc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEcg_gfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEcg_gfc, Parameters.NumEcg_gfc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EixoX_gfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EixoX_gfc, Parameters.EixoX_gfc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EixoY_gfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EixoY_gfc, Parameters.EixoY_gfc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EixoValor_gfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EixoValor_gfc, Parameters.EixoValor_gfc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExtCons_gfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExtCons_gfc, Parameters.IntExtCons_gfc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExtEstrut_gfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExtEstrut_gfc, Parameters.IntExtEstrut_gfc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Titulo_gfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Titulo_gfc, Parameters.Titulo_gfc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


	#End Region	

			Private _clause as WhereClause
		End Class
	#End Region	

		''' <summary>
		''' Goes through the non-caching tear-off only when the cache is empty. The first read
		''' therefore registers one condition, and later reads hand back that same object, so a
		''' caller can set its value after the read.
		''' </summary>
		Public ReadOnly Property NumEtc_gfc() As WhereParameter 
			Get
				If _NumEtc_gfc_W Is Nothing Then
					_NumEtc_gfc_W = TearOff.NumEtc_gfc
				End If
				Return _NumEtc_gfc_W
			End Get
		End Property

		Public ReadOnly Property NumCons_gfc() As WhereParameter 
			Get
				If _NumCons_gfc_W Is Nothing Then
					_NumCons_gfc_W = TearOff.NumCons_gfc
				End If
				Return _NumCons_gfc_W
			End Get
		End Property

		Public ReadOnly Property NumEcg_gfc() As WhereParameter 
			Get
				If _NumEcg_gfc_W Is Nothing Then
					_NumEcg_gfc_W = TearOff.NumEcg_gfc
				End If
				Return _NumEcg_gfc_W
			End Get
		End Property

		Public ReadOnly Property EixoX_gfc() As WhereParameter 
			Get
				If _EixoX_gfc_W Is Nothing Then
					_EixoX_gfc_W = TearOff.EixoX_gfc
				End If
				Return _EixoX_gfc_W
			End Get
		End Property

		Public ReadOnly Property EixoY_gfc() As WhereParameter 
			Get
				If _EixoY_gfc_W Is Nothing Then
					_EixoY_gfc_W = TearOff.EixoY_gfc
				End If
				Return _EixoY_gfc_W
			End Get
		End Property

		Public ReadOnly Property EixoValor_gfc() As WhereParameter 
			Get
				If _EixoValor_gfc_W Is Nothing Then
					_EixoValor_gfc_W = TearOff.EixoValor_gfc
				End If
				Return _EixoValor_gfc_W
			End Get
		End Property

		Public ReadOnly Property IntExtCons_gfc() As WhereParameter 
			Get
				If _IntExtCons_gfc_W Is Nothing Then
					_IntExtCons_gfc_W = TearOff.IntExtCons_gfc
				End If
				Return _IntExtCons_gfc_W
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_gfc() As WhereParameter 
			Get
				If _IntExtEstrut_gfc_W Is Nothing Then
					_IntExtEstrut_gfc_W = TearOff.IntExtEstrut_gfc
				End If
				Return _IntExtEstrut_gfc_W
			End Get
		End Property

		Public ReadOnly Property Titulo_gfc() As WhereParameter 
			Get
				If _Titulo_gfc_W Is Nothing Then
					_Titulo_gfc_W = TearOff.Titulo_gfc
				End If
				Return _Titulo_gfc_W
			End Get
		End Property

			''' <summary>
			''' Each cache slot stays Nothing until its property is first read. WhereClauseReset
			''' sets every slot back to Nothing.
			''' </summary>
			Private _NumEtc_gfc_W As WhereParameter = Nothing
			Private _NumCons_gfc_W As WhereParameter = Nothing
			Private _NumEcg_gfc_W As WhereParameter = Nothing
			Private _EixoX_gfc_W As WhereParameter = Nothing
			Private _EixoY_gfc_W As WhereParameter = Nothing
			Private _EixoValor_gfc_W As WhereParameter = Nothing
			Private _IntExtCons_gfc_W As WhereParameter = Nothing
			Private _IntExtEstrut_gfc_W As WhereParameter = Nothing
			Private _Titulo_gfc_W As WhereParameter = Nothing

			''' <summary>
			''' Clears the caches and the Query's where list together. If only the caches were
			''' cleared, the old conditions would stay in the query. If only the query were flushed,
			''' a later property read would return a cached parameter that is no longer registered,
			''' and it would not be added again.
			''' </summary>
			Public Sub WhereClauseReset()

			_NumEtc_gfc_W = Nothing
			_NumCons_gfc_W = Nothing
			_NumEcg_gfc_W = Nothing
			_EixoX_gfc_W = Nothing
			_EixoY_gfc_W = Nothing
			_EixoValor_gfc_W = Nothing
			_IntExtCons_gfc_W = Nothing
			_IntExtEstrut_gfc_W = Nothing
			_Titulo_gfc_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class	

#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Works like WhereClause, but for aggregate parameters. The cached properties register a
	''' column once, and the tear-off registers the column again on every read.
	''' AddAggregateParameter receives no QuerySource, unlike the where registration.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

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
		
		''' <summary>
		''' Caches the first AggregateParameter for this column, so repeated reads do not add
		''' duplicate aggregate expressions to the query.
		''' </summary>
		Public ReadOnly Property NumEtc_gfc() As AggregateParameter 
			Get
				If _NumEtc_gfc_W Is Nothing Then
					_NumEtc_gfc_W = TearOff.NumEtc_gfc
				End If
				Return _NumEtc_gfc_W
			End Get
		End Property

		Public ReadOnly Property NumCons_gfc() As AggregateParameter 
			Get
				If _NumCons_gfc_W Is Nothing Then
					_NumCons_gfc_W = TearOff.NumCons_gfc
				End If
				Return _NumCons_gfc_W
			End Get
		End Property

		Public ReadOnly Property NumEcg_gfc() As AggregateParameter 
			Get
				If _NumEcg_gfc_W Is Nothing Then
					_NumEcg_gfc_W = TearOff.NumEcg_gfc
				End If
				Return _NumEcg_gfc_W
			End Get
		End Property

		Public ReadOnly Property EixoX_gfc() As AggregateParameter 
			Get
				If _EixoX_gfc_W Is Nothing Then
					_EixoX_gfc_W = TearOff.EixoX_gfc
				End If
				Return _EixoX_gfc_W
			End Get
		End Property

		Public ReadOnly Property EixoY_gfc() As AggregateParameter 
			Get
				If _EixoY_gfc_W Is Nothing Then
					_EixoY_gfc_W = TearOff.EixoY_gfc
				End If
				Return _EixoY_gfc_W
			End Get
		End Property

		Public ReadOnly Property EixoValor_gfc() As AggregateParameter 
			Get
				If _EixoValor_gfc_W Is Nothing Then
					_EixoValor_gfc_W = TearOff.EixoValor_gfc
				End If
				Return _EixoValor_gfc_W
			End Get
		End Property

		Public ReadOnly Property IntExtCons_gfc() As AggregateParameter 
			Get
				If _IntExtCons_gfc_W Is Nothing Then
					_IntExtCons_gfc_W = TearOff.IntExtCons_gfc
				End If
				Return _IntExtCons_gfc_W
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_gfc() As AggregateParameter 
			Get
				If _IntExtEstrut_gfc_W Is Nothing Then
					_IntExtEstrut_gfc_W = TearOff.IntExtEstrut_gfc
				End If
				Return _IntExtEstrut_gfc_W
			End Get
		End Property

		Public ReadOnly Property Titulo_gfc() As AggregateParameter 
			Get
				If _Titulo_gfc_W Is Nothing Then
					_Titulo_gfc_W = TearOff.Titulo_gfc
				End If
				Return _Titulo_gfc_W
			End Get
		End Property

		Private _NumEtc_gfc_W As AggregateParameter = Nothing
		Private _NumCons_gfc_W As AggregateParameter = Nothing
		Private _NumEcg_gfc_W As AggregateParameter = Nothing
		Private _EixoX_gfc_W As AggregateParameter = Nothing
		Private _EixoY_gfc_W As AggregateParameter = Nothing
		Private _EixoValor_gfc_W As AggregateParameter = Nothing
		Private _IntExtCons_gfc_W As AggregateParameter = Nothing
		Private _IntExtEstrut_gfc_W As AggregateParameter = Nothing
		Private _Titulo_gfc_W As AggregateParameter = Nothing


		''' <summary>
		''' Empties every cache slot and then flushes the Query's aggregate list, keeping the two in
		''' step in the same way WhereClauseReset does for conditions.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumEtc_gfc_W = Nothing
		_NumCons_gfc_W = Nothing
		_NumEcg_gfc_W = Nothing
		_EixoX_gfc_W = Nothing
		_EixoY_gfc_W = Nothing
		_EixoValor_gfc_W = Nothing
		_IntExtCons_gfc_W = Nothing
		_IntExtEstrut_gfc_W = Nothing
		_Titulo_gfc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
		
	#Region "AggregateParameter TearOff's"
	''' <summary>
	''' Because this class is nested inside AggregateClause, it can reach the clause's private
	''' _entity. Every property read creates and registers a new AggregateParameter, with no
	''' caching.
	''' </summary>
	<ComVisible(False)> _
	Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
		Public ReadOnly Property NumEtc_gfc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEtc_gfc, Parameters.NumEtc_gfc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCons_gfc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCons_gfc, Parameters.NumCons_gfc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumEcg_gfc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEcg_gfc, Parameters.NumEcg_gfc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EixoX_gfc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EixoX_gfc, Parameters.EixoX_gfc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EixoY_gfc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EixoY_gfc, Parameters.EixoY_gfc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EixoValor_gfc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EixoValor_gfc, Parameters.EixoValor_gfc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IntExtCons_gfc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExtCons_gfc, Parameters.IntExtCons_gfc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_gfc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExtEstrut_gfc, Parameters.IntExtEstrut_gfc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Titulo_gfc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Titulo_gfc, Parameters.Titulo_gfc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
	#End Region	

	End Class
	
#End Region	

	''' <summary>
	''' Builds a positional INSERT. The column list and the "?" placeholders come from the same loop
	''' over the parameters that CreateParameters appends. With all nine parameters the text becomes
	''' INSERT INTO [GraficoConfig] ([NumEtc_gfc],...,[Titulo_gfc]) VALUES (?,?,?,?,?,?,?,?,?), and
	''' the nth "?" binds to the nth parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command 
		
		Dim cmd As Command =	New Command()
		Dim sqlInsert As StringBuilder =	New StringBuilder()
    	Dim sqlParameters As StringBuilder =	New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText
				
		CreateParameters(cmd)
		
        For Each p As Parameter In cmd.Parameters
			' Turns each parameter name into a bracketed column name by removing "@". For example,
			' "@EixoX_gfc" becomes "[EixoX_gfc],".
			sqlInsert.Append("[")
			sqlInsert.Append(p.Name.Replace("@", ""))
			sqlInsert.Append("],")

			sqlParameters.Append("?,")
		Next
		
		' ToString(0, Length - 1) cuts off the trailing comma from both lists. This needs at least
		' one parameter; with none, the length passed would be -1 and the call would throw.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, sqlInsert.ToString(0, sqlInsert.Length - 1), sqlParameters.ToString(0, sqlParameters.Length() - 1))
		
		Return cmd
	End Function

	''' <summary>
	''' Appends all nine parameters in CreateParameters order and then lets the base method
	''' GetSQLUpdate write the statement text from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command 
		
		Dim cmd As Command =	New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText =	GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function

	''' <summary>
	''' Appends only the five key parameters, in the order NumEtc, NumCons, NumEcg, IntExtCons,
	''' IntExtEstrut. The text begins with whatever CriaDeclaracaoParametros returns for these
	''' parameters, followed by a DELETE whose condition comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command 
		
		Dim sqlDelete As StringBuilder =	New StringBuilder()
		Dim cmd As Command =	New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.NumEtc_gfc)
		cmd.Parameters.Append(Parameters.NumCons_gfc)
		cmd.Parameters.Append(Parameters.NumEcg_gfc)
		cmd.Parameters.Append(Parameters.IntExtCons_gfc)
		cmd.Parameters.Append(Parameters.IntExtEstrut_gfc)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()
		
        Return cmd
	End Function

	''' <summary>
	''' This order sets the column order of the INSERT column list and its placeholders, and the
	''' parameter order given to GetSQLUpdate. Reordering these lines changes both statements
	''' together.
	''' </summary>
	Private Sub CreateParameters(cmd as Command)
		cmd.Parameters.Append(Parameters.NumEtc_gfc)
		cmd.Parameters.Append(Parameters.NumCons_gfc)
		cmd.Parameters.Append(Parameters.NumEcg_gfc)
		cmd.Parameters.Append(Parameters.EixoX_gfc)
		cmd.Parameters.Append(Parameters.EixoY_gfc)
		cmd.Parameters.Append(Parameters.EixoValor_gfc)
		cmd.Parameters.Append(Parameters.IntExtCons_gfc)
		cmd.Parameters.Append(Parameters.IntExtEstrut_gfc)
		cmd.Parameters.Append(Parameters.Titulo_gfc)
	End Sub 

	''' <summary>
	''' Lists the five key columns in the same order as the parameters of LoadByPrimaryKey and
	''' Delete. This order differs from the order in which GetDeleteCommand appends its key
	''' parameters.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() as String() 
		Return New String() {ColumnNames.IntExtCons_gfc, ColumnNames.IntExtEstrut_gfc, ColumnNames.NumCons_gfc, ColumnNames.NumEcg_gfc, ColumnNames.NumEtc_gfc}
	End Function

	''' <summary>
	''' Moves to a row by zero-based index, always counting from the first row. For example, Index 2
	''' calls MoveNext twice and lands on the third row. Zero or a negative index stays on the first
	''' row. RowCount or more calls MoveNext RowCount - 1 times, which leaves the cursor on the last
	''' row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer

		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' With RowCount 5, the loop runs i = 0 To 3, which makes four moves and ends on row
			' index 4. With RowCount 0, any Index of 0 or more takes this branch, and 0 To -2 runs
			' no iterations, so only Rewind happens.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			' With Index 3, the loop runs i = 0 To 2, which makes three moves from the first row
			' and ends on row index 3.
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read instead of returning a stored object,
	''' so every command, where condition and join condition gets its own Parameter. The names carry
	''' the "@" prefix that the INSERT and join code later strip off.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters
		
		Public Shared ReadOnly Property NumEtc_gfc() As Parameter
			Get
				Return  UAUADODBUtil.CriaADODBAParameter("@NumEtc_gfc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCons_gfc() As Parameter
			Get
				Return  UAUADODBUtil.CriaADODBAParameter("@NumCons_gfc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumEcg_gfc() As Parameter
			Get
				Return  UAUADODBUtil.CriaADODBAParameter("@NumEcg_gfc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EixoX_gfc() As Parameter
			Get
				' The two axis columns and EixoValor_gfc are VarChar with size 130. Integer and
				' TinyInt parameters pass size 0.
				Return  UAUADODBUtil.CriaADODBAParameter("@EixoX_gfc", SqlDbType.VarChar, 130)
			End Get
		End Property

		Public Shared ReadOnly Property EixoY_gfc() As Parameter
			Get
				Return  UAUADODBUtil.CriaADODBAParameter("@EixoY_gfc", SqlDbType.VarChar, 130)
			End Get
		End Property

		Public Shared ReadOnly Property EixoValor_gfc() As Parameter
			Get
				Return  UAUADODBUtil.CriaADODBAParameter("@EixoValor_gfc", SqlDbType.VarChar, 130)
			End Get
		End Property

		Public Shared ReadOnly Property IntExtCons_gfc() As Parameter
			Get
				' TinyInt matches the Byte type of the IntExtCons_gfc property and of the matching
				' LoadByPrimaryKey and Delete arguments.
				Return  UAUADODBUtil.CriaADODBAParameter("@IntExtCons_gfc", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IntExtEstrut_gfc() As Parameter
			Get
				Return  UAUADODBUtil.CriaADODBAParameter("@IntExtEstrut_gfc", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Titulo_gfc() As Parameter
			Get
				Return  UAUADODBUtil.CriaADODBAParameter("@Titulo_gfc", SqlDbType.VarChar, 250)
			End Get
		End Property

	End Class
#End Region	
	
#Region "GraficoConfigColumnNames"
	''' <summary>
	''' ColumnNames is marked ComVisible(False), so COM clients cannot see its constants. This
	''' ComClass exposes the same strings as instance properties, reached through ColumnNamesCOM.
	''' </summary>
	<ComClass()> _
	Public Class GraficoConfigColumnNames

		Public ReadOnly Property NumEtc_gfc() As String 
			Get
				Return ColumnNames.NumEtc_gfc
			End Get
		End Property

		Public ReadOnly Property NumCons_gfc() As String 
			Get
				Return ColumnNames.NumCons_gfc
			End Get
		End Property

		Public ReadOnly Property NumEcg_gfc() As String 
			Get
				Return ColumnNames.NumEcg_gfc
			End Get
		End Property

		Public ReadOnly Property EixoX_gfc() As String 
			Get
				Return ColumnNames.EixoX_gfc
			End Get
		End Property

		Public ReadOnly Property EixoY_gfc() As String 
			Get
				Return ColumnNames.EixoY_gfc
			End Get
		End Property

		Public ReadOnly Property EixoValor_gfc() As String 
			Get
				Return ColumnNames.EixoValor_gfc
			End Get
		End Property

		Public ReadOnly Property IntExtCons_gfc() As String 
			Get
				Return ColumnNames.IntExtCons_gfc
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_gfc() As String 
			Get
				Return ColumnNames.IntExtEstrut_gfc
			End Get
		End Property

		Public ReadOnly Property Titulo_gfc() As String 
			Get
				Return ColumnNames.Titulo_gfc
			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' These strings are the keys used for where, aggregate and join conditions and for
	''' GetPrimaryKeyFields. Each one must equal its Parameters name without the "@", because
	''' AddJoinCondition builds its keys by stripping that prefix.
	''' </summary>
	<ComVisible(False)> _
	Public class ColumnNames
	
		Public Const NumEtc_gfc As String = "NumEtc_gfc"
		Public Const NumCons_gfc As String = "NumCons_gfc"
		Public Const NumEcg_gfc As String = "NumEcg_gfc"
		Public Const EixoX_gfc As String = "EixoX_gfc"
		Public Const EixoY_gfc As String = "EixoY_gfc"
		Public Const EixoValor_gfc As String = "EixoValor_gfc"
		Public Const IntExtCons_gfc As String = "IntExtCons_gfc"
		Public Const IntExtEstrut_gfc As String = "IntExtEstrut_gfc"
		Public Const Titulo_gfc As String = "Titulo_gfc"
		
	End Class
#End Region	

#Region "MyFields"
	''' <summary>
	''' Holds one Field slot per column. Every typed property passes its slot to MyBase.GetField
	''' together with the column name. All slots start as Nothing.
	''' </summary>
	Private Class MyFields

		Public Property NumEtc_gfc() As Field
			Get
				Return Me._NumEtc_gfc
			End Get
			Set(ByVal Value As Field)
				Me._NumEtc_gfc = value 
			End Set
		End Property

		Public Property NumCons_gfc() As Field
			Get
				Return Me._NumCons_gfc
			End Get
			Set(ByVal Value As Field)
				Me._NumCons_gfc = value 
			End Set
		End Property

		Public Property NumEcg_gfc() As Field
			Get
				Return Me._NumEcg_gfc
			End Get
			Set(ByVal Value As Field)
				Me._NumEcg_gfc = value 
			End Set
		End Property

		Public Property EixoX_gfc() As Field
			Get
				Return Me._EixoX_gfc
			End Get
			Set(ByVal Value As Field)
				Me._EixoX_gfc = value 
			End Set
		End Property

		Public Property EixoY_gfc() As Field
			Get
				Return Me._EixoY_gfc
			End Get
			Set(ByVal Value As Field)
				Me._EixoY_gfc = value 
			End Set
		End Property

		Public Property EixoValor_gfc() As Field
			Get
				Return Me._EixoValor_gfc
			End Get
			Set(ByVal Value As Field)
				Me._EixoValor_gfc = value 
			End Set
		End Property

		Public Property IntExtCons_gfc() As Field
			Get
				Return Me._IntExtCons_gfc
			End Get
			Set(ByVal Value As Field)
				Me._IntExtCons_gfc = value 
			End Set
		End Property

		Public Property IntExtEstrut_gfc() As Field
			Get
				Return Me._IntExtEstrut_gfc
			End Get
			Set(ByVal Value As Field)
				Me._IntExtEstrut_gfc = value 
			End Set
		End Property

		Public Property Titulo_gfc() As Field
			Get
				Return Me._Titulo_gfc
			End Get
			Set(ByVal Value As Field)
				Me._Titulo_gfc = value 
			End Set
		End Property


		Private _NumEtc_gfc As Field
		Private _NumCons_gfc As Field
		Private _NumEcg_gfc As Field
		Private _EixoX_gfc As Field
		Private _EixoY_gfc As Field
		Private _EixoValor_gfc As Field
		Private _IntExtCons_gfc As Field
		Private _IntExtEstrut_gfc As Field
		Private _Titulo_gfc As Field
	End Class
#End Region	

	''' <summary>
	''' QuerySource must be set before any SQL is built, because the INSERT, DELETE and SELECT texts
	''' and every where registration read it.
	''' </summary>
	Public Sub New() 
		MyBase.New()
		Me.QuerySource = "GraficoConfig"
	End Sub

	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
				
	End Sub
	
	Public Function LoadAll() As Boolean
    
		Dim parameters As ListDictionary = Nothing
    		
    	
		' Passes Nothing as the parameter list because the statement has no placeholders. The
		' Boolean result is whatever LoadFromSql returns.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' The ListDictionary is keyed by fresh Parameter objects and holds the argument values, so the
	''' Byte and Integer arguments travel with their matching parameter definitions.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(IntExtCons_gfc As Byte, IntExtEstrut_gfc As Byte, NumCons_gfc As Integer, NumEcg_gfc As Integer, NumEtc_gfc As Integer) As Boolean

		Dim parameters As ListDictionary =	New ListDictionary()
		Dim wherePrimaryKey As String =	""
		parameters.Add(_GraficoConfig.Parameters.NumEtc_gfc, NumEtc_gfc)
		parameters.Add(_GraficoConfig.Parameters.NumCons_gfc, NumCons_gfc)
		parameters.Add(_GraficoConfig.Parameters.NumEcg_gfc, NumEcg_gfc)
		parameters.Add(_GraficoConfig.Parameters.IntExtCons_gfc, IntExtCons_gfc)
		parameters.Add(_GraficoConfig.Parameters.IntExtEstrut_gfc, IntExtEstrut_gfc)

		Dim sqlParametersDeclare as string = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' At this point wherePrimaryKey is still "", so sqlQuery ends with "WHERE ". The key
		' condition is filled in on the next line and appended only in the LoadFromSql call.
		' Dropping that final concatenation would send a WHERE with nothing after it.
		Dim sqlQuery as string = sqlParametersDeclare & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey		
		wherePrimaryKey	= Me.GetWherePrimaryKey()
    	
		Return MyBase.LoadFromSql(sqlQuery & wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)
		
	End Function

	#Region "ColumnNames COM"	
	''' <summary>
	''' Created on the first ColumnNamesCOM call. Every later call returns this same instance.
	''' </summary>
	Private ua as GraficoConfigColumnNames
	
	Public Function ColumnNamesCOM() As GraficoConfigColumnNames
		
		If ua is nothing then
			ua = new GraficoConfigColumnNames()
		End If
		
		return ua
	End Function
	#End Region	
			
	''' <summary>
	''' Reads and writes the recordset's current row. The value depends on where the cursor is, as
	''' set by Item, FindByPrimaryKey or AddNew.
	''' </summary>
	Public Overridable Property NumEtc_gfc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumEtc_gfc, "NumEtc_gfc"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumEtc_gfc, "NumEtc_gfc"), Value)	
		End Set
	End Property

	Public Overridable Property NumCons_gfc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCons_gfc, "NumCons_gfc"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumCons_gfc, "NumCons_gfc"), Value)	
		End Set
	End Property

	Public Overridable Property NumEcg_gfc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumEcg_gfc, "NumEcg_gfc"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumEcg_gfc, "NumEcg_gfc"), Value)	
		End Set
	End Property

	Public Overridable Property EixoX_gfc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.EixoX_gfc, "EixoX_gfc"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.EixoX_gfc, "EixoX_gfc"), Value)	
		End Set
	End Property

	Public Overridable Property EixoY_gfc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.EixoY_gfc, "EixoY_gfc"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.EixoY_gfc, "EixoY_gfc"), Value)	
		End Set
	End Property

	Public Overridable Property EixoValor_gfc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.EixoValor_gfc, "EixoValor_gfc"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.EixoValor_gfc, "EixoValor_gfc"), Value)	
		End Set
	End Property

	''' <summary>
	''' Uses the Byte accessors to match the TinyInt column. Assigning a value outside 0 to 255 to a
	''' Byte fails in VB conversion before it reaches SetByte.
	''' </summary>
	Public Overridable Property IntExtCons_gfc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.IntExtCons_gfc, "IntExtCons_gfc"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.IntExtCons_gfc, "IntExtCons_gfc"), Value)	
		End Set
	End Property

	Public Overridable Property IntExtEstrut_gfc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.IntExtEstrut_gfc, "IntExtEstrut_gfc"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.IntExtEstrut_gfc, "IntExtEstrut_gfc"), Value)	
		End Set
	End Property

	Public Overridable Property Titulo_gfc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Titulo_gfc, "Titulo_gfc"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Titulo_gfc, "Titulo_gfc"), Value)	
		End Set
	End Property

	#Region "String Properties"
	''' <summary>
	''' Maps NULL to an empty string when reading and an empty string to NULL when writing. For
	''' example, setting "" calls SetColumnNull, while setting "42" goes through SetIntegerAsString
	''' and then the typed NumEtc_gfc setter.
	''' </summary>
	Public Overridable Property s_NumEtc_gfc() As String
		Get
			If Me.IsColumnNull("NumEtc_gfc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEtc_gfc, "NumEtc_gfc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("NumEtc_gfc")
			Else
				Me.NumEtc_gfc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCons_gfc() As String
		Get
			If Me.IsColumnNull("NumCons_gfc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCons_gfc, "NumCons_gfc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("NumCons_gfc")
			Else
				Me.NumCons_gfc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumEcg_gfc() As String
		Get
			If Me.IsColumnNull("NumEcg_gfc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEcg_gfc, "NumEcg_gfc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("NumEcg_gfc")
			Else
				Me.NumEcg_gfc = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EixoX_gfc() As String
		Get
			If Me.IsColumnNull("EixoX_gfc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.EixoX_gfc, "EixoX_gfc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("EixoX_gfc")
			Else
				Me.EixoX_gfc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EixoY_gfc() As String
		Get
			If Me.IsColumnNull("EixoY_gfc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.EixoY_gfc, "EixoY_gfc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("EixoY_gfc")
			Else
				Me.EixoY_gfc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_EixoValor_gfc() As String
		Get
			If Me.IsColumnNull("EixoValor_gfc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.EixoValor_gfc, "EixoValor_gfc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("EixoValor_gfc")
			Else
				Me.EixoValor_gfc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_IntExtCons_gfc() As String
		Get
			If Me.IsColumnNull("IntExtCons_gfc") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.IntExtCons_gfc, "IntExtCons_gfc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("IntExtCons_gfc")
			Else
				Me.IntExtCons_gfc = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_IntExtEstrut_gfc() As String
		Get
			If Me.IsColumnNull("IntExtEstrut_gfc") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.IntExtEstrut_gfc, "IntExtEstrut_gfc"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("IntExtEstrut_gfc")
			Else
				Me.IntExtEstrut_gfc = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Titulo_gfc() As String
		Get
			If Me.IsColumnNull("Titulo_gfc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Titulo_gfc, "Titulo_gfc"))
			End If
		End Get
		Set
			' Because "" is treated as NULL, an empty title cannot be stored through this
			' property. The column becomes NULL, and reading it back gives "" again.
			If String.Empty = value Then
				Me.SetColumnNull("Titulo_gfc")
			Else
				Me.Titulo_gfc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	#End Region	

    #Region "Where Clause"
    ''' <summary>
    ''' Built once per entity and reused. Cached conditions therefore carry over between loads until
    ''' WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get            
			If _whereClause Is Nothing Then
				_whereClause = new WhereClause(Me)
			End If
			Return _whereClause
            
        End Get
    End Property
    
    #End Region	

    #Region "Aggregate Clause"
    ''' <summary>
    ''' Built once per entity, just like Where. The aggregate caches persist until
    ''' AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = new AggregateClause(Me)
			End If
			Return _aggregateClause
        End Get
    End Property
    
    #End Region	

	Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

	
	Private fields As MyFields = new MyFields()
	
	#region "GraficoConfigJoins"
	
	''' <summary>
	''' Wraps a JoinParameter. JoinsProxy.Item creates a new JoinClause on every lookup, so the _J
	''' caches below live only as long as one wrapper. The conditions themselves stay in the
	''' JoinParameter's JoinConditions, keyed by column.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

			Private _NumEtc_gfc_J As JoinCondition = Nothing
			Private _NumCons_gfc_J As JoinCondition = Nothing
			Private _NumEcg_gfc_J As JoinCondition = Nothing
			Private _EixoX_gfc_J As JoinCondition = Nothing
			Private _EixoY_gfc_J As JoinCondition = Nothing
			Private _EixoValor_gfc_J As JoinCondition = Nothing
			Private _IntExtCons_gfc_J As JoinCondition = Nothing
			Private _IntExtEstrut_gfc_J As JoinCondition = Nothing
			Private _Titulo_gfc_J As JoinCondition = Nothing
			
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' sobrecarga do método AddResultColumn que aceita apenas um nome de coluna.
		''' A sobrecarga sem tipo já adiciona em ResultColumns com o tipo "COLUMN_NAME"
		''' </summary>
		''' <param name="ColumnName">The name of the column.</param>			
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Passes the column name unchanged to the JoinParameter, which records it as a result
			' column of the joined table.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		''' <summary>
		''' Limpa todas as colunas de resultado que foram colocadas pela chamada do
		''' mètodo <see cref="JoinParameter.AddResultColumnFromJoinedTable" />.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Limpa todas as condições de join que foram colocadas pelas chamadas do método
		''' <see cref="JoinClause.AddJoinCondition" />.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' Clears both the JoinParameter's dictionary and this wrapper's caches. Without the
			' cache reset, a property read would return a condition that no longer exists in
			' JoinConditions.
			_joinparameter.JoinConditions.Clear()
			_NumEtc_gfc_J = Nothing
			_NumCons_gfc_J = Nothing
			_NumEcg_gfc_J = Nothing
			_EixoX_gfc_J = Nothing
			_EixoY_gfc_J = Nothing
			_EixoValor_gfc_J = Nothing
			_IntExtCons_gfc_J = Nothing
			_IntExtEstrut_gfc_J = Nothing
			_Titulo_gfc_J = Nothing
		End Sub

		''' <summary>
		''' Este método adiciona uma condição com o operador informado (padrão "=") 
		''' </summary>
		''' <param name="FromJoinClause">The JoinClause object that is 'on the left side of the join'. If null, the 'parent' is inferred.</param>
		''' <param name="ColumnParameter">The parameter that should be used for the join.</param>
		''' <param name="Operand">Enum that specifies if it is an AND or OR operand.</param>			
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim columnOfJoinedModel As String
			' The key decides deduplication. With no FromJoinClause, "@NumEtc_gfc" becomes
			' "NumEtc_gfc", which is the same key the tear-off NumEtc_gfc uses. With a
			' FromJoinClause whose alias is g, the key becomes "[g].[NumEtc_gfc]".
			If FromJoinClause Is Nothing Then
				columnOfJoinedModel = ColumnParameter.Name.Replace("@", "")
			Else
				columnOfJoinedModel = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' If a condition already exists under this key, it is returned unchanged, so the
			' Operand given on a repeated call is ignored.
			If _joinparameter.JoinConditions.ContainsKey(columnOfJoinedModel) Then
				Return _joinparameter.JoinConditions(columnOfJoinedModel)
			Else
				' The last two arguments are Nothing here, while the tear-off passes
				' "GraficoConfig" as the last one. Whichever path registers a key first decides
				' which form the stored condition has.
				Dim where As JoinCondition = New JoinCondition(columnOfJoinedModel, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(where)
				Return where
			End If
			
		End Function

		''' <summary>
		''' Caches within this wrapper. Even without the cache, the tear-off would return the
		''' condition already stored under the same key.
		''' </summary>
		Public ReadOnly Property NumEtc_gfc() As JoinCondition 
			Get
				If _NumEtc_gfc_J Is Nothing Then
					_NumEtc_gfc_J = TearOff.NumEtc_gfc
				End If
				Return _NumEtc_gfc_J
			End Get
		End Property

		Public ReadOnly Property NumCons_gfc() As JoinCondition 
			Get
				If _NumCons_gfc_J Is Nothing Then
					_NumCons_gfc_J = TearOff.NumCons_gfc
				End If
				Return _NumCons_gfc_J
			End Get
		End Property

		Public ReadOnly Property NumEcg_gfc() As JoinCondition 
			Get
				If _NumEcg_gfc_J Is Nothing Then
					_NumEcg_gfc_J = TearOff.NumEcg_gfc
				End If
				Return _NumEcg_gfc_J
			End Get
		End Property

		Public ReadOnly Property EixoX_gfc() As JoinCondition 
			Get
				If _EixoX_gfc_J Is Nothing Then
					_EixoX_gfc_J = TearOff.EixoX_gfc
				End If
				Return _EixoX_gfc_J
			End Get
		End Property

		Public ReadOnly Property EixoY_gfc() As JoinCondition 
			Get
				If _EixoY_gfc_J Is Nothing Then
					_EixoY_gfc_J = TearOff.EixoY_gfc
				End If
				Return _EixoY_gfc_J
			End Get
		End Property

		Public ReadOnly Property EixoValor_gfc() As JoinCondition 
			Get
				If _EixoValor_gfc_J Is Nothing Then
					_EixoValor_gfc_J = TearOff.EixoValor_gfc
				End If
				Return _EixoValor_gfc_J
			End Get
		End Property

		Public ReadOnly Property IntExtCons_gfc() As JoinCondition 
			Get
				If _IntExtCons_gfc_J Is Nothing Then
					_IntExtCons_gfc_J = TearOff.IntExtCons_gfc
				End If
				Return _IntExtCons_gfc_J
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_gfc() As JoinCondition 
			Get
				If _IntExtEstrut_gfc_J Is Nothing Then
					_IntExtEstrut_gfc_J = TearOff.IntExtEstrut_gfc
				End If
				Return _IntExtEstrut_gfc_J
			End Get
		End Property

		Public ReadOnly Property Titulo_gfc() As JoinCondition 
			Get
				If _Titulo_gfc_J Is Nothing Then
					_Titulo_gfc_J = TearOff.Titulo_gfc
				End If
				Return _Titulo_gfc_J
			End Get
		End Property

		#Region "JoinClause TearOff's"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, it first looks up an existing condition by
		''' column name. Repeated reads, even through different JoinClause wrappers, therefore
		''' return one shared condition.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Private _clause As JoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumEtc_gfc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumEtc_gfc) Then
						where = _clause.JoinConditions(ColumnNames.NumEtc_gfc)
					Else
						where = New JoinCondition(ColumnNames.NumEtc_gfc, Parameters.NumEtc_gfc, "", WhereParameter.Operand.Equal, False, Nothing, "GraficoConfig")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCons_gfc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumCons_gfc) Then
						where = _clause.JoinConditions(ColumnNames.NumCons_gfc)
					Else
						where = New JoinCondition(ColumnNames.NumCons_gfc, Parameters.NumCons_gfc, "", WhereParameter.Operand.Equal, False, Nothing, "GraficoConfig")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEcg_gfc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumEcg_gfc) Then
						where = _clause.JoinConditions(ColumnNames.NumEcg_gfc)
					Else
						where = New JoinCondition(ColumnNames.NumEcg_gfc, Parameters.NumEcg_gfc, "", WhereParameter.Operand.Equal, False, Nothing, "GraficoConfig")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property EixoX_gfc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.EixoX_gfc) Then
						where = _clause.JoinConditions(ColumnNames.EixoX_gfc)
					Else
						where = New JoinCondition(ColumnNames.EixoX_gfc, Parameters.EixoX_gfc, "", WhereParameter.Operand.Equal, False, Nothing, "GraficoConfig")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property EixoY_gfc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.EixoY_gfc) Then
						where = _clause.JoinConditions(ColumnNames.EixoY_gfc)
					Else
						where = New JoinCondition(ColumnNames.EixoY_gfc, Parameters.EixoY_gfc, "", WhereParameter.Operand.Equal, False, Nothing, "GraficoConfig")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property EixoValor_gfc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.EixoValor_gfc) Then
						where = _clause.JoinConditions(ColumnNames.EixoValor_gfc)
					Else
						where = New JoinCondition(ColumnNames.EixoValor_gfc, Parameters.EixoValor_gfc, "", WhereParameter.Operand.Equal, False, Nothing, "GraficoConfig")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExtCons_gfc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.IntExtCons_gfc) Then
						where = _clause.JoinConditions(ColumnNames.IntExtCons_gfc)
					Else
						where = New JoinCondition(ColumnNames.IntExtCons_gfc, Parameters.IntExtCons_gfc, "", WhereParameter.Operand.Equal, False, Nothing, "GraficoConfig")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExtEstrut_gfc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.IntExtEstrut_gfc) Then
						where = _clause.JoinConditions(ColumnNames.IntExtEstrut_gfc)
					Else
						where = New JoinCondition(ColumnNames.IntExtEstrut_gfc, Parameters.IntExtEstrut_gfc, "", WhereParameter.Operand.Equal, False, Nothing, "GraficoConfig")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Titulo_gfc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Titulo_gfc) Then
						where = _clause.JoinConditions(ColumnNames.Titulo_gfc)
					Else
						where = New JoinCondition(ColumnNames.Titulo_gfc, Parameters.Titulo_gfc, "", WhereParameter.Operand.Equal, False, Nothing, "GraficoConfig")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		End Class
		#End Region
		
	End Class

	''' <summary>
	''' Shadows the base indexer so that it returns a JoinClause wrapper instead of the raw
	''' JoinParameter. An alias that is not present yields Nothing, so callers must check before
	''' using the result.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' Creates a new wrapper around the stored JoinParameter on each lookup. Two
					' lookups of the same alias give different JoinClause objects that share the
					' same underlying conditions.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class
	
	#End Region
	
	Private _joins As JoinsProxy = Nothing
	
	#Region "Join Functions"
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created and passed to Query.SetJoins only on the first read. Later
			' reads return the same proxy without calling SetJoins again.
			If _joins Is Nothing Then
				
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
    End Property
    
    #End Region	

        ''' <summary>
        ''' Currently only checks for null fields. Any exception is rethrown with Throw, which keeps
        ''' its original stack trace for the caller.
        ''' </summary>
        Private Sub ValidaDados(ByVal objGraficoConfigInfo As GraficoConfigInfo)
            Try
                ValidaDadosNotNull(objGraficoConfigInfo)

            Catch ex As Exception
                Throw
            End Try
        End Sub

        'Métodos sempre usados

        Private Sub ValidaDELETE(ByVal IntExtCons_gfc As Byte, ByVal IntExtEstrut_gfc As Byte, ByVal NumCons_gfc As Integer, ByVal NumEcg_gfc As Integer, ByVal NumEtc_gfc As Integer)

        End Sub

        Private Sub ValidaDadosNotNull(ByVal objGraficoConfigInfo As GraficoConfigInfo)
            ' Collects the name of each null field followed by a comma. For example, if EixoX_gfc
            ' and Titulo_gfc are Nothing, the message argument is "EixoX_gfc,Titulo_gfc,".
            Dim strCamposNulos As String = ""
            Try

                ' Only the four String fields are checked, and only for Nothing. An empty string
                ' passes this check.
                If (objGraficoConfigInfo.EixoX_gfc Is Nothing) Then
                    strCamposNulos &= "EixoX_gfc,"
                End If
                If (objGraficoConfigInfo.EixoY_gfc Is Nothing) Then
                    strCamposNulos &= "EixoY_gfc,"
                End If
                If (objGraficoConfigInfo.EixoValor_gfc Is Nothing) Then
                    strCamposNulos &= "EixoValor_gfc,"
                End If
                If (objGraficoConfigInfo.Titulo_gfc Is Nothing) Then
                    strCamposNulos &= "Titulo_gfc,"
                End If

                If (strCamposNulos <> "") Then
                    Throw New ExceptionValoresInvalidos("", strCamposNulos)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Adds or updates within the loaded recordset. When rows exist, FindByPrimaryKey runs
        ''' first, and a new row is added only if the view ends at EOF. Otherwise the nine
        ''' assignments below overwrite the row where the cursor stopped. With no rows loaded, a new
        ''' row is always added.
        ''' </summary>
        Public Overloads Sub AddNew(ByVal objGraficoConfigInfo As GraficoConfigInfo)
            Try
                'VALIDAÇÃO
                ValidaDados(objGraficoConfigInfo)

                If (Me.RowCount <> 0) Then
                    FindByPrimaryKey(objGraficoConfigInfo)
                    If Me.DefaultView.EOF Then
                        MyBase.AddNew()
                    End If
                Else
                    MyBase.AddNew()
                End If

                ' All nine columns are written, including the five key columns, so an updated row
                ' keeps the same key only if the Info carries the same key values.
                Me.NumEtc_gfc = objGraficoConfigInfo.NumEtc_gfc
                Me.NumCons_gfc = objGraficoConfigInfo.NumCons_gfc
                Me.NumEcg_gfc = objGraficoConfigInfo.NumEcg_gfc
                Me.EixoX_gfc = objGraficoConfigInfo.EixoX_gfc
                Me.EixoY_gfc = objGraficoConfigInfo.EixoY_gfc
                Me.EixoValor_gfc = objGraficoConfigInfo.EixoValor_gfc
                Me.IntExtCons_gfc = objGraficoConfigInfo.IntExtCons_gfc
                Me.IntExtEstrut_gfc = objGraficoConfigInfo.IntExtEstrut_gfc
                Me.Titulo_gfc = objGraficoConfigInfo.Titulo_gfc

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Rejects the Info before any database work if one of its string fields is Nothing.
        ''' Otherwise the Info goes unchanged to the base Insert.
        ''' </summary>
        Public Overloads Sub Insert(ByVal objGraficoConfigInfo As GraficoConfigInfo)
            Try
                'VALIDAÇÃO
                ValidaDados(objGraficoConfigInfo)
                MyBase.Insert(objGraficoConfigInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Applies the same null check as Insert before the base class updates the row.
        ''' </summary>
        Public Overloads Sub Alter(ByVal objGraficoConfigInfo As GraficoConfigInfo)
            Try
                'VALIDAÇÃO
                ValidaDados(objGraficoConfigInfo)

                MyBase.Alter(objGraficoConfigInfo)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds an Info holding only the five key values and leaves the other fields at their
        ''' defaults. It then defers to the Info overload, which needs only the key.
        ''' </summary>
        Public Overloads Sub Delete(ByVal IntExtCons_gfc As Byte, ByVal IntExtEstrut_gfc As Byte, ByVal NumCons_gfc As Integer, ByVal NumEcg_gfc As Integer, ByVal NumEtc_gfc As Integer)
            Try
                'Validações
                ValidaDELETE(IntExtCons_gfc, IntExtEstrut_gfc, NumCons_gfc, NumEcg_gfc, NumEtc_gfc)

                Dim objGraficoConfigInfo As GraficoConfigInfo = New GraficoConfigInfo

                objGraficoConfigInfo.NumEtc_gfc = NumEtc_gfc
                objGraficoConfigInfo.NumCons_gfc = NumCons_gfc
                objGraficoConfigInfo.NumEcg_gfc = NumEcg_gfc
                objGraficoConfigInfo.IntExtCons_gfc = IntExtCons_gfc
                objGraficoConfigInfo.IntExtEstrut_gfc = IntExtEstrut_gfc
                Me.Delete(objGraficoConfigInfo)

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' First deletes through the base class. If rows are loaded, it then removes the matching
        ''' row from the local recordset as well, so the in-memory view matches the database. The
        ''' saved position and filter are restored afterwards.
        ''' </summary>
        Public Overloads Sub Delete(ByVal objGraficoConfigInfo As GraficoConfigInfo)
            Dim objGraficoConfig As GraficoConfig = New GraficoConfig
            Try
                'Valida
                ValidaDELETE(objGraficoConfigInfo.IntExtCons_gfc, objGraficoConfigInfo.IntExtEstrut_gfc, objGraficoConfigInfo.NumCons_gfc, objGraficoConfigInfo.NumEcg_gfc, objGraficoConfigInfo.NumEtc_gfc)
                'Executa o delete
                MyBase.Delete(objGraficoConfigInfo)

                ' When no rows are loaded there is nothing to find locally. Exit Try leaves the
                ' block and skips the find, the local delete and the restore of position.
                If (Me.RowCount = 0) Then
                    Exit Try
                End If

                Me.ArmazenarPosicaoEFiltro()

                ' Copies only the key fields into a separate Info, so FindByPrimaryKey searches by
                ' key alone.
                Dim objGraficoConfigInfoFind As GraficoConfigInfo = New GraficoConfigInfo

                objGraficoConfigInfoFind.NumEtc_gfc = objGraficoConfigInfo.NumEtc_gfc
                objGraficoConfigInfoFind.NumCons_gfc = objGraficoConfigInfo.NumCons_gfc
                objGraficoConfigInfoFind.NumEcg_gfc = objGraficoConfigInfo.NumEcg_gfc
                objGraficoConfigInfoFind.IntExtCons_gfc = objGraficoConfigInfo.IntExtCons_gfc
                objGraficoConfigInfoFind.IntExtEstrut_gfc = objGraficoConfigInfo.IntExtEstrut_gfc
                Me.FindByPrimaryKey(objGraficoConfigInfoFind)

                If Not Me.DefaultView.EOF Then
                    ' Deletes only the current row and then accepts that single change locally.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Returns a new Info filled from the current row, so later cursor moves or edits to the
        ''' entity do not alter it.
        ''' </summary>
        Public Function GetInfoData() As GraficoConfigInfo
            Dim objInfoData As GraficoConfigInfo = New GraficoConfigInfo

            ' The fields are copied unless the view is at BOF or EOF, which in ADO means it has
            ' no current row. In that case an Info with default values is returned.
            If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
                objInfoData.NumEtc_gfc = Me.NumEtc_gfc
                objInfoData.NumCons_gfc = Me.NumCons_gfc
                objInfoData.NumEcg_gfc = Me.NumEcg_gfc
                objInfoData.EixoX_gfc = Me.EixoX_gfc
                objInfoData.EixoY_gfc = Me.EixoY_gfc
                objInfoData.EixoValor_gfc = Me.EixoValor_gfc
                objInfoData.IntExtCons_gfc = Me.IntExtCons_gfc
                objInfoData.IntExtEstrut_gfc = Me.IntExtEstrut_gfc
                objInfoData.Titulo_gfc = Me.Titulo_gfc

            End If

            Return objInfoData
        End Function

End Class
