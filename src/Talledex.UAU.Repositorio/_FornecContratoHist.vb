' Maps the FornecContratoHist table onto a SqlClientEntity recordset and builds the SQL for it;
' all four of its columns are also the key fields. Typed and string properties read and write the
' current row through GetField and the per-entity fields object. Where, Aggregate and Joins lazily
' create helper clauses that register parameters on the entity's Query. Insert and delete commands
' are built from the Parameters factory in one fixed column order. The Info-based AddNew, Insert,
' Alter and Delete call ValidaDados or ValidaDELETE before handing off to the base class. Delete
' also removes the matching row from the loaded recordset.
Option Strict Off
Option Explicit On
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Abstract base for the entity. It keeps one lazily built WhereClause, AggregateClause and
''' JoinsProxy per instance, plus one MyFields object whose Field slots are passed to GetField on
''' every property access.
''' </summary>
Public MustInherit Class _FornecContratoHist
	Inherits SqlClientEntity

#Region " Constructor "

	Public Sub New()
		' QuerySource is the single place the table name is set. LoadAll, LoadByPrimaryKey, the
		' insert and delete text, and every WhereParameter registration read it, so it must be
		' assigned before any of them run.
		Me.QuerySource = "FornecContratoHist"
	End Sub

#End Region

#Region " AddNew "

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#End Region

#Region " LoadAll "

	Public Function LoadAll() As Boolean
		Dim parameters As ListDictionary = Nothing
		' A Nothing parameter list means the statement is sent with no bound values and returns
		' every row of the table.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters)
	End Function

#End Region

#Region " LoadByPrimaryKey "

	''' <summary>
	''' The four arguments come in the order CodCont, CodPes, Empresa, NumHistCont, but they are
	''' added to the dictionary in CodPes, Empresa, CodCont, NumHistCont order. That dictionary
	''' order is the order the bound values and their declarations take.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodCont_FornContHist As Integer, ByVal CodPes_FornContHist As Integer, ByVal Empresa_FornContHist As Short, ByVal NumHistCont_FornContHist As Integer) As Boolean
		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		parameters.Add(_FornecContratoHist.Parameters.CodPes_FornContHist, CodPes_FornContHist)
		parameters.Add(_FornecContratoHist.Parameters.Empresa_FornContHist, Empresa_FornContHist)
		parameters.Add(_FornecContratoHist.Parameters.CodCont_FornContHist, CodCont_FornContHist)
		parameters.Add(_FornecContratoHist.Parameters.NumHistCont_FornContHist, NumHistCont_FornContHist)
		' The statement starts with whatever CriaDeclaracaoParametros produces from the same
		' dictionary, so the declarations and the bound values come from one source.
		Dim strsql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' At this point wherePrimaryKey is still the empty string, so the text ends with "WHERE ".
		' The key condition is appended only in the LoadFromSql call below, after
		' GetWherePrimaryKey has filled it.
		strsql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

		wherePrimaryKey = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strsql + wherePrimaryKey, parameters)
	End Function

#End Region

#Region " ColumnNamesCOM "

	''' <summary>
	''' Holds one FornecContratoHistColumnNames per entity, created on the first ColumnNamesCOM call
	''' and returned on every later call.
	''' </summary>
	Dim tr As FornecContratoHistColumnNames
	Public Function ColumnNamesCOM() As FornecContratoHistColumnNames
		If (tr Is Nothing) Then
			tr = new FornecContratoHistColumnNames
		End If
		Return tr
	End Function

#End Region

#Region " ColumnNames "

	''' <summary>
	''' Column-name constants used by the properties, the where and aggregate parameters, and
	''' IsColumnNull and SetColumnNull. It is hidden from COM, and FornecContratoHistColumnNames
	''' exposes the same strings to COM callers.
	''' </summary>
	<ComVisibleAttribute(False)> Public Class ColumnNames

		Public Const CodPes_FornContHist As String = "CodPes_FornContHist"
		Public Const Empresa_FornContHist As String = "Empresa_FornContHist"
		Public Const CodCont_FornContHist As String = "CodCont_FornContHist"
		Public Const NumHistCont_FornContHist As String = "NumHistCont_FornContHist"


	End Class

#End Region

