' Maps the DocumentoTexto table's six columns to typed properties and builds the parameterised
' insert, update and delete commands that the SqlClientEntity base runs. The Where, Aggregate and
' Joins objects are created on first read. Reading one of their column properties creates a
' condition and registers it with the entity's Query. The reset methods clear the cached
' conditions and flush the Query's list, so the two stay in step. AddNew, Insert, Alter and Delete
' validate first, then call the base class. The key has five columns; Texto_dtx is the only other
' column.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Text

Public MustInherit Class _DocumentoTexto
	Inherits SqlClientEntity

#Region "Where Clause"
	''' <summary>
	''' Holds the owning entity so that every condition it creates goes into that entity's Query.
	''' Each column property caches its WhereParameter, so reading it again returns the same object
	''' and does not register a second condition.
	''' </summary>
	<Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first use and then reused for the life of this clause, so all uncached reads
		''' go through one tear-off.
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
		''' Unlike the cached properties of WhereClause, each read here builds a new WhereParameter
		''' and adds it to the Query. Reading NumEtc_dtx twice therefore adds two separate
		''' conditions on that column, for example a lower and an upper bound.
		''' </summary>
		<Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumEtc_dtx() As WhereParameter
				Get
					' The operand starts as Equal. The parameter comes from Parameters, which
					' calls CriaADODBAParameter on every read, so this condition gets its own
					' parameter object.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEtc_dtx, Parameters.NumEtc_dtx, WhereParameter.Operand.Equal)
					' QuerySource, the table name set in the constructor, is passed along with the
					' condition for the Query to qualify the column.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCons_dtx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCons_dtx, Parameters.NumCons_dtx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEcg_dtx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEcg_dtx, Parameters.NumEcg_dtx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Texto_dtx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Texto_dtx, Parameters.Texto_dtx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExtCons_dtx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExtCons_dtx, Parameters.IntExtCons_dtx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExtEstrut_dtx() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExtEstrut_dtx, Parameters.IntExtEstrut_dtx, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' Lazily filled from the tear-off, so the first read registers the condition and later
		''' reads return that same object until WhereClauseReset runs.
		''' </summary>
		Public ReadOnly Property NumEtc_dtx() As WhereParameter
			Get
				If _NumEtc_dtx_W Is Nothing Then
					_NumEtc_dtx_W = TearOff.NumEtc_dtx
				End If
				Return _NumEtc_dtx_W
			End Get
		End Property

		Public ReadOnly Property NumCons_dtx() As WhereParameter
			Get
				If _NumCons_dtx_W Is Nothing Then
					_NumCons_dtx_W = TearOff.NumCons_dtx
				End If
				Return _NumCons_dtx_W
			End Get
		End Property

		Public ReadOnly Property NumEcg_dtx() As WhereParameter
			Get
				If _NumEcg_dtx_W Is Nothing Then
					_NumEcg_dtx_W = TearOff.NumEcg_dtx
				End If
				Return _NumEcg_dtx_W
			End Get
		End Property

		Public ReadOnly Property Texto_dtx() As WhereParameter
			Get
				If _Texto_dtx_W Is Nothing Then
					_Texto_dtx_W = TearOff.Texto_dtx
				End If
				Return _Texto_dtx_W
			End Get
		End Property

		Public ReadOnly Property IntExtCons_dtx() As WhereParameter
			Get
				If _IntExtCons_dtx_W Is Nothing Then
					_IntExtCons_dtx_W = TearOff.IntExtCons_dtx
				End If
				Return _IntExtCons_dtx_W
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_dtx() As WhereParameter
			Get
				If _IntExtEstrut_dtx_W Is Nothing Then
					_IntExtEstrut_dtx_W = TearOff.IntExtEstrut_dtx
				End If
				Return _IntExtEstrut_dtx_W
			End Get
		End Property

		''' <summary>
		''' Nothing means the condition for that column has not been registered yet.
		''' WhereClauseReset puts all six back to this state.
		''' </summary>
		Private _NumEtc_dtx_W As WhereParameter = Nothing
		Private _NumCons_dtx_W As WhereParameter = Nothing
		Private _NumEcg_dtx_W As WhereParameter = Nothing
		Private _Texto_dtx_W As WhereParameter = Nothing
		Private _IntExtCons_dtx_W As WhereParameter = Nothing
		Private _IntExtEstrut_dtx_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves are needed. Flushing only the Query would leave cached objects that later
		''' reads return without adding them again. Clearing only the caches would leave the old
		''' conditions in the Query.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumEtc_dtx_W = Nothing
			_NumCons_dtx_W = Nothing
			_NumEcg_dtx_W = Nothing
			_Texto_dtx_W = Nothing
			_IntExtCons_dtx_W = Nothing
			_IntExtEstrut_dtx_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Created once per entity and passed Me, so every condition built through it lands in this
	''' entity's Query.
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
	''' Mirrors WhereClause for aggregate parameters. The cached column properties register each
	''' aggregate once until AggregateClauseReset runs.
	''' </summary>
	<Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first read and reused afterwards.
		''' </summary>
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
		''' Each read creates a new AggregateParameter and adds it to the Query, so two reads of one
		''' column add two aggregates.
		''' </summary>
		<Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumEtc_dtx() As AggregateParameter
				Get
					' Unlike the where tear-off, no operand and no table name are passed. Only the
					' column name and a fresh parameter object go to AddAggregateParameter.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEtc_dtx, Parameters.NumEtc_dtx)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCons_dtx() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCons_dtx, Parameters.NumCons_dtx)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEcg_dtx() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEcg_dtx, Parameters.NumEcg_dtx)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Texto_dtx() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Texto_dtx, Parameters.Texto_dtx)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExtCons_dtx() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExtCons_dtx, Parameters.IntExtCons_dtx)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IntExtEstrut_dtx() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExtEstrut_dtx, Parameters.IntExtEstrut_dtx)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region

		''' <summary>
		''' Returns the cached aggregate after the first read, so it is added to the Query only
		''' once.
		''' </summary>
		Public ReadOnly Property NumEtc_dtx() As AggregateParameter
			Get
				If _NumEtc_dtx_W Is Nothing Then
					_NumEtc_dtx_W = TearOff.NumEtc_dtx
				End If
				Return _NumEtc_dtx_W
			End Get
		End Property

		Public ReadOnly Property NumCons_dtx() As AggregateParameter
			Get
				If _NumCons_dtx_W Is Nothing Then
					_NumCons_dtx_W = TearOff.NumCons_dtx
				End If
				Return _NumCons_dtx_W
			End Get
		End Property

		Public ReadOnly Property NumEcg_dtx() As AggregateParameter
			Get
				If _NumEcg_dtx_W Is Nothing Then
					_NumEcg_dtx_W = TearOff.NumEcg_dtx
				End If
				Return _NumEcg_dtx_W
			End Get
		End Property

		Public ReadOnly Property Texto_dtx() As AggregateParameter
			Get
				If _Texto_dtx_W Is Nothing Then
					_Texto_dtx_W = TearOff.Texto_dtx
				End If
				Return _Texto_dtx_W
			End Get
		End Property

		Public ReadOnly Property IntExtCons_dtx() As AggregateParameter
			Get
				If _IntExtCons_dtx_W Is Nothing Then
					_IntExtCons_dtx_W = TearOff.IntExtCons_dtx
				End If
				Return _IntExtCons_dtx_W
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_dtx() As AggregateParameter
			Get
				If _IntExtEstrut_dtx_W Is Nothing Then
					_IntExtEstrut_dtx_W = TearOff.IntExtEstrut_dtx
				End If
				Return _IntExtEstrut_dtx_W
			End Get
		End Property

		''' <summary>
		''' Nothing means the aggregate for that column is not yet in the Query.
		''' </summary>
		Private _NumEtc_dtx_W As AggregateParameter = Nothing
		Private _NumCons_dtx_W As AggregateParameter = Nothing
		Private _NumEcg_dtx_W As AggregateParameter = Nothing
		Private _Texto_dtx_W As AggregateParameter = Nothing
		Private _IntExtCons_dtx_W As AggregateParameter = Nothing
		Private _IntExtEstrut_dtx_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the Query's aggregate list together, for the same reason
		''' given for WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_NumEtc_dtx_W = Nothing
			_NumCons_dtx_W = Nothing
			_NumEcg_dtx_W = Nothing
			_Texto_dtx_W = Nothing
			_IntExtCons_dtx_W = Nothing
			_IntExtEstrut_dtx_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Created on first read and bound to this entity.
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
	''' Builds a positional INSERT from the parameters that CreateParameters appends. Each name
	''' loses its "@" and is bracketed, and each adds one "?" marker. With the six parameters the
	''' result is "[NumEtc_dtx],[NumCons_dtx],…,[IntExtEstrut_dtx]" and "?,?,?,?,?,?".
	''' </summary>
	Protected Overloads Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim fields As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim values As System.Text.StringBuilder = New System.Text.StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		Dim p As UAUADODB.Parameter
		' Parameter order sets both the column order and the order in which values bind to the "?"
		' markers, so the two lists always line up.
		For Each p In cmd.Parameters

			fields.Append("[")
			fields.Append(p.Name.Replace("@", ""))
			fields.Append("],")
			values.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. If the command had no parameters, the
		' length would be 0 and the call would throw; CreateParameters adds six, so this cannot
		' happen here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
					Me.QuerySource, fields.ToString(0, fields.Length - 1), values.ToString(0, values.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Uses the same six parameters as the insert. The SQL text itself comes from the base class's
	''' GetSQLUpdate.
	''' </summary>
	Protected Overloads Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Appends only the five key parameters, leaving out Texto_dtx. The command text is the output
	''' of CriaDeclaracaoParametros for those parameters, followed by the DELETE with the key
	''' condition.
	''' </summary>
	Protected Overloads Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim temp As StringBuilder = New StringBuilder()

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_DocumentoTexto.Parameters.NumEtc_dtx)
		cmd.Parameters.Append(_DocumentoTexto.Parameters.NumCons_dtx)
		cmd.Parameters.Append(_DocumentoTexto.Parameters.NumEcg_dtx)
		cmd.Parameters.Append(_DocumentoTexto.Parameters.IntExtCons_dtx)
		cmd.Parameters.Append(_DocumentoTexto.Parameters.IntExtEstrut_dtx)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' GetWherePrimaryKey supplies the condition on the key columns. The statement is appended
		' after the declaration text, so that text comes first in CommandText.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' Appends all six column parameters in a fixed order. GetInsertCommand relies on this order
	''' for its column list and placeholders, and GetUpdateCommand passes the same collection to
	''' GetSQLUpdate.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)


		cmd.Parameters.Append(_DocumentoTexto.Parameters.NumEtc_dtx)

		cmd.Parameters.Append(_DocumentoTexto.Parameters.NumCons_dtx)

		cmd.Parameters.Append(_DocumentoTexto.Parameters.NumEcg_dtx)

		cmd.Parameters.Append(_DocumentoTexto.Parameters.Texto_dtx)

		cmd.Parameters.Append(_DocumentoTexto.Parameters.IntExtCons_dtx)

		cmd.Parameters.Append(_DocumentoTexto.Parameters.IntExtEstrut_dtx)

	End Sub

	''' <summary>
	''' Lists the five key columns in alphabetical order, which is also the argument order of
	''' LoadByPrimaryKey and Delete. Texto_dtx is not part of the key.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"IntExtCons_dtx", "IntExtEstrut_dtx", "NumCons_dtx", "NumEcg_dtx", "NumEtc_dtx"}
	End Function

	''' <summary>
	''' This positions the cursor by counting MoveNext calls from the first row. For example, with
	''' RowCount 3, Index 2 makes two moves and lands on the third row. Index 5 makes two moves
	''' and lands on the last row. Index 0 or a negative value stays on the first row.
	''' </summary>
	Public Sub Item(Index As Integer)
		Dim i As Integer
		' With RowCount 0, an Index of 0 or more takes this branch, and the loop from 0 to -2 runs
		' no times, so only Rewind happens.
		If Index >= RowCount Then
			Rewind()
			For i = 0 To (RowCount - 2)
				MoveNext()
			Next
		Else
			If Index <= 0 Then
				Rewind()
			Else
				Rewind()
				' The upper bound Index - 1 gives exactly Index moves. For Index 1 that is one
				' move, onto the second row.
				For i = 0 To (Index - 1)
					MoveNext()
				Next
			End If
		End If
	End Sub

#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read, so callers never share a parameter
	''' object. The names carry an "@" prefix, which the SQL builders strip to get the column name.
	''' The Int columns back the Integer properties, and the TinyInt columns back the Byte
	''' properties, which hold 0 to 255.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property NumEtc_dtx As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumEtc_dtx", SqlDbType.Int, 0)
			End Get
		End Property


		Public Shared ReadOnly Property NumCons_dtx As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCons_dtx", SqlDbType.Int, 0)
			End Get
		End Property


		Public Shared ReadOnly Property NumEcg_dtx As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumEcg_dtx", SqlDbType.Int, 0)
			End Get
		End Property


		Public Shared ReadOnly Property Texto_dtx As UAUADODB.Parameter
			Get
				' The size passed here is 1073741823, while the fixed-width numeric parameters
				' pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@Texto_dtx", SqlDbType.NText, 1073741823)
			End Get
		End Property


		Public Shared ReadOnly Property IntExtCons_dtx As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IntExtCons_dtx", SqlDbType.TinyInt, 0)
			End Get
		End Property


		Public Shared ReadOnly Property IntExtEstrut_dtx As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IntExtEstrut_dtx", SqlDbType.TinyInt, 0)
			End Get
		End Property


	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' Exposes the same names as ColumnNames through instance properties, so they can be read from
	''' an object. ColumnNamesCOM hands one out.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class DocumentoTextoColumnNames

		Public ReadOnly Property NumEtc_dtx() As String
			Get
				Return ColumnNames.NumEtc_dtx
			End Get
		End Property

		Public ReadOnly Property NumCons_dtx() As String
			Get
				Return ColumnNames.NumCons_dtx
			End Get
		End Property

		Public ReadOnly Property NumEcg_dtx() As String
			Get
				Return ColumnNames.NumEcg_dtx
			End Get
		End Property

		Public ReadOnly Property Texto_dtx() As String
			Get
				Return ColumnNames.Texto_dtx
			End Get
		End Property

		Public ReadOnly Property IntExtCons_dtx() As String
			Get
				Return ColumnNames.IntExtCons_dtx
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_dtx() As String
			Get
				Return ColumnNames.IntExtEstrut_dtx
			End Get
		End Property


	End Class

	''' <summary>
	''' Creates the object on the first call and returns that same instance afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As DocumentoTextoColumnNames
		If pw Is Nothing Then
			pw = New DocumentoTextoColumnNames()
		End If

		Return pw
	End Function

	Private WithEvents pw As DocumentoTextoColumnNames

	''' <summary>
	''' The constants match the property names. They are the keys passed to GetInteger,
	''' SetColumnNull and the rest, and they name columns in the where, aggregate and join
	''' conditions.
	''' </summary>
	<Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames

		Public Const NumEtc_dtx As String = "NumEtc_dtx"
		Public Const NumCons_dtx As String = "NumCons_dtx"
		Public Const NumEcg_dtx As String = "NumEcg_dtx"
		Public Const Texto_dtx As String = "Texto_dtx"
		Public Const IntExtCons_dtx As String = "IntExtCons_dtx"
		Public Const IntExtEstrut_dtx As String = "IntExtEstrut_dtx"

	End Class
