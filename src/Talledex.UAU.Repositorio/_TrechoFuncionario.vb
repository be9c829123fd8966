' Maps the TrechoFuncionario table onto a data-access entity whose typed and string properties
' read and write the current row of the base class's recordset, keyed by the pair
' NumCapRH_TrecFunc and NumTrec_TrecFunc. Loading builds SQL text from parameter declarations plus
' a base-supplied primary-key WHERE. The base class obtains INSERT, UPDATE and DELETE commands
' from the overridden Get*Command methods, which all draw their parameters from the nested
' Parameters class. Where, Aggregate and Joins hand out lazily created helpers that register
' conditions on the base Query when their properties are read. The Info-based AddNew, Insert,
' Alter and Delete methods validate input before calling the base, and Delete also drops the
' matching row from the loaded recordset while keeping the cursor position and filter.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _TrechoFuncionario
	Inherits Talledex.UAU.DAL.SqlClientEntity

		''' <summary>
		''' Holds one Field slot per column; every typed and string property passes its slot to
		''' GetField together with the column name to reach the value in the current row.
		''' </summary>
		Private fields As MyFields = New MyFields()

		Public Sub New() 
			' QuerySource serves as the table name in every SQL text built here and as the table
			' under which where parameters are registered, so it must be set before any load or
			' command is built.
			Me.QuerySource = "TrechoFuncionario"
		End Sub

		Public Overrides Sub AddNew() 
			MyBase.AddNew()
		End Sub

		Public Function LoadAll() As Boolean
            ' No parameters and no filter are used, so every row of the table is loaded; the
            ' result is whatever LoadFromSql reports.
            Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
		End Function

		Public Overridable Function LoadByPrimaryKey(  NumCapRH_TrecFunc As Integer ,   NumTrec_TrecFunc As Integer ) As Boolean
			
            Dim listParams As ListDictionary = New ListDictionary()
			Dim strWhereClause As String = ""
			
			' Both key values go into the list under their @-named parameters, and the declaration
			' text built from this list is placed ahead of the SELECT.
			listParams.Add(Parameters.NumTrec_TrecFunc,NumTrec_TrecFunc)
			
			listParams.Add(Parameters.NumCapRH_TrecFunc,NumCapRH_TrecFunc)

			Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(listParams)
			' strWhereClause is still empty at this point, so this line ends with "WHERE " and the
			' condition text is supplied only by GetWherePrimaryKey, appended in the LoadFromSql
			' call below.
			strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhereClause
			strWhereClause = MyBase.GetWherePrimaryKey()
            Return MyBase.LoadFromSql(strSQL + strWhereClause, listParams)
		End Function

		''' <summary>
		''' COM clients cannot reach the shared constants of ColumnNames, which is marked not
		''' COM-visible, so this returns one lazily created instance whose properties repeat the
		''' same names.
		''' </summary>
		Public Function ColumnNamesCOM() As TrechoFuncionarioColumnNames
			If m_columnNamesCOM IsNot Nothing Then
				return m_columnNamesCOM
			End If
			m_columnNamesCOM = New TrechoFuncionarioColumnNames()
			Return m_columnNamesCOM
		End Function
		Private m_columnNamesCOM As TrechoFuncionarioColumnNames

		Public Overridable Property NumTrec_TrecFunc As system.Int32
			Get
				' Values travel through the base Get/Set helpers rather than a private variable,
				' so the property always reflects the row the cursor is on; a null column is
				' handled through the s_ twin below.
				return MyBase.GetInteger(MyBase.GetField(Me.fields.NumTrec_TrecFunc, ColumnNames.NumTrec_TrecFunc))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumTrec_TrecFunc, ColumnNames.NumTrec_TrecFunc), Value)
			End Set
		End Property

		Public Overridable Property NumCapRH_TrecFunc As system.Int32
			Get
				return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCapRH_TrecFunc, ColumnNames.NumCapRH_TrecFunc))
			End Get
			Set
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumCapRH_TrecFunc, ColumnNames.NumCapRH_TrecFunc), Value)
			End Set
		End Property

		Public Overridable Property Qtde_TrecFunc As system.Double
			Get
				return MyBase.GetDouble(MyBase.GetField(Me.fields.Qtde_TrecFunc, ColumnNames.Qtde_TrecFunc))
			End Get
			Set
				MyBase.SetDouble(MyBase.GetField(Me.fields.Qtde_TrecFunc, ColumnNames.Qtde_TrecFunc), Value)
			End Set
		End Property

		Public Overridable Property DataAlt_TrecFunc As system.DateTime
			Get
				return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_TrecFunc, ColumnNames.DataAlt_TrecFunc))
			End Get
			Set
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_TrecFunc, ColumnNames.DataAlt_TrecFunc), Value)
			End Set
		End Property

		Public Overridable Property UsrAlt_TrecFunc As system.String
			Get
				return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_TrecFunc, ColumnNames.UsrAlt_TrecFunc))
			End Get
			Set
				MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_TrecFunc, ColumnNames.UsrAlt_TrecFunc), Value)
			End Set
		End Property

		''' <summary>
		''' String form of the column: the getter returns an empty string for a database null
		''' instead of calling the typed getter, and the setter turns an empty string into a null
		''' column.
		''' </summary>
		Public Overridable property s_NumTrec_TrecFunc As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumTrec_TrecFunc)

					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumTrec_TrecFunc, ColumnNames.NumTrec_TrecFunc))

				End If
			End Get
			Set
				' VB string equality treats Nothing as equal to an empty string, so assigning
				' Nothing also nulls the column; any other text is parsed by SetIntegerAsString
				' and stored through the typed property.
				If System.String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumTrec_TrecFunc)
				Else
					Me.NumTrec_TrecFunc = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable property s_NumCapRH_TrecFunc As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumCapRH_TrecFunc)

					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCapRH_TrecFunc, ColumnNames.NumCapRH_TrecFunc))

				End If
			End Get
			Set
				If System.String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumCapRH_TrecFunc)
				Else
					Me.NumCapRH_TrecFunc = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Same null-to-empty rule as the other s_ properties, with parsing and formatting done by
		''' the base double helpers.
		''' </summary>
		Public Overridable property s_Qtde_TrecFunc As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Qtde_TrecFunc)

					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Qtde_TrecFunc, ColumnNames.Qtde_TrecFunc))

				End If
			End Get
			Set
				If System.String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Qtde_TrecFunc)
				Else
					Me.Qtde_TrecFunc = MyBase.SetDoubleAsString(Value)
				End If
			End Set
		End Property

		Public Overridable property s_DataAlt_TrecFunc As String
			Get
				If MyBase.IsColumnNull(ColumnNames.DataAlt_TrecFunc)

					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_TrecFunc, ColumnNames.DataAlt_TrecFunc))

				End If
			End Get
			Set
				If System.String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.DataAlt_TrecFunc)
				Else
					Me.DataAlt_TrecFunc = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable property s_UsrAlt_TrecFunc As String
			Get
				If MyBase.IsColumnNull(ColumnNames.UsrAlt_TrecFunc)

					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_TrecFunc, ColumnNames.UsrAlt_TrecFunc))

				End If
			End Get
			Set
				If System.String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.UsrAlt_TrecFunc)
				Else
					Me.UsrAlt_TrecFunc = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		''' <summary>
		''' Container for the per-column Field values; it is private and only reached through the
		''' fields variable.
		''' </summary>
		Private class MyFields
			Public Property NumTrec_TrecFunc As Field
			Public Property NumCapRH_TrecFunc As Field
			Public Property Qtde_TrecFunc As Field
			Public Property DataAlt_TrecFunc As Field
			Public Property UsrAlt_TrecFunc As Field
		End Class

		Private _whereClause As WhereClause = nothing
		''' <summary>
		''' Created on first read and then reused, so conditions registered through it accumulate on
		''' the same Query until WhereClauseReset is called.
		''' </summary>
		Public ReadOnly Property Where As WhereClause
			Get
				If( _whereClause Is Nothing  ) Then
					_whereClause = New WhereClause(Me)
				End If

				Return _whereClause
			End Get
		End Property

		Private _aggregateClause As AggregateClause = nothing
		''' <summary>
		''' Created on first read and reused, mirroring Where but collecting aggregate parameters
		''' instead of filter conditions.
		''' </summary>
		Public ReadOnly Property Aggregate As AggregateClause
			Get
				If ( _aggregateClause Is Nothing ) Then
					_aggregateClause = New AggregateClause(Me)
				End If

				Return _aggregateClause
			End Get
		End Property


		''' <summary>
		''' Column list and placeholder list are built from the same parameter loop, so the Nth "?"
		''' always lines up with the Nth bracketed column and the Nth parameter.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command
			Dim cmd As Command = New Command()
			Dim param As Parameter

			Dim strField, strValues As StringBuilder

			strField = New StringBuilder()

			strValues = New StringBuilder()

			cmd.CommandType = CommandTypeEnum.adCmdText

			Me.CreateParameters(cmd)
			' Each parameter name has its "@" removed to give the column, so @Qtde_TrecFunc
			' becomes [Qtde_TrecFunc] and contributes one "?" to the values list.
			For Each param In cmd.Parameters
				strField.Append("[")
				strField.Append(param.Name.Replace("@", ""))
				strField.Append("],")

				strValues.Append("?,")
			Next
			' ToString(0, Length - 1) drops the trailing comma; with the five parameters this
			' yields "INSERT INTO [TrechoFuncionario] ([NumTrec_TrecFunc],...,[UsrAlt_TrecFunc])
			' VALUES (?,?,?,?,?)".
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strField.ToString(0, strField.Length - 1), strValues.ToString(0, strValues.Length - 1))
			Return cmd
		End Function

		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
			Dim cmd As Command = New Command()

			cmd.CommandType = CommandTypeEnum.adCmdText

			Me.CreateParameters(cmd)

			' The same five parameters used for INSERT are appended first, and the base builds the
			' UPDATE text from that collection.
			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

			Return cmd
		End Function

		Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
			Dim strSQL As StringBuilder = New StringBuilder()
			Dim cmd As Command = New Command()
			cmd.CommandType = CommandTypeEnum.adCmdText
			' Only the two key parameters are appended; their declaration text is written first
			' and the DELETE with the base key WHERE is appended after it.
			cmd.Parameters.Append(Parameters.NumTrec_TrecFunc)

			cmd.Parameters.Append(Parameters.NumCapRH_TrecFunc)

			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

			cmd.CommandText+="DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

			Return cmd
		End Function

		Private Sub CreateParameters(cmd As UAUADODB.Command)

			' The append order here sets both the column order and the placeholder order of the
			' INSERT, so a new column must be added here and to Parameters together.
			cmd.Parameters.Append(Parameters.NumTrec_TrecFunc)

			cmd.Parameters.Append(Parameters.NumCapRH_TrecFunc)

			cmd.Parameters.Append(Parameters.Qtde_TrecFunc)

			cmd.Parameters.Append(Parameters.DataAlt_TrecFunc)

			cmd.Parameters.Append(Parameters.UsrAlt_TrecFunc)

		End Sub

		Protected Overrides Function GetPrimaryKeyFields() As String()
			' Key columns in the order NumCapRH then NumTrec; LoadByPrimaryKey and
			' GetDeleteCommand supply both of these parameters for the WHERE built from this list.
			Return New String() {ColumnNames.NumCapRH_TrecFunc, ColumnNames.NumTrec_TrecFunc}
		End Function

		''' <summary>
		''' Positions the cursor on a zero-based row. An Index of 0 or below lands on the first row.
		''' An Index at or past RowCount moves RowCount - 1 times from the start, the same as Index
		''' = RowCount. With 3 rows, Index 2 moves twice and lands on the third row, and Index 7
		''' moves twice.
		''' </summary>
		Public Sub Item(Index As Integer)
			If (Index >= Me.RowCount) Then
				Me.Rewind

				' With zero rows any Index of 0 or more lands here, and the loop 0 To -2 runs no
				' times, so only Rewind happens.
				For i As Integer = 0 To Me.RowCount - 2
					Me.MoveNext
				Next
			ElseIf (Index <= 0) Then
				Me.Rewind
			Else
				Me.Rewind

				For i As Integer = 0 To Index - 1
					Me.MoveNext
				Next
			End If
		End Sub

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class Parameters
			Public Shared ReadOnly Property NumTrec_TrecFunc As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumTrec_TrecFunc", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property NumCapRH_TrecFunc As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_TrecFunc", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Qtde_TrecFunc As Parameter
				Get
					' Unlike the other columns this one passes an ADO DataTypeEnum value and two
					' size arguments to the factory.
					Return UAUADODBUtil.CriaADODBAParameter("@Qtde_TrecFunc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
				End Get
			End Property

			Public Shared ReadOnly Property DataAlt_TrecFunc As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_TrecFunc", SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property UsrAlt_TrecFunc As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_TrecFunc", SqlDbType.VarChar, 8)
				End Get
			End Property

		End Class

		<ComClass()>
		Public Class TrechoFuncionarioColumnNames
			Public ReadOnly Property NumTrec_TrecFunc As String
				Get
					Return "NumTrec_TrecFunc"
				End Get
			End Property

			Public ReadOnly Property NumCapRH_TrecFunc As String
				Get
					Return "NumCapRH_TrecFunc"
				End Get
			End Property

			Public ReadOnly Property Qtde_TrecFunc As String
				Get
					Return "Qtde_TrecFunc"
				End Get
			End Property

			Public ReadOnly Property DataAlt_TrecFunc As String
				Get
					Return "DataAlt_TrecFunc"
				End Get
			End Property

			Public ReadOnly Property UsrAlt_TrecFunc As String
				Get
					Return "UsrAlt_TrecFunc"
				End Get
			End Property
		End Class

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class ColumnNames

			Public Const NumTrec_TrecFunc As String = "NumTrec_TrecFunc"
			Public Const NumCapRH_TrecFunc As String = "NumCapRH_TrecFunc"
			Public Const Qtde_TrecFunc As String = "Qtde_TrecFunc"
			Public Const DataAlt_TrecFunc As String = "DataAlt_TrecFunc"
			Public Const UsrAlt_TrecFunc As String = "UsrAlt_TrecFunc"

		End Class

		#region "WhereParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class WhereClause

			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
			
			''' <summary>
			''' The tear-off is created once; unlike this class, its properties register a new
			''' condition on every read, so it is the route for adding a second condition on one
			''' column.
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

			''' <summary>
			''' Clearing the cached parameters and flushing the Query must happen together; flushing
			''' alone would leave cached parameters that later reads return without re-registering
			''' them.
			''' </summary>
			Public Sub WhereClauseReset()

					_NumTrec_TrecFunc_W = Nothing
					_NumCapRH_TrecFunc_W = Nothing
					_Qtde_TrecFunc_W = Nothing
					_DataAlt_TrecFunc_W = Nothing
					_UsrAlt_TrecFunc_W = Nothing
					Me._entity.Query.FlushWhereParameters()

			End Sub
		
			Private _NumTrec_TrecFunc_W As WhereParameter = Nothing
			''' <summary>
			''' First read obtains the parameter from TearOff, which registers it on the Query;
			''' later reads return the cached one and add nothing.
			''' </summary>
			Public ReadOnly Property NumTrec_TrecFunc() As WhereParameter 
				Get
					If _NumTrec_TrecFunc_W Is Nothing Then
						_NumTrec_TrecFunc_W = TearOff.NumTrec_TrecFunc
					End If
					Return _NumTrec_TrecFunc_W
				End Get
			End Property

			Private _NumCapRH_TrecFunc_W As WhereParameter = Nothing
			Public ReadOnly Property NumCapRH_TrecFunc() As WhereParameter 
				Get
					If _NumCapRH_TrecFunc_W Is Nothing Then
						_NumCapRH_TrecFunc_W = TearOff.NumCapRH_TrecFunc
					End If
					Return _NumCapRH_TrecFunc_W
				End Get
			End Property

			Private _Qtde_TrecFunc_W As WhereParameter = Nothing
			Public ReadOnly Property Qtde_TrecFunc() As WhereParameter 
				Get
					If _Qtde_TrecFunc_W Is Nothing Then
						_Qtde_TrecFunc_W = TearOff.Qtde_TrecFunc
					End If
					Return _Qtde_TrecFunc_W
				End Get
			End Property

			Private _DataAlt_TrecFunc_W As WhereParameter = Nothing
			Public ReadOnly Property DataAlt_TrecFunc() As WhereParameter 
				Get
					If _DataAlt_TrecFunc_W Is Nothing Then
						_DataAlt_TrecFunc_W = TearOff.DataAlt_TrecFunc
					End If
					Return _DataAlt_TrecFunc_W
				End Get
			End Property

			Private _UsrAlt_TrecFunc_W As WhereParameter = Nothing
			Public ReadOnly Property UsrAlt_TrecFunc() As WhereParameter 
				Get
					If _UsrAlt_TrecFunc_W Is Nothing Then
						_UsrAlt_TrecFunc_W = TearOff.UsrAlt_TrecFunc
					End If
					Return _UsrAlt_TrecFunc_W
				End Get
			End Property

			Private _entity As BusinessEntity

			<System.Runtime.InteropServices.ComVisible(False)>
			Public class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
			
		
				Public ReadOnly Property NumTrec_TrecFunc() As WhereParameter
					Get
						' Each read builds an equality condition for the column and adds it to the
						' entity's Query under the table name from QuerySource before returning it
						' for the caller to fill in.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTrec_TrecFunc, Parameters.NumTrec_TrecFunc, WhereParameter.Operand.IGUAL)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)			
						Return where
					End Get
				End Property

				Public ReadOnly Property NumCapRH_TrecFunc() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_TrecFunc, Parameters.NumCapRH_TrecFunc, WhereParameter.Operand.IGUAL)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)			
						Return where
					End Get
				End Property

				Public ReadOnly Property Qtde_TrecFunc() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_TrecFunc, Parameters.Qtde_TrecFunc, WhereParameter.Operand.IGUAL)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)			
						Return where
					End Get
				End Property

				Public ReadOnly Property DataAlt_TrecFunc() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_TrecFunc, Parameters.DataAlt_TrecFunc, WhereParameter.Operand.IGUAL)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)			
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrAlt_TrecFunc() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_TrecFunc, Parameters.UsrAlt_TrecFunc, WhereParameter.Operand.IGUAL)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)			
						Return where
					End Get
				End Property


				Private _clause as WhereClause
			End Class
		End Class

		<System.Runtime.InteropServices.ComVisible(False)>
		Public class AggregateClause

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

			''' <summary>
			''' Clears every cached aggregate parameter and flushes the Query so the next property
			''' read registers afresh.
			''' </summary>
			Public Sub AggregateClauseReset()

					_NumTrec_TrecFunc_W = Nothing
					_NumCapRH_TrecFunc_W = Nothing
					_Qtde_TrecFunc_W = Nothing
					_DataAlt_TrecFunc_W = Nothing
					_UsrAlt_TrecFunc_W = Nothing
					Me._entity.Query.FlushAggregateParameters()

			End Sub
		
			Private _NumTrec_TrecFunc_W As AggregateParameter = Nothing
			Public ReadOnly Property NumTrec_TrecFunc() As AggregateParameter 
				Get
					If _NumTrec_TrecFunc_W Is Nothing Then
						_NumTrec_TrecFunc_W = TearOff.NumTrec_TrecFunc
					End If
					Return _NumTrec_TrecFunc_W
				End Get
			End Property

			Private _NumCapRH_TrecFunc_W As AggregateParameter = Nothing
			Public ReadOnly Property NumCapRH_TrecFunc() As AggregateParameter 
				Get
					If _NumCapRH_TrecFunc_W Is Nothing Then
						_NumCapRH_TrecFunc_W = TearOff.NumCapRH_TrecFunc
					End If
					Return _NumCapRH_TrecFunc_W
				End Get
			End Property

			Private _Qtde_TrecFunc_W As AggregateParameter = Nothing
			Public ReadOnly Property Qtde_TrecFunc() As AggregateParameter 
				Get
					If _Qtde_TrecFunc_W Is Nothing Then
						_Qtde_TrecFunc_W = TearOff.Qtde_TrecFunc
					End If
					Return _Qtde_TrecFunc_W
				End Get
			End Property

			Private _DataAlt_TrecFunc_W As AggregateParameter = Nothing
			Public ReadOnly Property DataAlt_TrecFunc() As AggregateParameter 
				Get
					If _DataAlt_TrecFunc_W Is Nothing Then
						_DataAlt_TrecFunc_W = TearOff.DataAlt_TrecFunc
					End If
					Return _DataAlt_TrecFunc_W
				End Get
			End Property

			Private _UsrAlt_TrecFunc_W As AggregateParameter = Nothing
			Public ReadOnly Property UsrAlt_TrecFunc() As AggregateParameter 
				Get
					If _UsrAlt_TrecFunc_W Is Nothing Then
						_UsrAlt_TrecFunc_W = TearOff.UsrAlt_TrecFunc
					End If
					Return _UsrAlt_TrecFunc_W
				End Get
			End Property

			Private _entity As BusinessEntity

			<System.Runtime.InteropServices.ComVisible(False)>
			Public class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
			
		
				Public ReadOnly Property NumTrec_TrecFunc() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTrec_TrecFunc, Parameters.NumTrec_TrecFunc)
						' Registered on the Query without a table name, unlike where parameters,
						' and a new one is added on every read of the tear-off property.
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumCapRH_TrecFunc() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_TrecFunc, Parameters.NumCapRH_TrecFunc)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Qtde_TrecFunc() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_TrecFunc, Parameters.Qtde_TrecFunc)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataAlt_TrecFunc() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_TrecFunc, Parameters.DataAlt_TrecFunc)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrAlt_TrecFunc() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_TrecFunc, Parameters.UsrAlt_TrecFunc)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property


				Private _clause as AggregateClause
			End Class
		End Class
		#end region

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class JoinClause
			Public Sub New( JParameter As JoinParameter)
				Me._joinparameter = JParameter
			End Sub

			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(_joinparameter)
					End If
					Return  _tearOff
				End Get
			End Property
		
			Private _tearOff as TearOffJoinParameter

			Public Sub AddResultColumn(ColumnName As String)
				Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub
			
			Public Sub ClearResultColumn()
				Me._joinparameter.ClearResultColumnFromJoinedTable()
			End Sub
			
			''' <summary>
			''' Clears the stored conditions and the cached references together, so later property
			''' reads create new conditions instead of returning ones that are no longer in
			''' JoinConditions.
			''' </summary>
			Protected Sub ClearJoinConditions()
				Me._joinparameter.JoinConditions.Clear()
				Me._NumTrec_TrecFunc_J = Nothing
				Me._NumCapRH_TrecFunc_J = Nothing
				Me._Qtde_TrecFunc_J = Nothing
				Me._DataAlt_TrecFunc_J = Nothing
				Me._UsrAlt_TrecFunc_J = Nothing
			End Sub
			
			''' <summary>
			''' Builds the condition key from the parameter name without "@", qualifying it with the
			''' other clause's alias when one is given.
			''' </summary>
			Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.IGUAL) as JoinCondition
				Dim strColumnName As String

				If FromJoinClause Is Nothing Then
					strColumnName = ColumnParameter.Name.Replace("@", "")
				Else
					' For example, Parameters.NumTrec_TrecFunc with a FromJoinClause whose alias
					' is T1 gives "[T1].[NumTrec_TrecFunc]", while a Nothing FromJoinClause gives
					' just "NumTrec_TrecFunc".
					strColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
				End If
				Dim condition As JoinCondition

				' An existing condition under the same key is returned as is, so the Operand
				' passed on a repeat call has no effect on it.
				If Me._joinparameter.JoinConditions.ContainsKey(strColumnName) Then
					condition = Me._joinparameter.JoinConditions(strColumnName)
				Else
					condition = New JoinCondition(strColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
					Me._joinparameter.AddJoinCondition(condition)
				End If

				Return  condition
			End Function

			Private _NumTrec_TrecFunc_J As JoinCondition = Nothing
			''' <summary>
			''' Cached after the first read; the tear-off looks the condition up by column name
			''' first, so it is not created twice within the same JoinParameter.
			''' </summary>
			Public ReadOnly Property NumTrec_TrecFunc() As JoinCondition
				Get
					If _NumTrec_TrecFunc_J Is Nothing Then
						_NumTrec_TrecFunc_J = TearOff.NumTrec_TrecFunc
					End If

					Return _NumTrec_TrecFunc_J
				End Get
			End Property

			Private _NumCapRH_TrecFunc_J As JoinCondition = Nothing
			Public ReadOnly Property NumCapRH_TrecFunc() As JoinCondition
				Get
					If _NumCapRH_TrecFunc_J Is Nothing Then
						_NumCapRH_TrecFunc_J = TearOff.NumCapRH_TrecFunc
					End If

					Return _NumCapRH_TrecFunc_J
				End Get
			End Property

			Private _Qtde_TrecFunc_J As JoinCondition = Nothing
			Public ReadOnly Property Qtde_TrecFunc() As JoinCondition
				Get
					If _Qtde_TrecFunc_J Is Nothing Then
						_Qtde_TrecFunc_J = TearOff.Qtde_TrecFunc
					End If

					Return _Qtde_TrecFunc_J
				End Get
			End Property

			Private _DataAlt_TrecFunc_J As JoinCondition = Nothing
			Public ReadOnly Property DataAlt_TrecFunc() As JoinCondition
				Get
					If _DataAlt_TrecFunc_J Is Nothing Then
						_DataAlt_TrecFunc_J = TearOff.DataAlt_TrecFunc
					End If

					Return _DataAlt_TrecFunc_J
				End Get
			End Property

			Private _UsrAlt_TrecFunc_J As JoinCondition = Nothing
			Public ReadOnly Property UsrAlt_TrecFunc() As JoinCondition
				Get
					If _UsrAlt_TrecFunc_J Is Nothing Then
						_UsrAlt_TrecFunc_J = TearOff.UsrAlt_TrecFunc
					End If

					Return _UsrAlt_TrecFunc_J
				End Get
			End Property

			Private _joinparameter As JoinParameter

			<System.Runtime.InteropServices.ComVisible(False)>
			Public Class TearOffJoinParameter
				Public Sub New( ByVal clause As JoinParameter )
					Me._clause = clause
				End Sub

				Public ReadOnly Property NumTrec_TrecFunc() As JoinCondition
					Get
						Dim condition As JoinCondition

						' Because the key is the bare column name, this property and
						' AddJoinCondition called with a Nothing FromJoinClause both check
						' JoinConditions for the same key.
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumTrec_TrecFunc) Then
							condition = Me._clause.JoinConditions(ColumnNames.NumTrec_TrecFunc)
						Else
							' New conditions use the equality operand and carry
							' "TrechoFuncionario" as their final argument, where AddJoinCondition
							' passes Nothing.
							condition = New JoinCondition(ColumnNames.NumTrec_TrecFunc, Parameters.NumTrec_TrecFunc, "", WhereParameter.Operand.IGUAL, False, Nothing, "TrechoFuncionario")
							Me._clause.AddJoinCondition(condition)
						End If

						Return  condition
					End Get
				End Property 

				Public ReadOnly Property NumCapRH_TrecFunc() As JoinCondition
					Get
						Dim condition As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_TrecFunc) Then
							condition = Me._clause.JoinConditions(ColumnNames.NumCapRH_TrecFunc)
						Else
							condition = New JoinCondition(ColumnNames.NumCapRH_TrecFunc, Parameters.NumCapRH_TrecFunc, "", WhereParameter.Operand.IGUAL, False, Nothing, "TrechoFuncionario")
							Me._clause.AddJoinCondition(condition)
						End If

						Return  condition
					End Get
				End Property 

				Public ReadOnly Property Qtde_TrecFunc() As JoinCondition
					Get
						Dim condition As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Qtde_TrecFunc) Then
							condition = Me._clause.JoinConditions(ColumnNames.Qtde_TrecFunc)
						Else
							condition = New JoinCondition(ColumnNames.Qtde_TrecFunc, Parameters.Qtde_TrecFunc, "", WhereParameter.Operand.IGUAL, False, Nothing, "TrechoFuncionario")
							Me._clause.AddJoinCondition(condition)
						End If

						Return  condition
					End Get
				End Property 

				Public ReadOnly Property DataAlt_TrecFunc() As JoinCondition
					Get
						Dim condition As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_TrecFunc) Then
							condition = Me._clause.JoinConditions(ColumnNames.DataAlt_TrecFunc)
						Else
							condition = New JoinCondition(ColumnNames.DataAlt_TrecFunc, Parameters.DataAlt_TrecFunc, "", WhereParameter.Operand.IGUAL, False, Nothing, "TrechoFuncionario")
							Me._clause.AddJoinCondition(condition)
						End If

						Return  condition
					End Get
				End Property 

				Public ReadOnly Property UsrAlt_TrecFunc() As JoinCondition
					Get
						Dim condition As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_TrecFunc) Then
							condition = Me._clause.JoinConditions(ColumnNames.UsrAlt_TrecFunc)
						Else
							condition = New JoinCondition(ColumnNames.UsrAlt_TrecFunc, Parameters.UsrAlt_TrecFunc, "", WhereParameter.Operand.IGUAL, False, Nothing, "TrechoFuncionario")
							Me._clause.AddJoinCondition(condition)
						End If

						Return  condition
					End Get
				End Property 

				Private _clause As JoinParameter
			End Class
		End Class

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class JoinsProxy
			Inherits ListJoinsParameter

			Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
				Get
					If MyBase.Contains(JoinedAlias) Then
						' A new JoinClause is built on every read, so its cached condition
						' references do not carry over between reads; the conditions themselves
						' stay in the JoinParameter and are found again by key.
						Return New JoinClause(MyBase.Item(JoinedAlias))
					Else
						' An unknown alias yields Nothing rather than an exception, so callers
						' must check before using the clause.
						Return Nothing
					End If
				End Get
			End Property
		End Class

		Private _joins As JoinsProxy = Nothing

		Public ReadOnly Property Joins() As JoinsProxy
			Get
				If _joins Is Nothing Then
					_joins = New JoinsProxy()
					' The proxy is handed to the Query only once, on first read, so joins added
					' through it later are seen by that same Query.
					MyBase.Query.SetJoins(CType(_joins, ListJoinsParameter))
				End If
				Return _joins
			End Get
		End Property

		''' <summary>
		''' Validation entry point shared by AddNew, Insert and Alter; any failure propagates to the
		''' caller unchanged.
		''' </summary>
		Private Sub ValidaDados(objTrechoFuncionarioInfo As TrechoFuncionarioInfo)

        Try

            ValidaDadosNotNull(objTrechoFuncionarioInfo)

        Catch ex As Exception

            ' A bare Throw rethrows the caught exception with its original stack trace.
            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE(NumCapRH_TrecFunc As Integer, NumTrec_TrecFunc As Integer)

    End Sub

    Private Sub ValidaDadosNotNull(objTrechoFuncionarioInfo As TrechoFuncionarioInfo)

        Dim strMensagem As String = ""

        Try

            If objTrechoFuncionarioInfo.DataAlt_TrecFunc = "#12:00:00 AM#" Then
                strMensagem = strMensagem & "DataAlt_TrecFunc,"
            End If

            ' Missing field names are collected into one comma-terminated list, so a missing user
            ' alone gives "UsrAlt_TrecFunc," as the message argument.
            If objTrechoFuncionarioInfo.UsrAlt_TrecFunc Is Nothing Then
                strMensagem = strMensagem & "UsrAlt_TrecFunc,"
            End If

            ' A single exception reports every failing field at once instead of stopping at the
            ' first one.
            If strMensagem <> "" Then

                Throw New ExceptionValoresInvalidos("", strMensagem)

            End If

        Catch ex As Exception

            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Works as an insert-or-overwrite on the loaded recordset: validates, positions on the row
    ''' with the same key if one is loaded, otherwise adds a row, then copies all five values into
    ''' it.
    ''' </summary>
    Public Overloads Sub AddNew(objTrechoFuncionarioInfo As TrechoFuncionarioInfo)

        Try

            ValidaDados(objTrechoFuncionarioInfo)

            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If Me.RowCount <> 0 Then

                MyBase.FindByPrimaryKey(objTrechoFuncionarioInfo)

                ' EOF after the key search means no loaded row has this key; when one is found the
                ' cursor stays on it and its values are overwritten below.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else

                MyBase.AddNew()

            End If

            ' All five columns are written, so fields the caller left at default in the Info
            ' overwrite the row's existing values.
            Me.NumTrec_TrecFunc = objTrechoFuncionarioInfo.NumTrec_TrecFunc
            Me.NumCapRH_TrecFunc = objTrechoFuncionarioInfo.NumCapRH_TrecFunc
            Me.Qtde_TrecFunc = objTrechoFuncionarioInfo.Qtde_TrecFunc
            Me.DataAlt_TrecFunc = objTrechoFuncionarioInfo.DataAlt_TrecFunc
            Me.UsrAlt_TrecFunc = objTrechoFuncionarioInfo.UsrAlt_TrecFunc

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Validation runs first so invalid data never reaches the base Insert.
    ''' </summary>
    Public Sub Insert(objTrechoFuncionarioInfo As TrechoFuncionarioInfo)

        Try

            ValidaDados(objTrechoFuncionarioInfo)

            MyBase.Insert(objTrechoFuncionarioInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Same validation as Insert, then the base Alter.
    ''' </summary>
    Public Sub Alter(objTrechoFuncionarioInfo As TrechoFuncionarioInfo)

        Try

            ValidaDados(objTrechoFuncionarioInfo)

            MyBase.Alter(objTrechoFuncionarioInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Builds an Info holding only the two key values and delegates, so both Delete overloads
    ''' follow the same path.
    ''' </summary>
    Public Sub Delete(NumCapRH_TrecFunc As Integer, NumTrec_TrecFunc As Integer)

        Try
            ValidaDELETE(NumCapRH_TrecFunc, NumTrec_TrecFunc)

            Dim objTrechoFuncionarioInfo As TrechoFuncionarioInfo = New TrechoFuncionarioInfo()

            objTrechoFuncionarioInfo.NumTrec_TrecFunc = NumTrec_TrecFunc
            objTrechoFuncionarioInfo.NumCapRH_TrecFunc = NumCapRH_TrecFunc

            Delete(objTrechoFuncionarioInfo)

        Catch ex As Exception

            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base first and then removes the same row from the loaded recordset so
    ''' the in-memory data matches.
    ''' </summary>
    Public Sub Delete(objTrechoFuncionarioInfo As TrechoFuncionarioInfo)

        Dim objTrechoFuncionario As TrechoFuncionario = New TrechoFuncionario()

        Try

            ValidaDELETE(objTrechoFuncionarioInfo.NumCapRH_TrecFunc, objTrechoFuncionarioInfo.NumTrec_TrecFunc)

            MyBase.Delete(objTrechoFuncionarioInfo)

            ' The local removal runs only when rows are loaded; otherwise the base delete is the
            ' whole operation.
            If Me.RowCount <> 0 Then

                ' Position and filter are stored before the key search because FindByPrimaryKey
                ' moves the cursor.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim objTrechoFuncionarioFIND As TrechoFuncionarioInfo = New TrechoFuncionarioInfo()

                objTrechoFuncionarioFIND.NumTrec_TrecFunc = objTrechoFuncionarioInfo.NumTrec_TrecFunc
                objTrechoFuncionarioFIND.NumCapRH_TrecFunc = objTrechoFuncionarioInfo.NumCapRH_TrecFunc

                MyBase.FindByPrimaryKey(objTrechoFuncionarioFIND)

                ' EOF means the row was not in the loaded set, so only the base delete applies.
                If Not Me.DefaultView.EOF Then

                    ' Only the current row is deleted from the view, and AcceptChanges for that
                    ' row keeps it from being counted as a pending change afterwards.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)

                End If

                ' Returns the cursor and filter to where they were before the search.
                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info. When the view is at BOF or EOF, so that there is no
    ''' current row, the Info is returned with its default values.
    ''' </summary>
    Public Function GetInfoData() As TrechoFuncionarioInfo

        Dim objTrechoFuncionarioInfo As TrechoFuncionarioInfo = New TrechoFuncionarioInfo()

        ' Both EOF and BOF are checked because reading the properties with no current row would
        ' fail.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objTrechoFuncionarioInfo.NumTrec_TrecFunc = Me.NumTrec_TrecFunc
            objTrechoFuncionarioInfo.NumCapRH_TrecFunc = Me.NumCapRH_TrecFunc
            objTrechoFuncionarioInfo.Qtde_TrecFunc = Me.Qtde_TrecFunc
            objTrechoFuncionarioInfo.DataAlt_TrecFunc = Me.DataAlt_TrecFunc
            objTrechoFuncionarioInfo.UsrAlt_TrecFunc = Me.UsrAlt_TrecFunc

        End If

        Return objTrechoFuncionarioInfo

    End Function

End Class