#Region " Properties "

       ''' <summary>
       ''' Each typed property passes GetField both the cached Field slot and the column name, then
       ''' reads or writes through the base typed accessor. The Short property Empresa uses GetShort
       ''' and SetShort, and the others use the Integer pair.
       ''' </summary>
       Public Overridable Property CodPes_FornContHist As Integer
           Get
               Return MyBase.GetInteger(GetField(fields.CodPes_FornContHist, ColumnNames.CodPes_FornContHist))
           End Get
           Set(value As Integer)
               MyBase.SetInteger(GetField(fields.CodPes_FornContHist, ColumnNames.CodPes_FornContHist), value)
           End Set
       End Property

       Public Overridable Property Empresa_FornContHist As Short
           Get
               Return MyBase.GetShort(GetField(fields.Empresa_FornContHist, ColumnNames.Empresa_FornContHist))
           End Get
           Set(value As Short)
               MyBase.SetShort(GetField(fields.Empresa_FornContHist, ColumnNames.Empresa_FornContHist), value)
           End Set
       End Property

       Public Overridable Property CodCont_FornContHist As Integer
           Get
               Return MyBase.GetInteger(GetField(fields.CodCont_FornContHist, ColumnNames.CodCont_FornContHist))
           End Get
           Set(value As Integer)
               MyBase.SetInteger(GetField(fields.CodCont_FornContHist, ColumnNames.CodCont_FornContHist), value)
           End Set
       End Property

       Public Overridable Property NumHistCont_FornContHist As Integer
           Get
               Return MyBase.GetInteger(GetField(fields.NumHistCont_FornContHist, ColumnNames.NumHistCont_FornContHist))
           End Get
           Set(value As Integer)
               MyBase.SetInteger(GetField(fields.NumHistCont_FornContHist, ColumnNames.NumHistCont_FornContHist), value)
           End Set
       End Property

       ''' <summary>
       ''' String view of CodPes. The getter returns String.Empty when the column is null. The
       ''' setter treats String.Empty as a request to null the column, and any other text goes
       ''' through SetIntegerAsString and then the typed setter. For example "15" stores 15, and ""
       ''' nulls the column.
       ''' </summary>
       Public Overridable Property s_CodPes_FornContHist As String
           Get
               If MyBase.IsColumnNull(ColumnNames.CodPes_FornContHist) Then
                   Return String.Empty
               Else
                   Return MyBase.GetIntegerAsString(GetField(fields.CodPes_FornContHist, ColumnNames.CodPes_FornContHist))
               End If
           End Get
           Set(value As String)
               If System.String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.CodPes_FornContHist)
               Else
                   CodPes_FornContHist = MyBase.SetIntegerAsString(value)
               End If
           End Set
       End Property

       ''' <summary>
       ''' Same pattern as s_CodPes but with the Short conversions. The parsed value must fit the
       ''' Short property type.
       ''' </summary>
       Public Overridable Property s_Empresa_FornContHist As String
           Get
               If MyBase.IsColumnNull(ColumnNames.Empresa_FornContHist) Then
                   Return String.Empty
               Else
                   Return MyBase.GetShortAsString(GetField(fields.Empresa_FornContHist, ColumnNames.Empresa_FornContHist))
               End If
           End Get
           Set(value As String)
               If System.String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.Empresa_FornContHist)
               Else
                   Empresa_FornContHist = MyBase.SetShortAsString(value)
               End If
           End Set
       End Property

       ''' <summary>
       ''' String view of CodCont. An empty string nulls the column, and any other text is converted
       ''' with SetIntegerAsString before it is assigned.
       ''' </summary>
       Public Overridable Property s_CodCont_FornContHist As String
           Get
               If MyBase.IsColumnNull(ColumnNames.CodCont_FornContHist) Then
                   Return String.Empty
               Else
                   Return MyBase.GetIntegerAsString(GetField(fields.CodCont_FornContHist, ColumnNames.CodCont_FornContHist))
               End If
           End Get
           Set(value As String)
               If System.String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.CodCont_FornContHist)
               Else
                   CodCont_FornContHist = MyBase.SetIntegerAsString(value)
               End If
           End Set
       End Property

       ''' <summary>
       ''' String view of NumHistCont. It follows the same rule: String.Empty maps to a null column
       ''' in both directions.
       ''' </summary>
       Public Overridable Property s_NumHistCont_FornContHist As String
           Get
               If MyBase.IsColumnNull(ColumnNames.NumHistCont_FornContHist) Then
                   Return String.Empty
               Else
                   Return MyBase.GetIntegerAsString(GetField(fields.NumHistCont_FornContHist, ColumnNames.NumHistCont_FornContHist))
               End If
           End Get
           Set(value As String)
               If System.String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.NumHistCont_FornContHist)
               Else
                   NumHistCont_FornContHist = MyBase.SetIntegerAsString(value)
               End If
           End Set
       End Property

#End Region

#Region " Where Clause "

	''' <summary>
	''' Creates the WhereClause on first access and then returns the same instance, so the
	''' parameters it caches last for the life of the entity until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Built on first access like Where. The one AggregateClause keeps its cached
	''' AggregateParameters between calls.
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
	''' Builds equality filters on the entity's Query. Each column property hands back the same
	''' WhereParameter on every read until WhereClauseReset runs.
	''' </summary>
	<ComVisibleAttribute(False)> Public Class WhereClause