#End Region

#Region "Properties"
	''' <summary>
	''' Reads and writes go through the base class's typed accessors, keyed by the column name
	''' constant.
	''' </summary>
	Public Overridable Property NumEtc_dtx As Integer
		Get
			Return GetInteger(_DocumentoTexto.ColumnNames.NumEtc_dtx)
		End Get
		Set
			SetInteger(_DocumentoTexto.ColumnNames.NumEtc_dtx, Value)
		End Set
	End Property

	Public Overridable Property NumCons_dtx As Integer
		Get
			Return GetInteger(_DocumentoTexto.ColumnNames.NumCons_dtx)
		End Get
		Set
			SetInteger(_DocumentoTexto.ColumnNames.NumCons_dtx, Value)
		End Set
	End Property

	Public Overridable Property NumEcg_dtx As Integer
		Get
			Return GetInteger(_DocumentoTexto.ColumnNames.NumEcg_dtx)
		End Get
		Set
			SetInteger(_DocumentoTexto.ColumnNames.NumEcg_dtx, Value)
		End Set
	End Property

	Public Overridable Property Texto_dtx As String
		Get
			Return GetString(_DocumentoTexto.ColumnNames.Texto_dtx)
		End Get
		Set
			SetString(_DocumentoTexto.ColumnNames.Texto_dtx, Value)
		End Set
	End Property

	Public Overridable Property IntExtCons_dtx As Byte
		Get
			Return GetByte(_DocumentoTexto.ColumnNames.IntExtCons_dtx)
		End Get
		Set
			SetByte(_DocumentoTexto.ColumnNames.IntExtCons_dtx, Value)
		End Set
	End Property

	Public Overridable Property IntExtEstrut_dtx As Byte
		Get
			Return GetByte(_DocumentoTexto.ColumnNames.IntExtEstrut_dtx)
		End Get
		Set
			SetByte(_DocumentoTexto.ColumnNames.IntExtEstrut_dtx, Value)
		End Set
	End Property

	''' <summary>
	''' A string view of the column in which a null column and the empty string map to each other in
	''' both directions. A non-empty value is converted by SetIntegerAsString and then stored
	''' through the typed property.
	''' </summary>
	Public Overridable Property s_NumEtc_dtx As String
		Get
			If Me.IsColumnNull(_DocumentoTexto.ColumnNames.NumEtc_dtx) Then
				Return String.Empty
			Else
				Return GetIntegerAsString(_DocumentoTexto.ColumnNames.NumEtc_dtx)
			End If
		End Get
		Set
			' In Visual Basic, comparing a string with = treats Nothing as equal to "", so
			' assigning Nothing also sets the column to null.
			If String.Empty = value Then
				SetColumnNull(_DocumentoTexto.ColumnNames.NumEtc_dtx)
			Else
				Me.NumEtc_dtx = SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCons_dtx As String
		Get
			If Me.IsColumnNull(_DocumentoTexto.ColumnNames.NumCons_dtx) Then
				Return String.Empty
			Else
				Return GetIntegerAsString(_DocumentoTexto.ColumnNames.NumCons_dtx)
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(_DocumentoTexto.ColumnNames.NumCons_dtx)
			Else
				Me.NumCons_dtx = SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumEcg_dtx As String
		Get
			If Me.IsColumnNull(_DocumentoTexto.ColumnNames.NumEcg_dtx) Then
				Return String.Empty
			Else
				Return GetIntegerAsString(_DocumentoTexto.ColumnNames.NumEcg_dtx)
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(_DocumentoTexto.ColumnNames.NumEcg_dtx)
			Else
				Me.NumEcg_dtx = SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Because "" is stored as null, an empty text cannot be kept apart from a missing one through
	''' this property.
	''' </summary>
	Public Overridable Property s_Texto_dtx As String
		Get
			If Me.IsColumnNull(_DocumentoTexto.ColumnNames.Texto_dtx) Then
				Return String.Empty
			Else
				Return GetStringAsString(_DocumentoTexto.ColumnNames.Texto_dtx)
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(_DocumentoTexto.ColumnNames.Texto_dtx)
			Else
				Me.Texto_dtx = SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Goes through the Byte property, so a value that does not fit in a Byte fails during
	''' conversion or assignment.
	''' </summary>
	Public Overridable Property s_IntExtCons_dtx As String
		Get
			If Me.IsColumnNull(_DocumentoTexto.ColumnNames.IntExtCons_dtx) Then
				Return String.Empty
			Else
				Return GetByteAsString(_DocumentoTexto.ColumnNames.IntExtCons_dtx)
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(_DocumentoTexto.ColumnNames.IntExtCons_dtx)
			Else
				Me.IntExtCons_dtx = SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_IntExtEstrut_dtx As String
		Get
			If Me.IsColumnNull(_DocumentoTexto.ColumnNames.IntExtEstrut_dtx) Then
				Return String.Empty
			Else
				Return GetByteAsString(_DocumentoTexto.ColumnNames.IntExtEstrut_dtx)
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(_DocumentoTexto.ColumnNames.IntExtEstrut_dtx)
			Else
				Me.IntExtEstrut_dtx = SetByteAsString(value)
			End If
		End Set
	End Property

#End Region

#Region "String Properties"

#End Region

	Private fields As MyFields = New MyFields()

	''' <summary>
	''' Holds one Field slot for each of the six columns.
	''' </summary>
	Private Class MyFields

		Public Property NumEtc_dtx As UAUADODB.Field

		Public Property NumCons_dtx As UAUADODB.Field

		Public Property NumEcg_dtx As UAUADODB.Field

		Public Property Texto_dtx As UAUADODB.Field

		Public Property IntExtCons_dtx As UAUADODB.Field

		Public Property IntExtEstrut_dtx As UAUADODB.Field

	End Class

	''' <summary>
	''' QuerySource names the table used in every SQL string built here and in the table argument
	''' passed with each where condition.
	''' </summary>
	Public Sub New()
		MyBase.QuerySource = "DocumentoTexto"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	' Methods
	Function LoadAll() As Boolean
		' No parameters are needed for an unfiltered SELECT, so Nothing is passed along with the
		' SQL.
		Dim parametersArray As ListDictionary = Nothing

		Dim sql As String = "SELECT * FROM " & Me.QuerySource
		Return MyBase.LoadFromSql(sql, parametersArray)

	End Function

	''' <summary>
	''' Each parameter object is paired with its value in a ListDictionary. CriaDeclaracaoParametros
	''' turns that list into the text that goes before the SELECT. The additions follow the NumEtc,
	''' NumCons, NumEcg, IntExtCons, IntExtEstrut order, not the argument order.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal IntExtCons_dtx As Byte, ByVal IntExtEstrut_dtx As Byte, ByVal NumCons_dtx As Integer, ByVal NumEcg_dtx As Integer, ByVal NumEtc_dtx As Integer) As Boolean

		Dim parametersArray As ListDictionary = New ListDictionary()
		Dim where As String = ""

		parametersArray.Add(Parameters.NumEtc_dtx, NumEtc_dtx)
		parametersArray.Add(Parameters.NumCons_dtx, NumCons_dtx)
		parametersArray.Add(Parameters.NumEcg_dtx, NumEcg_dtx)
		parametersArray.Add(Parameters.IntExtCons_dtx, IntExtCons_dtx)
		parametersArray.Add(Parameters.IntExtEstrut_dtx, IntExtEstrut_dtx)
		Dim sqlVariaveis As String = UAUADODBUtil.CriaDeclaracaoParametros(parametersArray)
		' where is still "" at this point, so the string ends with "WHERE ". The key condition is
		' added in the LoadFromSql call below, once GetWherePrimaryKey has filled where.
		sqlVariaveis += "SELECT * FROM [" & Me.QuerySource & "] WHERE " + where

		where = GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sqlVariaveis + where, parametersArray)

	End Function

	''' <summary>
	''' Created and handed to Query.SetJoins only on the first read. Later reads return the same
	''' proxy, so it is registered once.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Wraps one JoinParameter. The column properties cache the JoinCondition they get, so repeated
	''' reads on the same JoinClause return one object.
	''' </summary>
	<Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause
		Private _NumEtc_dtx_J As JoinCondition = Nothing
		Private _NumCons_dtx_J As JoinCondition = Nothing
		Private _NumEcg_dtx_J As JoinCondition = Nothing
		Private _Texto_dtx_J As JoinCondition = Nothing
		Private _IntExtCons_dtx_J As JoinCondition = Nothing
		Private _IntExtEstrut_dtx_J As JoinCondition = Nothing

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created once per JoinClause and bound to the same JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff

			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the JoinParameter's conditions and the local caches together, so no cached
		''' property keeps returning a condition that has been removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumEtc_dtx_J = Nothing
			Me._NumCons_dtx_J = Nothing
			Me._NumEcg_dtx_J = Nothing
			Me._Texto_dtx_J = Nothing
			Me._IntExtCons_dtx_J = Nothing
			Me._IntExtEstrut_dtx_J = Nothing
		End Sub


		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter,
				Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim fromcolumn As String
			If FromJoinClause Is Nothing Then
				fromcolumn = ColumnParameter.Name.Replace("@", "")
			Else
				fromcolumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim _join As JoinCondition

			' If a condition already exists under that text, it is returned as is, and the Operand
			' passed on this call is not applied to it.
			If Me._joinparameter.JoinConditions.ContainsKey(fromcolumn) Then
				_join = Me._joinparameter.JoinConditions(fromcolumn)
				Return _join
			End If

			_join = New JoinCondition(fromcolumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
			_joinparameter.AddJoinCondition(_join)
			Return _join

		End Function

		Public ReadOnly Property NumEtc_dtx As JoinCondition
			Get
				If _NumEtc_dtx_J Is Nothing Then
					_NumEtc_dtx_J = TearOff.NumEtc_dtx
				End If
				Return _NumEtc_dtx_J
			End Get
		End Property

		Public ReadOnly Property NumCons_dtx As JoinCondition
			Get
				If _NumCons_dtx_J Is Nothing Then
					_NumCons_dtx_J = TearOff.NumCons_dtx
				End If
				Return _NumCons_dtx_J
			End Get
		End Property

		Public ReadOnly Property NumEcg_dtx As JoinCondition
			Get
				If _NumEcg_dtx_J Is Nothing Then
					_NumEcg_dtx_J = TearOff.NumEcg_dtx
				End If
				Return _NumEcg_dtx_J
			End Get
		End Property

		Public ReadOnly Property Texto_dtx As JoinCondition
			Get
				If _Texto_dtx_J Is Nothing Then
					_Texto_dtx_J = TearOff.Texto_dtx
				End If
				Return _Texto_dtx_J
			End Get
		End Property

		Public ReadOnly Property IntExtCons_dtx As JoinCondition
			Get
				If _IntExtCons_dtx_J Is Nothing Then
					_IntExtCons_dtx_J = TearOff.IntExtCons_dtx
				End If
				Return _IntExtCons_dtx_J
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_dtx As JoinCondition
			Get
				If _IntExtEstrut_dtx_J Is Nothing Then
					_IntExtEstrut_dtx_J = TearOff.IntExtEstrut_dtx
				End If
				Return _IntExtEstrut_dtx_J
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter
		Private _joinparameter As JoinParameter

		''' <summary>
		''' Each property looks up its condition by bare column name and creates one only if that
		''' name is absent. Repeated reads therefore never add duplicates, unlike the where and
		''' aggregate tear-offs. AddJoinCondition with no FromJoinClause checks the same string, so
		''' both paths find the same condition.
		''' </summary>
		<Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumEtc_dtx As JoinCondition
				Get

					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.NumEtc_dtx) Then
						where = _clause.JoinConditions(ColumnNames.NumEtc_dtx)
						Return where
					End If

					where = New JoinCondition(ColumnNames.NumEtc_dtx, Parameters.NumEtc_dtx, "", WhereParameter.Operand.Equal, False, Nothing, "DocumentoTexto")
					_clause.AddJoinCondition(where)
					Return where

				End Get
			End Property

			Public ReadOnly Property NumCons_dtx As JoinCondition
				Get

					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.NumCons_dtx) Then
						where = _clause.JoinConditions(ColumnNames.NumCons_dtx)
						Return where
					End If

					where = New JoinCondition(ColumnNames.NumCons_dtx, Parameters.NumCons_dtx, "", WhereParameter.Operand.Equal, False, Nothing, "DocumentoTexto")
					_clause.AddJoinCondition(where)
					Return where

				End Get
			End Property

			Public ReadOnly Property NumEcg_dtx As JoinCondition
				Get

					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.NumEcg_dtx) Then
						where = _clause.JoinConditions(ColumnNames.NumEcg_dtx)
						Return where
					End If

					where = New JoinCondition(ColumnNames.NumEcg_dtx, Parameters.NumEcg_dtx, "", WhereParameter.Operand.Equal, False, Nothing, "DocumentoTexto")
					_clause.AddJoinCondition(where)
					Return where

				End Get
			End Property

			Public ReadOnly Property Texto_dtx As JoinCondition
				Get

					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.Texto_dtx) Then
						where = _clause.JoinConditions(ColumnNames.Texto_dtx)
						Return where
					End If

					where = New JoinCondition(ColumnNames.Texto_dtx, Parameters.Texto_dtx, "", WhereParameter.Operand.Equal, False, Nothing, "DocumentoTexto")
					_clause.AddJoinCondition(where)
					Return where

				End Get
			End Property

			Public ReadOnly Property IntExtCons_dtx As JoinCondition
				Get

					If _clause.JoinConditions.ContainsKey(ColumnNames.IntExtCons_dtx) Then
						Return _clause.JoinConditions(ColumnNames.IntExtCons_dtx)
					End If

					Dim where As JoinCondition = New JoinCondition(ColumnNames.IntExtCons_dtx, Parameters.IntExtCons_dtx, "", WhereParameter.Operand.Equal, False, Nothing, "DocumentoTexto")
					_clause.AddJoinCondition(where)
					Return where

				End Get
			End Property

			Public ReadOnly Property IntExtEstrut_dtx As JoinCondition
				Get

					Dim where As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.IntExtEstrut_dtx) Then
						where = _clause.JoinConditions(ColumnNames.IntExtEstrut_dtx)
						Return where
					End If

					where = New JoinCondition(ColumnNames.IntExtEstrut_dtx, Parameters.IntExtEstrut_dtx, "", WhereParameter.Operand.Equal, False, Nothing, "DocumentoTexto")
					_clause.AddJoinCondition(where)
					Return where

				End Get
			End Property


			Private _clause As JoinParameter
		End Class
	End Class

	''' <summary>
	''' The indexer returns Nothing for an unknown alias. For a known alias it returns a new
	''' JoinClause wrapper on each read, so the per-column caches are not shared between reads. The
	''' underlying JoinConditions still holds a single condition for each key.
	''' </summary>
	<Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If

				Return Nothing
			End Get
		End Property
	End Class

#Region "Validações"
	''' <summary>
	''' Runs only the not-null check. The Catch rethrows the exception unchanged, so callers see the
	''' original error.
	''' </summary>
	Private Sub ValidaDados(ByVal objDocumentoTextoInfo As DocumentoTextoInfo)
		Try
			Me.ValidaDadosNotNull(objDocumentoTextoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal IntExtCons_dtx As Byte, ByVal IntExtEstrut_dtx As Byte, ByVal NumCons_dtx As Integer, ByVal NumEcg_dtx As Integer, ByVal NumEtc_dtx As Integer)

	End Sub

	''' <summary>
	''' Gathers the names of missing required fields into a comma-terminated list, for example
	''' "Texto_dtx,", and throws ExceptionValoresInvalidos with it. Texto_dtx is the only field
	''' checked, and an empty string passes because only Nothing is rejected.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objDocumentoTextoInfo As DocumentoTextoInfo)
		Dim strCampo As String = ""

		Try
			If objDocumentoTextoInfo.Texto_dtx Is Nothing Then
				strCampo = strCampo & "Texto_dtx,"
			End If

			If strCampo <> "" Then
				Throw New ExceptionValoresInvalidos("", strCampo)
			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub
#End Region


	''' <summary>
	''' When rows are loaded, FindByPrimaryKey looks for a row with the same key. If there is none
	''' (EOF), a new row is added; otherwise the matching row is overwritten in place, so keys are
	''' not duplicated locally. With no rows loaded, a new row is always added. Then all six values
	''' are copied into the current row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objDocumentoTextoInfo As DocumentoTextoInfo)
		Try
			Me.ValidaDados(objDocumentoTextoInfo)
			If Me.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objDocumentoTextoInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			Me.NumEtc_dtx = objDocumentoTextoInfo.NumEtc_dtx
			Me.NumCons_dtx = objDocumentoTextoInfo.NumCons_dtx
			Me.NumEcg_dtx = objDocumentoTextoInfo.NumEcg_dtx
			Me.Texto_dtx = objDocumentoTextoInfo.Texto_dtx
			Me.IntExtCons_dtx = objDocumentoTextoInfo.IntExtCons_dtx
			Me.IntExtEstrut_dtx = objDocumentoTextoInfo.IntExtEstrut_dtx
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before the base insert, so a null Texto_dtx throws before anything is sent.
	''' </summary>
	Public Sub Insert(ByVal objDocumentoTextoInfo As DocumentoTextoInfo)
		Try
			Me.ValidaDados(objDocumentoTextoInfo)
			MyBase.Insert(objDocumentoTextoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Uses the same validation as Insert before handing off to the base class.
	''' </summary>
	Public Sub Alter(ByVal objDocumentoTextoInfo As DocumentoTextoInfo)
		Try
			Me.ValidaDados(objDocumentoTextoInfo)
			MyBase.Alter(objDocumentoTextoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Only the five key values are copied into the info object, which is all the delete path uses.
	''' Texto_dtx is left at its default and is not validated here.
	''' </summary>
	Public Sub Delete(ByVal IntExtCons_dtx As Byte, ByVal IntExtEstrut_dtx As Byte, ByVal NumCons_dtx As Integer, ByVal NumEcg_dtx As Integer, ByVal NumEtc_dtx As Integer)
		Try
			Me.ValidaDELETE(IntExtCons_dtx, IntExtEstrut_dtx, NumCons_dtx, NumEcg_dtx, NumEtc_dtx)
			Dim objDocumentoTextoInfo As DocumentoTextoInfo = New DocumentoTextoInfo()
			objDocumentoTextoInfo.NumEtc_dtx = NumEtc_dtx
			objDocumentoTextoInfo.NumCons_dtx = NumCons_dtx
			objDocumentoTextoInfo.NumEcg_dtx = NumEcg_dtx
			objDocumentoTextoInfo.IntExtCons_dtx = IntExtCons_dtx
			objDocumentoTextoInfo.IntExtEstrut_dtx = IntExtEstrut_dtx
			Me.Delete(objDocumentoTextoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' The row is deleted through the base class first. If rows are loaded, the matching local row
	''' is then found, removed and accepted for the current record only, so the loaded set matches
	''' the table.
	''' </summary>
	Public Sub Delete(ByVal objDocumentoTextoInfo As DocumentoTextoInfo)

		Dim objDocumentoTextoInfo1 As DocumentoTexto = New DocumentoTexto()

		Try
			Me.ValidaDELETE(objDocumentoTextoInfo.IntExtCons_dtx, objDocumentoTextoInfo.IntExtEstrut_dtx, objDocumentoTextoInfo.NumCons_dtx, objDocumentoTextoInfo.NumEcg_dtx, objDocumentoTextoInfo.NumEtc_dtx)
			MyBase.Delete(objDocumentoTextoInfo)

			If Me.RowCount <> 0 Then
				' Saves the current position and filter, because FindByPrimaryKey moves the
				' cursor. RestaurarPosicaoFiltro at the end puts them back whether or not a row
				' was found.
				Me.ArmazenarPosicaoEFiltro()
				' The search uses a copy that holds only the five key values.
				Dim objdelete As DocumentoTextoInfo = New DocumentoTextoInfo()
				objdelete.NumEtc_dtx = objDocumentoTextoInfo.NumEtc_dtx
				objdelete.NumCons_dtx = objDocumentoTextoInfo.NumCons_dtx
				objdelete.NumEcg_dtx = objDocumentoTextoInfo.NumEcg_dtx
				objdelete.IntExtCons_dtx = objDocumentoTextoInfo.IntExtCons_dtx
				objdelete.IntExtEstrut_dtx = objDocumentoTextoInfo.IntExtEstrut_dtx
				MyBase.FindByPrimaryKey(objdelete)
				' At EOF, no local row matched, so nothing is removed locally.
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds a detached copy of the current row through the typed properties, so later changes to
	''' the recordset do not affect it.
	''' </summary>
	Public Function GetInfoData() As DocumentoTextoInfo

		Dim objDocumentoTextoInfo As DocumentoTextoInfo = New DocumentoTextoInfo()

		' A record is copied only when there is a current row. When EOF or BOF is set, the
		' returned object keeps its default values.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objDocumentoTextoInfo.NumEtc_dtx = Me.NumEtc_dtx
			objDocumentoTextoInfo.NumCons_dtx = Me.NumCons_dtx
			objDocumentoTextoInfo.NumEcg_dtx = Me.NumEcg_dtx
			objDocumentoTextoInfo.Texto_dtx = Me.Texto_dtx
			objDocumentoTextoInfo.IntExtCons_dtx = Me.IntExtCons_dtx
			objDocumentoTextoInfo.IntExtEstrut_dtx = Me.IntExtEstrut_dtx
		End If

		Return objDocumentoTextoInfo
	End Function

End Class