#Region "TearOff's class"

		''' <summary>
		''' Every property read on this class builds a new WhereParameter with Operand.Equal and
		''' registers it on the Query under QuerySource. Reading one property twice here therefore
		''' adds two filters, and the cached properties of WhereClause exist to avoid that.
		''' </summary>
		<ComVisibleAttribute(False)> public class TearOffWhereParameter

			public Sub New(ByVal clause As WhereClause)
				Me.clause = clause
			End Sub

		''' <summary>
		''' Pairs the column name with a fresh Parameters.CodPes_FornContHist object, registers the
		''' pair, and returns it so the caller can set its value.
		''' </summary>
		Public ReadOnly Property CodPes_FornContHist() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_FornContHist, Parameters.CodPes_FornContHist, WhereParameter.Operand.Equal)
				Me.clause._entity.Query.AddWhereParemeter(Me.clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_FornContHist() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_FornContHist, Parameters.Empresa_FornContHist, WhereParameter.Operand.Equal)
				Me.clause._entity.Query.AddWhereParemeter(Me.clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodCont_FornContHist() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCont_FornContHist, Parameters.CodCont_FornContHist, WhereParameter.Operand.Equal)
				Me.clause._entity.Query.AddWhereParemeter(Me.clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumHistCont_FornContHist() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumHistCont_FornContHist, Parameters.NumHistCont_FornContHist, WhereParameter.Operand.Equal)
				Me.clause._entity.Query.AddWhereParemeter(Me.clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

			Private clause As WhereClause
		End Class

		''' <summary>
		''' Created once per WhereClause and tied to it. Its properties reach the entity through
		''' clause._entity.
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

#End Region

		''' <summary>
		''' The cached fields and the Query's registered parameters must be cleared together.
		''' Clearing only the fields would let the next property read register a second filter next
		''' to the old one still in the Query.
		''' </summary>
		Public Sub WhereClauseReset()

		' After these are set to Nothing, the next read of a column property goes back through
		' TearOff and registers a new parameter.
		CodPes_FornContHist_W = Nothing
		Empresa_FornContHist_W = Nothing
		CodCont_FornContHist_W = Nothing
		NumHistCont_FornContHist_W = Nothing

			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' The first read registers a WhereParameter through TearOff and caches it, and later reads
		''' return the cached object. For example, two reads of CodPes_FornContHist add one filter,
		''' not two.
		''' </summary>
		Public ReadOnly Property CodPes_FornContHist() As WhereParameter
			Get
				If CodPes_FornContHist_W Is Nothing Then
					CodPes_FornContHist_W = TearOff.CodPes_FornContHist
				End If
				Return CodPes_FornContHist_W
			End Get
		End Property

		Public ReadOnly Property Empresa_FornContHist() As WhereParameter
			Get
				If Empresa_FornContHist_W Is Nothing Then
					Empresa_FornContHist_W = TearOff.Empresa_FornContHist
				End If
				Return Empresa_FornContHist_W
			End Get
		End Property

		Public ReadOnly Property CodCont_FornContHist() As WhereParameter
			Get
				If CodCont_FornContHist_W Is Nothing Then
					CodCont_FornContHist_W = TearOff.CodCont_FornContHist
				End If
				Return CodCont_FornContHist_W
			End Get
		End Property

		Public ReadOnly Property NumHistCont_FornContHist() As WhereParameter
			Get
				If NumHistCont_FornContHist_W Is Nothing Then
					NumHistCont_FornContHist_W = TearOff.NumHistCont_FornContHist
				End If
				Return NumHistCont_FornContHist_W
			End Get
		End Property

		Private CodPes_FornContHist_W As WhereParameter = Nothing
		Private Empresa_FornContHist_W As WhereParameter = Nothing
		Private CodCont_FornContHist_W As WhereParameter = Nothing
		Private NumHistCont_FornContHist_W As WhereParameter = Nothing

		''' <summary>
		''' Typed as BusinessEntity rather than this class, so the clause only uses Query and
		''' QuerySource from it.
		''' </summary>
		Private _entity As BusinessEntity

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

	End Class


	''' <summary>
	''' Same lazy, cached pattern as WhereClause, but for AggregateParameters. These are registered
	''' with AddAggregateParameter, which takes no QuerySource.
	''' </summary>
	<ComVisibleAttribute(False)> Public Class AggregateClause

#Region "TearOff's class"

			''' <summary>
			''' Each read here builds and registers a new AggregateParameter. The cached properties
			''' of AggregateClause call it at most once per column between resets.
			''' </summary>
			<ComVisibleAttribute(False)> Public class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me.clause = clause
				End Sub



			Public ReadOnly Property CodPes_FornContHist() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_FornContHist, Parameters.CodPes_FornContHist)
					Me.clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_FornContHist() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_FornContHist, Parameters.Empresa_FornContHist)
					Me.clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCont_FornContHist() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCont_FornContHist, Parameters.CodCont_FornContHist)
					Me.clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumHistCont_FornContHist() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumHistCont_FornContHist, Parameters.NumHistCont_FornContHist)
					Me.clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private clause As AggregateClause
		End Class

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

#End Region

		''' <summary>
		''' Clears the four cached aggregate parameters and flushes the Query's aggregate list, so
		''' the next property read starts a new registration.
		''' </summary>
		Public Sub AggregateClauseReset()

		CodPes_FornContHist_W = Nothing
		Empresa_FornContHist_W = Nothing
		CodCont_FornContHist_W = Nothing
		NumHistCont_FornContHist_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' Returns the cached parameter. Only when that is Nothing does it register one through
		''' TearOff.
		''' </summary>
		Public ReadOnly Property CodPes_FornContHist() As AggregateParameter
			Get
				If CodPes_FornContHist_W Is Nothing Then
					CodPes_FornContHist_W = TearOff.CodPes_FornContHist
				End If
				Return CodPes_FornContHist_W
			End Get
		End Property

		Public ReadOnly Property Empresa_FornContHist() As AggregateParameter
			Get
				If Empresa_FornContHist_W Is Nothing Then
					Empresa_FornContHist_W = TearOff.Empresa_FornContHist
				End If
				Return Empresa_FornContHist_W
			End Get
		End Property

		Public ReadOnly Property CodCont_FornContHist() As AggregateParameter
			Get
				If CodCont_FornContHist_W Is Nothing Then
					CodCont_FornContHist_W = TearOff.CodCont_FornContHist
				End If
				Return CodCont_FornContHist_W
			End Get
		End Property

		Public ReadOnly Property NumHistCont_FornContHist() As AggregateParameter
			Get
				If NumHistCont_FornContHist_W Is Nothing Then
					NumHistCont_FornContHist_W = TearOff.NumHistCont_FornContHist
				End If
				Return NumHistCont_FornContHist_W
			End Get
		End Property

		Private CodPes_FornContHist_W As AggregateParameter = Nothing
		Private Empresa_FornContHist_W As AggregateParameter = Nothing
		Private CodCont_FornContHist_W As AggregateParameter = Nothing
		Private NumHistCont_FornContHist_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

	End Class

#End Region

#Region " Parameters "

   ''' <summary>
   ''' Factory for the ADODB parameters of the four columns. Each getter calls CriaADODBAParameter
   ''' on every access, passing the "@"-prefixed name, the SQL type (SmallInt for Empresa, Int for
   ''' the rest) and size 0.
   ''' </summary>
   <ComVisibleAttribute(False)> Public Class Parameters

			Public Shared ReadOnly Property CodPes_FornContHist As UAUADODB.Parameter
				Get
					' The "@" prefix matters. GetInsertCommand and AddJoinCondition strip it to
					' get the bare column name.
					Return UAUADODBUtil.CriaADODBAParameter("@CodPes_FornContHist", System.Data.SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Empresa_FornContHist As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Empresa_FornContHist", System.Data.SqlDbType.SmallInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property CodCont_FornContHist As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@CodCont_FornContHist", System.Data.SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property NumHistCont_FornContHist As UAUADODB.Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumHistCont_FornContHist", System.Data.SqlDbType.Int, 0)
				End Get
			End Property


	End Class

#End Region

#Region " GetInsertCommand "

	''' <summary>
	''' Column and value lists come from the parameters that CreateParameters appended. The command
	''' follows that order (CodPes, Empresa, CodCont, NumHistCont), and the values are bound to the
	''' "?" placeholders by position.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass()
		Dim strInsert As New Text.StringBuilder()
		Dim strValues As New Text.StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		Dim p As UAUADODB.Parameter
		' Each parameter adds "[name]," to the column list and "?," to the value list. With four
		' parameters the lists become
		' "[CodPes_FornContHist],[Empresa_FornContHist],[CodCont_FornContHist],[NumHistCont_FornContHist],"
		' and "?,?,?,?,".
		For Each p In cmd.Parameters
			strInsert.Append("[")
			strInsert.Append(p.Name.Replace("@", ""))
			strInsert.Append("],")

			strValues.Append("?,")
		Next

		' ToString(0, Length - 1) cuts the trailing comma from each list. This relies on
		' CreateParameters having appended at least one parameter, because an empty builder would
		' give a length of -1.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
						Me.QuerySource, strInsert.ToString(0, strInsert.Length - 1), strValues.ToString(0, strValues.Length - 1))

		Return cmd
	End Function

#End Region

#Region " GetUpdateCommand "

	''' <summary>
	''' Uses the same parameter order as insert. The SET and WHERE text comes from the base
	''' GetSQLUpdate, working from the parameters already on the command.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

#End Region

#Region " GetDeleteCommand "

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strsql As New System.Text.StringBuilder()

		Dim cmd As UAUADODB.Command = New CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' The four key parameters are appended in the same order CreateParameters uses.
		cmd.Parameters.Append(_FornecContratoHist.Parameters.CodPes_FornContHist)
		cmd.Parameters.Append(_FornecContratoHist.Parameters.Empresa_FornContHist)
		cmd.Parameters.Append(_FornecContratoHist.Parameters.CodCont_FornContHist)
		cmd.Parameters.Append(_FornecContratoHist.Parameters.NumHistCont_FornContHist)

		' The command text starts with the declarations built from these parameters. The DELETE
		' statement, restricted by the base GetWherePrimaryKey condition, is appended after them.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd

	End Function

#End Region

#Region " CreateParameters "

		''' <summary>
		''' Single source of the column order shared by the insert and update commands. Adding a
		''' column here changes the insert column list and placeholder count together.
		''' </summary>
		Private sub CreateParameters(ByVal cmd As UAUADODB.Command)

			cmd.Parameters.Append(_FornecContratoHist.Parameters.CodPes_FornContHist)
			cmd.Parameters.Append(_FornecContratoHist.Parameters.Empresa_FornContHist)
			cmd.Parameters.Append(_FornecContratoHist.Parameters.CodCont_FornContHist)
			cmd.Parameters.Append(_FornecContratoHist.Parameters.NumHistCont_FornContHist)

		End Sub

#End Region

#Region " Get"

	''' <summary>
	''' Names the four key columns for the base class, listed as CodCont, CodPes, Empresa,
	''' NumHistCont. This differs from the order the parameters are appended.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() as string()
				return new string()  {"CodCont_FornContHist","CodPes_FornContHist","Empresa_FornContHist","NumHistCont_FornContHist"}
	End Function

	''' <summary>
	''' The cursor is positioned by rewinding and stepping forward, so the cost grows with
	''' Index. An Index of 0 or less stays at the first row. An Index at or beyond RowCount
	''' steps RowCount - 1 times. With 3 rows, Index 2 means two MoveNext calls from the
	''' start.
	''' </summary>
	Public Sub Item( ByVal  Index As Int32)
		' The check also covers an empty recordset. With RowCount 0, any Index of 0 or more lands
		' here, and the loop from 0 to -2 runs no steps, so only Rewind happens.
		If (Index >= RowCount) Then
			Rewind
			Dim i As Integer
			For i = 0 To RowCount - 2
				MoveNext
			Next
			Return
		End If

		If (Index <= 0) Then
			Rewind
			Return
		End If

		Rewind
		Dim j As Integer
		For j = 0 To Index - 1
			MoveNext
		Next

	End Sub
#End Region

#Region " Joins "

		''' <summary>
		''' Wraps one JoinParameter from the Query's join list and exposes one JoinCondition per
		''' column. New conditions are created against the FornecContratoHist table.
		''' </summary>
		<ComVisibleAttribute(False)> Public class JoinClause

#Region "TearOff's class"

			''' <summary>
			''' Each property looks up the column name in the JoinParameter's JoinConditions. It
			''' returns the existing condition if present and otherwise creates an equality
			''' condition and adds it, so one JoinParameter never holds two conditions for the same
			''' column.
			''' </summary>
			<ComVisibleAttribute(False)> public class TearOffJoinParameter

				Public Sub New(ByVal clause As JoinParameter)
					Me.clause = clause
				End Sub

			Public ReadOnly Property CodPes_FornContHist() As JoinCondition
				Get
					Dim where As JoinCondition
					' The dictionary key is the bare column name. That matches what
					' AddJoinCondition produces when no FromJoinClause is given, so both paths can
					' find the same entry.
					If clause.JoinConditions.ContainsKey("CodPes_FornContHist") Then
						where = clause.JoinConditions("CodPes_FornContHist")
					Else
						where = New JoinCondition("CodPes_FornContHist", Parameters.CodPes_FornContHist, "", WhereParameter.Operand.Equal, False, Nothing, "FornecContratoHist")
						clause.AddJoinCondition(where)
					End If

					return where

				End Get
			End Property

			Public ReadOnly Property Empresa_FornContHist() As JoinCondition
				Get
					Dim where As JoinCondition
					If clause.JoinConditions.ContainsKey("Empresa_FornContHist") Then
						where = clause.JoinConditions("Empresa_FornContHist")
					Else
						where = New JoinCondition("Empresa_FornContHist", Parameters.Empresa_FornContHist, "", WhereParameter.Operand.Equal, False, Nothing, "FornecContratoHist")
						clause.AddJoinCondition(where)
					End If

					return where

				End Get
			End Property

			Public ReadOnly Property CodCont_FornContHist() As JoinCondition
				Get
					Dim where As JoinCondition
					If clause.JoinConditions.ContainsKey("CodCont_FornContHist") Then
						where = clause.JoinConditions("CodCont_FornContHist")
					Else
						where = New JoinCondition("CodCont_FornContHist", Parameters.CodCont_FornContHist, "", WhereParameter.Operand.Equal, False, Nothing, "FornecContratoHist")
						clause.AddJoinCondition(where)
					End If

					return where

				End Get
			End Property

			Public ReadOnly Property NumHistCont_FornContHist() As JoinCondition
				Get
					Dim where As JoinCondition
					If clause.JoinConditions.ContainsKey("NumHistCont_FornContHist") Then
						where = clause.JoinConditions("NumHistCont_FornContHist")
					Else
						where = New JoinCondition("NumHistCont_FornContHist", Parameters.NumHistCont_FornContHist, "", WhereParameter.Operand.Equal, False, Nothing, "FornecContratoHist")
						clause.AddJoinCondition(where)
					End If

					return where

				End Get
			End Property


			Private clause As JoinParameter
		End Class

		''' <summary>
		''' A JoinClause owns no join data of its own. Conditions and result columns live in the
		''' JoinParameter passed in, and the clause only caches references to them.
		''' </summary>
		Public sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		end sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter
#End Region

			''' <summary>
			''' Result columns are recorded on the underlying JoinParameter as columns from the
			''' joined table.
			''' </summary>
			Public Sub AddResultColumn(ColumnName As string)
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub

			Public Sub ClearResultColumn()
				_joinparameter.ClearResultColumnFromJoinedTable()
			End Sub

			''' <summary>
			''' Empties the shared conditions dictionary and drops the four cached conditions
			''' together. Otherwise a cached property would keep returning a condition no longer in
			''' the dictionary.
			''' </summary>
			Protected Sub ClearJoinConditions()

				_joinparameter.JoinConditions.Clear()
				_CodPes_FornContHist_J = Nothing
				_Empresa_FornContHist_J = Nothing
				_CodCont_FornContHist_J = Nothing
				_NumHistCont_FornContHist_J = Nothing

			End Sub

		Private _joinparameter As JoinParameter

		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim jc As JoinCondition
			Dim joinAlias As String

			If FromJoinClause Is Nothing Then
				joinAlias = ColumnParameter.Name.Replace("@", "")
			Else
				joinAlias = "[" & FromJoinClause._joinparameter.JoinedAlias &  "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If Not _joinparameter.JoinConditions.ContainsKey(joinAlias) Then
				jc = New JoinCondition(joinAlias, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)
			Else
				jc = _joinparameter.JoinConditions(joinAlias)
			End If

			Return jc
		End Function

			''' <summary>
			''' The first read gets the condition through TearOff, which finds it or creates it in
			''' the dictionary. The result is kept in _CodPes_FornContHist_J for later reads on this
			''' JoinClause.
			''' </summary>
			Public ReadOnly Property CodPes_FornContHist() As JoinCondition
				Get
					if Not _CodPes_FornContHist_J Is Nothing
						Return _CodPes_FornContHist_J
					End If

					_CodPes_FornContHist_J = TearOff.CodPes_FornContHist
					Return _CodPes_FornContHist_J

				End Get
			End Property

			Public ReadOnly Property Empresa_FornContHist() As JoinCondition
				Get
					if Not _Empresa_FornContHist_J Is Nothing
						Return _Empresa_FornContHist_J
					End If

					_Empresa_FornContHist_J = TearOff.Empresa_FornContHist
					Return _Empresa_FornContHist_J

				End Get
			End Property

			Public ReadOnly Property CodCont_FornContHist() As JoinCondition
				Get
					if Not _CodCont_FornContHist_J Is Nothing
						Return _CodCont_FornContHist_J
					End If

					_CodCont_FornContHist_J = TearOff.CodCont_FornContHist
					Return _CodCont_FornContHist_J

				End Get
			End Property

			Public ReadOnly Property NumHistCont_FornContHist() As JoinCondition
				Get
					if Not _NumHistCont_FornContHist_J Is Nothing
						Return _NumHistCont_FornContHist_J
					End If

					_NumHistCont_FornContHist_J = TearOff.NumHistCont_FornContHist
					Return _NumHistCont_FornContHist_J

				End Get
			End Property

	''' <summary>
	''' These caches belong to one JoinClause instance. A JoinClause newly returned by JoinsProxy
	''' starts with them empty, but the dictionary lookup in TearOff still hands back the condition
	''' stored earlier.
	''' </summary>
	Private _CodPes_FornContHist_J As JoinCondition = Nothing
	Private _Empresa_FornContHist_J As JoinCondition = Nothing
	Private _CodCont_FornContHist_J As JoinCondition = Nothing
	Private _NumHistCont_FornContHist_J As JoinCondition = Nothing

	End Class

		''' <summary>
		''' Typed view over the Query's join list. Looking up an alias wraps the stored
		''' JoinParameter in a new JoinClause on every call.
		''' </summary>
		<ComVisibleAttribute(False)> Public class JoinsProxy
			Inherits UAU.DAL.DynamicQuery.ListJoinsParameter

			Default public ReadOnly Property Item( ByVal  JoinedAlias As String ) As JoinClause
				Get
					' An alias not in the list yields Nothing rather than an error, so callers
					' must check the result before using it.
					If Contains(JoinedAlias) Then
						return new JoinClause(MyBase.Item(JoinedAlias))
					Else
						return Nothing
					End If
				End Get
			End Property

		End Class

		Private _joins As JoinsProxy = Nothing

		''' <summary>
		''' The proxy is created once and handed to Query.SetJoins at that moment. Later calls
		''' return the same list object that the Query already holds.
		''' </summary>
		Public ReadOnly Property Joins() As JoinsProxy
			Get
				if _joins Is Nothing Then
					_joins = new JoinsProxy()
					MyBase.Query.SetJoins(_joins)
				End If

				Return _joins
			End Get
		End Property

#End Region

#Region " Validacao "

       ''' <summary>
       ''' Runs the not-null checks and rethrows any exception unchanged. Throw without an argument
       ''' keeps the original stack trace.
       ''' </summary>
       Private Sub ValidaDados(ByVal objFornecContratoHistInfo As FornecContratoHistInfo)
           Try
               ValidaDadosNotNull(objFornecContratoHistInfo)
           Catch Exception As Exception
               Throw
           End Try
       End Sub

	Private Sub ValidaDELETE( ByVal  CodCont_FornContHist As Integer,  ByVal CodPes_FornContHist As Integer,  ByVal  Empresa_FornContHist As Short,  ByVal  NumHistCont_FornContHist As Integer)

	End Sub

       ''' <summary>
       ''' An exception is raised only when mensagemDeErro is non-empty when the check runs. The
       ''' message is passed as the second argument of ExceptionValoresInvalidos.
       ''' </summary>
       Private Sub ValidaDadosNotNull(ByVal objFornecContratoHistInfo As FornecContratoHistInfo)
           Dim mensagemDeErro As String = ""
           Try
               If (mensagemDeErro <> "") Then
                   Throw New ExceptionValoresInvalidos("", mensagemDeErro)
               End If
           Catch exception As Exception
               Throw
           End Try
       End Sub

#End Region

#Region " AddNew "

       ''' <summary>
       ''' Adds a row or reuses an existing one. With rows loaded, it searches by the Info's key and
       ''' only calls the base AddNew when the search ends at EOF. A found row stays current and its
       ''' key fields are overwritten with the same values. With RowCount 0 a new row is always
       ''' added.
       ''' </summary>
       Public Overloads Sub AddNew(ByVal objFornecContratoHistInfo As FornecContratoHistInfo)
           Try

               ValidaDados(objFornecContratoHistInfo)

               If Me.RowCount <> 0 Then
                   FindByPrimaryKey(objFornecContratoHistInfo)
                   If Me.DefaultView.EOF Then
                       MyBase.AddNew()
                   End If
               Else
                   MyBase.AddNew()
               End If


               'Alimenta os campos
               Me.CodPes_FornContHist = objFornecContratoHistInfo.CodPes_FornContHist
               ' The assignments go to whichever row is current after the branch above. That is
               ' either the new row or the row the search found.
               Me.Empresa_FornContHist = objFornecContratoHistInfo.Empresa_FornContHist
               Me.CodCont_FornContHist = objFornecContratoHistInfo.CodCont_FornContHist
               Me.NumHistCont_FornContHist = objFornecContratoHistInfo.NumHistCont_FornContHist

           Catch Exception As Exception
               Throw
           End Try
       End Sub

#End Region

#Region " Insert "

       Public Sub Insert(ByVal objFornecContratoHistInfo As FornecContratoHistInfo)
           Try

               ValidaDados(objFornecContratoHistInfo)

               ' The Info object is passed unchanged to the base Insert once ValidaDados has
               ' returned without throwing.
               MyBase.Insert(objFornecContratoHistInfo)


           Catch Exception As Exception
               Throw
           End Try
       End Sub

#End Region

#Region " Alter "

       Public Sub Alter(ByVal objFornecContratoHistInfo As FornecContratoHistInfo)
           Try

               ValidaDados(objFornecContratoHistInfo)

               ' The Info object goes to the base Alter only after ValidaDados succeeds, the same
               ' sequence Insert follows.
               MyBase.Alter(objFornecContratoHistInfo)

           Catch Exception As Exception
               Throw
           End Try
       End Sub

#End Region

#Region " Delete "

       'Delete por Chave Primária
       Public Sub Delete(ByVal CodCont_FornContHist As Integer, ByVal CodPes_FornContHist As Integer, ByVal Empresa_FornContHist As Short, ByVal NumHistCont_FornContHist As Integer)
           ' Copies the four key arguments into a new Info and hands off to the Info overload, so
           ' both overloads share one deletion path.
           Try
               ValidaDELETE(CodCont_FornContHist,CodPes_FornContHist,Empresa_FornContHist,NumHistCont_FornContHist)

               Dim objFornecContratoHistInfo As New FornecContratoHistInfo
               objFornecContratoHistInfo.CodPes_FornContHist = CodPes_FornContHist
               objFornecContratoHistInfo.Empresa_FornContHist = Empresa_FornContHist
               objFornecContratoHistInfo.CodCont_FornContHist = CodCont_FornContHist
               objFornecContratoHistInfo.NumHistCont_FornContHist = NumHistCont_FornContHist
               Delete(objFornecContratoHistInfo)
           Catch Exception As Exception
               Throw
           End Try
       End Sub

       Public Sub Delete(ByVal objFornecContratoHistInfo As FornecContratoHistInfo)
           Dim objFornecContratoHistBD As New FornecContratoHist
           Try

               ValidaDELETE(objFornecContratoHistInfo.CodCont_FornContHist,objFornecContratoHistInfo.CodPes_FornContHist,objFornecContratoHistInfo.Empresa_FornContHist,objFornecContratoHistInfo.NumHistCont_FornContHist)

               ' The base Delete runs first. The loaded recordset is then brought in line by
               ' removing the same key from it, if present.
               MyBase.Delete(objFornecContratoHistInfo)
               If Me.RowCount <> 0 Then
                   ' The current position and filter are saved before FindByPrimaryKey moves the
                   ' cursor and restored afterwards, so the caller's place in the recordset is
                   ' kept whether or not a row was found.
                   MyBase.ArmazenarPosicaoEFiltro()
                   Dim objFornecContratoHistInf As New FornecContratoHistInfo
                   objFornecContratoHistInf.CodPes_FornContHist = objFornecContratoHistInfo.CodPes_FornContHist
                   objFornecContratoHistInf.Empresa_FornContHist = objFornecContratoHistInfo.Empresa_FornContHist
                   objFornecContratoHistInf.CodCont_FornContHist = objFornecContratoHistInfo.CodCont_FornContHist
                   objFornecContratoHistInf.NumHistCont_FornContHist = objFornecContratoHistInfo.NumHistCont_FornContHist
                   MyBase.FindByPrimaryKey(objFornecContratoHistInf)
                   ' Only a found row is removed from the view. AcceptChanges on the current row
                   ' then commits that local removal to the recordset.
                   If Not Me.DefaultView.EOF Then
                       Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                       Me.AcceptChanges(AffectEnum.adAffectCurrent)
                   End If
                   MyBase.RestaurarPosicaoFiltro()
               End If
           Catch Exception As Exception
               Throw
           End Try
       End Sub

#End Region

#Region " GetInfoData "

       ''' <summary>
       ''' Builds a new Info from the current row's four key columns. It reads through the typed
       ''' properties and leaves the cursor where it is.
       ''' </summary>
       Public Function GetInfoData() As FornecContratoHistInfo
           Dim info As FornecContratoHistInfo = New FornecContratoHistInfo()
           ' With no current row EOF or BOF is set, and then the Info is returned without the
           ' fields below being copied.
           If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
               info.CodPes_FornContHist = Me.CodPes_FornContHist
               info.Empresa_FornContHist = Me.Empresa_FornContHist
               info.CodCont_FornContHist = Me.CodCont_FornContHist
               info.NumHistCont_FornContHist = Me.NumHistCont_FornContHist
           End If
           Return info
       End Function

#End Region

#Region " FORNECEDORCONTRATOHIST "

       ''' <summary>
       ''' COM-visible wrapper exposing the same column names as the hidden ColumnNames class. Each
       ''' getter returns the matching constant.
       ''' </summary>
       <ComClass()> Public Class FornecContratoHistColumnNames

           Public Sub New()
           End Sub

           Public ReadOnly Property CodPes_FornContHist() As String
               Get
                   Return _FornecContratoHist.ColumnNames.CodPes_FornContHist
               End Get
           End Property

           Public ReadOnly Property Empresa_FornContHist() As String
               Get
                   Return _FornecContratoHist.ColumnNames.Empresa_FornContHist
               End Get
           End Property

           Public ReadOnly Property CodCont_FornContHist() As String
               Get
                   Return _FornecContratoHist.ColumnNames.CodCont_FornContHist
               End Get
           End Property

           Public ReadOnly Property NumHistCont_FornContHist() As String
               Get
                   Return _FornecContratoHist.ColumnNames.NumHistCont_FornContHist
               End Get
           End Property

       End Class

#End Region

#Region " Fields "

       ''' <summary>
       ''' Holds one Field slot per column. The typed properties pass each slot to GetField together
       ''' with the column name.
       ''' </summary>
       Private Class MyFields

           Public Property CodPes_FornContHist() As Field

           Public Property Empresa_FornContHist() As Field

           Public Property CodCont_FornContHist() As Field

           Public Property NumHistCont_FornContHist() As Field

       End Class

#End Region

       ''' <summary>
       ''' One MyFields per entity, created with the instance, so the Field slots are never shared
       ''' between entities.
       ''' </summary>
       Private fields As New MyFields()
       Private _whereClause As WhereClause = Nothing
       Private _aggregateClause As AggregateClause = Nothing
   End Class
