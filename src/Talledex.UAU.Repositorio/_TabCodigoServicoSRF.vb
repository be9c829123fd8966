' Maps the TabCodigoServicoSRF table onto an entity. Typed properties read and write the current
' row, and the s_ properties give a string view of the same columns. The Get*Command overrides
' build insert, update and delete commands from one parameter set built in a fixed column order.
' The Where, Aggregate and Joins builders register conditions on the base Query, and their
' per-column properties cache each condition until it is reset. The Info-based methods (AddNew,
' Insert, Alter, Delete) check required fields, delegate to the base class, and keep the loaded
' rows in step. Rows must be loaded or added before the properties, Item or GetInfoData read a
' current row.
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' QuerySource is set in the constructor and names the table that the SELECT, INSERT and DELETE
''' texts embed, and the one that the where builders pass to the query.
''' </summary>
Public MustInherit Class _TabCodigoServicoSRF
	Inherits SqlClientEntity
	
	Public Sub New() 
		' Set before anything else runs, because LoadAll, LoadByPrimaryKey and the command
		' builders read it to name the table.
		Me.QuerySource = "TabCodigoServicoSRF"
	End Sub
	
	Public Overrides Sub AddNew()
		MyBase.AddNew
	End Sub
	
	Public Function LoadAll() As Boolean
		
		Dim parameters As ListDictionary = Nothing
		
		' The text has no placeholders, so no parameter collection is passed.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
	End Function
	
	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_csrf As String) As Boolean
		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""

		' The dictionary key is the @Codigo_csrf parameter (VarChar, size 5) and the value is the
		' key being looked up.
		parameters.Add(_TabCodigoServicoSRF.Parameters.Codigo_csrf, Codigo_csrf)

	    ' The query text starts with the parameter declaration built from the dictionary, and the
	    ' SELECT follows it.
	    Dim SQLQuery As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' wherePrimaryKey is still empty at this point, so this line ends the text at "WHERE ".
		SQLQuery = SQLQuery & "SELECT * FROM [" & Me.QuerySource & "] WHERE " + wherePrimaryKey

		' The key predicate from the base class is fetched here and appended only in the
		' LoadFromSql call below, which completes the statement.
		wherePrimaryKey = MyBase.GetWherePrimaryKey
		Return MyBase.LoadFromSql(SQLQuery & wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)
	End Function
	
	''' <summary>
	''' Holds the single column-names object. ColumnNamesCOM creates it on first call and returns
	''' that same instance afterwards.
	''' </summary>
	Private _arq As TabCodigoServicoSRFColumnNames
	Public Function ColumnNamesCOM() As _TabCodigoServicoSRF.TabCodigoServicoSRFColumnNames
		If _arq Is Nothing Then
			_arq = New _TabCodigoServicoSRF.TabCodigoServicoSRFColumnNames
		End If
		Return _arq
	End Function

	''' <summary>
	''' Each typed property reaches the current row's column through Getfield, given this column's
	''' slot in fields and its name. The matching Get/Set helper handles the value as the property's
	''' type.
	''' </summary>
	Public Overridable Property Codigo_csrf() As String
		Get
			Return MyBase.GetString(MyBase.Getfield(fields.[Codigo_csrf], "Codigo_csrf"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.Getfield(fields.[Codigo_csrf], "Codigo_csrf"), Value)
		End Set
	End Property
	
	Public Overridable Property Descr_csrf() As String
		Get
			Return MyBase.GetString(MyBase.Getfield(fields.[Descr_csrf], "Descr_csrf"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.Getfield(fields.[Descr_csrf], "Descr_csrf"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Stored as a Byte to match the TinyInt parameter, so the values run from 0 to 255.
	''' </summary>
	Public Overridable Property AtInat_csrf() As Byte
		Get
			Return MyBase.GetByte(MyBase.Getfield(fields.[AtInat_csrf], "AtInat_csrf"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.Getfield(fields.[AtInat_csrf], "AtInat_csrf"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Paired with the DateTime parameter. ValidaDadosNotNull treats a midnight value here as a
	''' missing date.
	''' </summary>
	Public Overridable Property DataCad_csrf() As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.Getfield(fields.[DataCad_csrf], "DataCad_csrf"))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.Getfield(fields.[DataCad_csrf], "DataCad_csrf"), Value)
		End Set
	End Property
	
	Public Overridable Property UsrCad_csrf() As String
		Get
			Return MyBase.GetString(MyBase.Getfield(fields.[UsrCad_csrf], "UsrCad_csrf"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.Getfield(fields.[UsrCad_csrf], "UsrCad_csrf"), Value)
		End Set
	End Property
	

	''' <summary>
	''' String view of the column. A NULL column reads as String.Empty, and writing String.Empty
	''' stores NULL, so an empty string cannot be stored through these properties. For example,
	''' setting s_Descr_csrf to "" leaves Descr_csrf NULL.
	''' </summary>
	Public Overridable Property s_Codigo_csrf() As String
		Get
			If MyBase.IsColumnNull("Codigo_csrf") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.Getfield(fields.[Codigo_csrf], "Codigo_csrf"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Codigo_csrf")
			Else
				' A non-empty value is converted by SetStringAsString and written through the
				' typed property, so both paths go through the same Getfield call.
				Me.[Codigo_csrf] = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Descr_csrf() As String
		Get
			If MyBase.IsColumnNull("Descr_csrf") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.Getfield(fields.[Descr_csrf], "Descr_csrf"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Descr_csrf")
			Else
				Me.[Descr_csrf] = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_AtInat_csrf() As String
		Get
			If MyBase.IsColumnNull("AtInat_csrf") Then
				Return String.Empty
			End If
			' The Byte is returned as text, so a stored 1 reads as "1".
			Return MyBase.GetByteAsString(MyBase.Getfield(fields.[AtInat_csrf], "AtInat_csrf"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("AtInat_csrf")
			Else
				' The text is turned into a Byte by SetByteAsString before it goes through the
				' typed AtInat_csrf setter.
				Me.[AtInat_csrf] = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_DataCad_csrf() As String
		Get
			If MyBase.IsColumnNull("DataCad_csrf") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.Getfield(fields.[DataCad_csrf], "DataCad_csrf"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DataCad_csrf")
			Else
				' The text is converted by SetDateTimeAsString and stored through the typed
				' DataCad_csrf property.
				Me.[DataCad_csrf] = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_UsrCad_csrf() As String
		Get
			If MyBase.IsColumnNull("UsrCad_csrf") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.Getfield(fields.[UsrCad_csrf], "UsrCad_csrf"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("UsrCad_csrf")
			Else
				Me.[UsrCad_csrf] = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	

	''' <summary>
	''' Created on first use and bound to this entity. Later reads return the same builder, so its
	''' cached column conditions last until WhereClauseReset.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' Created on first use, like Where. Its cached aggregate parameters last until
	''' AggregateClauseReset.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property
	
	''' <summary>
	''' Builds the INSERT from the parameters that CreateParameters appends, stripping "@" from each
	''' name for the bracketed column list and adding one "?" per parameter. With the five
	''' parameters the text is "INSERT INTO [TabCodigoServicoSRF]
	''' ([Codigo_csrf],[Descr_csrf],[AtInat_csrf],[DataCad_csrf],[UsrCad_csrf]) VALUES (?,?,?,?,?)".
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim colNames As StringBuilder = New StringBuilder()
		Dim colValues As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		
		' Names and placeholders come from the same loop, so the nth column lines up with the nth
		' positional "?" and with the nth parameter.
		For Each parameter As Parameter In cmd.Parameters
			colNames.Append("[")
			colNames.Append(parameter.Name.Replace("@", ""))
			colNames.Append("],")
			colValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma that the loop leaves on both lists.
		' This relies on at least one parameter having been appended, which CreateParameters
		' ensures.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
							colNames.ToString(0, (colNames.Length - 1)), colValues.ToString(0, (colValues.Length - 1)))

		Return cmd
	End Function

	''' <summary>
	''' Uses the same five parameters as the insert. The SET and WHERE text comes from the base
	''' GetSQLUpdate, which is given that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function
	
	''' <summary>
	''' Binds only the key parameter. The text is the declaration produced for the command, followed
	''' by a DELETE whose predicate comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sql As StringBuilder = New StringBuilder()
		Dim cmd As Command = New CommandClass()
			
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_TabCodigoServicoSRF.Parameters.Codigo_csrf)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey

		Return cmd
	End Function
	
	''' <summary>
	''' Appends one parameter per column in a fixed order. GetInsertCommand takes its column list
	''' and placeholders from this order, and GetUpdateCommand hands the same collection to
	''' GetSQLUpdate.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(_TabCodigoServicoSRF.Parameters.Codigo_csrf)
		cmd.Parameters.Append(_TabCodigoServicoSRF.Parameters.Descr_csrf)
		cmd.Parameters.Append(_TabCodigoServicoSRF.Parameters.AtInat_csrf)
		cmd.Parameters.Append(_TabCodigoServicoSRF.Parameters.DataCad_csrf)
		cmd.Parameters.Append(_TabCodigoServicoSRF.Parameters.UsrCad_csrf)
	End Sub

	''' <summary>
	''' The key is the single column Codigo_csrf, the same column that LoadByPrimaryKey and
	''' GetDeleteCommand bind.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Codigo_csrf"}
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and then calling MoveNext. On an
	''' empty set RowCount is 0, so any Index of 0 or more takes the first branch, and its loop from
	''' 0 To -2 runs no times.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' An index at or beyond RowCount moves from the first row RowCount - 1 times, which leaves
		' the cursor on the last row.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next i
		Else
			' A negative Index clamps to the first row, as 0 does.
			If Index <= 0 Then
				MyBase.Rewind()
			Else
				MyBase.Rewind()
				' Index 2 gives two MoveNext calls, which leaves the cursor on the third row.
				For i = 0 To Index - 1
					MyBase.MoveNext()
				Next i
			End If
		End If
	End Sub

	#Region "Parameters"
	''' <summary>
	''' Each getter calls CriaADODBAParameter again on every access. Sizes follow the columns:
	''' VarChar lengths 5, 500 and 8; the TinyInt and DateTime parameters pass 0.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class Parameters 
		
		Public Shared ReadOnly Property Codigo_csrf() As Parameter
			Get
				' The name carries the "@" prefix. GetInsertCommand and
				' JoinClause.AddJoinCondition strip it to get the bare column name.
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_csrf", SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property Descr_csrf() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_csrf", SqlDbType.VarChar, 500)
			End Get
		End Property
		
		Public Shared ReadOnly Property AtInat_csrf() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_csrf", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_csrf() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_csrf", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_csrf() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_csrf", SqlDbType.VarChar, 8)
			End Get
		End Property
		
	End class
	#End Region	
	
	#Region "ColumnNames"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class ColumnNames
		
		''' <summary>
		''' These constants are the column names that the where, aggregate and join builders pass
		''' when they create conditions, and that TearOffJoinParameter looks up in JoinConditions.
		''' </summary>
		Public Const Codigo_csrf As String = "Codigo_csrf"
		Public Const Descr_csrf As String = "Descr_csrf"
		Public Const AtInat_csrf As String = "AtInat_csrf"
		Public Const DataCad_csrf As String = "DataCad_csrf"
		Public Const UsrCad_csrf As String = "UsrCad_csrf"
	End class
	
	''' <summary>
	''' Exposes the same constants as instance properties, so they can be read from the object that
	''' ColumnNamesCOM returns.
	''' </summary>
	<ComClass()> _
	Public class TabCodigoServicoSRFColumnNames

		Public ReadOnly Property Codigo_csrf() As String
			Get
				Return _TabCodigoServicoSRF.ColumnNames.Codigo_csrf
			End Get
		End Property
		
		Public ReadOnly Property Descr_csrf() As String
			Get
				Return _TabCodigoServicoSRF.ColumnNames.Descr_csrf
			End Get
		End Property
		
		Public ReadOnly Property AtInat_csrf() As String
			Get
				Return _TabCodigoServicoSRF.ColumnNames.AtInat_csrf
			End Get
		End Property
		
		Public ReadOnly Property DataCad_csrf() As String
			Get
				Return _TabCodigoServicoSRF.ColumnNames.DataCad_csrf
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_csrf() As String
			Get
				Return _TabCodigoServicoSRF.ColumnNames.UsrCad_csrf
			End Get
		End Property
		
	End class		
	#End Region	

	''' <summary>
	''' Supplies one Field slot per column, and each typed property passes its slot to Getfield.
	''' </summary>
	Private fields As MyFields = New MyFields()

	#Region "MyFields"
	Private Class MyFields

		Public Property [Codigo_csrf]() As Field
			Get
				Return _Codigo_csrf
			End Get
			Set(ByVal value As Field)
				_Codigo_csrf = value
			End Set
		End Property
		Private _Codigo_csrf As Field
		
		Public Property [Descr_csrf]() As Field
			Get
				Return _Descr_csrf
			End Get
			Set(ByVal value As Field)
				_Descr_csrf = value
			End Set
		End Property
		Private _Descr_csrf As Field
		
		Public Property [AtInat_csrf]() As Field
			Get
				Return _AtInat_csrf
			End Get
			Set(ByVal value As Field)
				_AtInat_csrf = value
			End Set
		End Property
		Private _AtInat_csrf As Field
		
		Public Property [DataCad_csrf]() As Field
			Get
				Return _DataCad_csrf
			End Get
			Set(ByVal value As Field)
				_DataCad_csrf = value
			End Set
		End Property
		Private _DataCad_csrf As Field
		
		Public Property [UsrCad_csrf]() As Field
			Get
				Return _UsrCad_csrf
			End Get
			Set(ByVal value As Field)
				_UsrCad_csrf = value
			End Set
		End Property
		Private _UsrCad_csrf As Field
		
	End Class
	#End Region	

	#Region "WhereClause"
	''' <summary>
	''' Builds equality conditions on this table's columns and adds them to the entity's Query. The
	''' per-column properties add one condition each and reuse it, while TearOff adds a new one on
	''' every read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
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

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Every read creates a new Equal WhereParameter and adds it to the query, so reading
			''' this twice adds two conditions on Codigo_csrf. TearOff is how the same column can be
			''' tested more than once.
			''' </summary>
			Public ReadOnly Property [Codigo_csrf]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[Codigo_csrf], Parameters.[Codigo_csrf], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [Descr_csrf]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[Descr_csrf], Parameters.[Descr_csrf], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [AtInat_csrf]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[AtInat_csrf], Parameters.[AtInat_csrf], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [DataCad_csrf]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[DataCad_csrf], Parameters.[DataCad_csrf], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [UsrCad_csrf]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[UsrCad_csrf], Parameters.[UsrCad_csrf], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' The first read registers a condition through TearOff. Later reads return that same
		''' parameter without adding another, until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property [Codigo_csrf]() As WhereParameter 
			Get
				If _Codigo_csrf_W Is Nothing Then
					_Codigo_csrf_W = TearOff.[Codigo_csrf]
				End If
				Return _Codigo_csrf_W
			End Get
		End Property

		Public ReadOnly Property [Descr_csrf]() As WhereParameter 
			Get
				If _Descr_csrf_W Is Nothing Then
					_Descr_csrf_W = TearOff.[Descr_csrf]
				End If
				Return _Descr_csrf_W
			End Get
		End Property

		Public ReadOnly Property [AtInat_csrf]() As WhereParameter 
			Get
				If _AtInat_csrf_W Is Nothing Then
					_AtInat_csrf_W = TearOff.[AtInat_csrf]
				End If
				Return _AtInat_csrf_W
			End Get
		End Property

		Public ReadOnly Property [DataCad_csrf]() As WhereParameter 
			Get
				If _DataCad_csrf_W Is Nothing Then
					_DataCad_csrf_W = TearOff.[DataCad_csrf]
				End If
				Return _DataCad_csrf_W
			End Get
		End Property

		Public ReadOnly Property [UsrCad_csrf]() As WhereParameter 
			Get
				If _UsrCad_csrf_W Is Nothing Then
					_UsrCad_csrf_W = TearOff.[UsrCad_csrf]
				End If
				Return _UsrCad_csrf_W
			End Get
		End Property

		Private _Codigo_csrf_W as WhereParameter = Nothing
		Private _Descr_csrf_W as WhereParameter = Nothing
		Private _AtInat_csrf_W as WhereParameter = Nothing
		Private _DataCad_csrf_W as WhereParameter = Nothing
		Private _UsrCad_csrf_W as WhereParameter = Nothing
		Private _tearOff As TearOffWhereParameter
		Private _entity As BusinessEntity

		''' <summary>
		''' Clears the cached parameters and flushes the query's where parameters together. The next
		''' read of a column property then registers a fresh condition instead of returning one the
		''' query has dropped.
		''' </summary>
		Public Sub WhereClauseReset()
			
			_Codigo_csrf_W = Nothing
		
			_Descr_csrf_W = Nothing
		
			_AtInat_csrf_W = Nothing
		
			_DataCad_csrf_W = Nothing
		
			_UsrCad_csrf_W = Nothing
		
			_entity.Query.FlushWhereParameters	
		End Sub
		
	End Class
	#End Region	
	
	#Region "Aggregate Clause"
	''' <summary>
	''' Same pattern as WhereClause, but each parameter goes to AddAggregateParameter and has no
	''' operand.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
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

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Every read creates a new AggregateParameter and adds it to the query, so repeated
			''' reads add repeated aggregates.
			''' </summary>
			Public ReadOnly Property [Codigo_csrf]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Codigo_csrf], Parameters.[Codigo_csrf])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [Descr_csrf]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Descr_csrf], Parameters.[Descr_csrf])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [AtInat_csrf]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[AtInat_csrf], Parameters.[AtInat_csrf])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [DataCad_csrf]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[DataCad_csrf], Parameters.[DataCad_csrf])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [UsrCad_csrf]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[UsrCad_csrf], Parameters.[UsrCad_csrf])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		
		''' <summary>
		''' Registers once through TearOff and returns the cached parameter on later reads, until
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property [Codigo_csrf]() As AggregateParameter 
			Get
				If _Codigo_csrf_W Is Nothing Then
					_Codigo_csrf_W = TearOff.[Codigo_csrf]
				End If
				Return _Codigo_csrf_W
			End Get
		End Property

		Public ReadOnly Property [Descr_csrf]() As AggregateParameter 
			Get
				If _Descr_csrf_W Is Nothing Then
					_Descr_csrf_W = TearOff.[Descr_csrf]
				End If
				Return _Descr_csrf_W
			End Get
		End Property

		Public ReadOnly Property [AtInat_csrf]() As AggregateParameter 
			Get
				If _AtInat_csrf_W Is Nothing Then
					_AtInat_csrf_W = TearOff.[AtInat_csrf]
				End If
				Return _AtInat_csrf_W
			End Get
		End Property

		Public ReadOnly Property [DataCad_csrf]() As AggregateParameter 
			Get
				If _DataCad_csrf_W Is Nothing Then
					_DataCad_csrf_W = TearOff.[DataCad_csrf]
				End If
				Return _DataCad_csrf_W
			End Get
		End Property

		Public ReadOnly Property [UsrCad_csrf]() As AggregateParameter 
			Get
				If _UsrCad_csrf_W Is Nothing Then
					_UsrCad_csrf_W = TearOff.[UsrCad_csrf]
				End If
				Return _UsrCad_csrf_W
			End Get
		End Property

		Private _Codigo_csrf_W as AggregateParameter = Nothing
		Private _Descr_csrf_W as AggregateParameter = Nothing
		Private _AtInat_csrf_W as AggregateParameter = Nothing
		Private _DataCad_csrf_W as AggregateParameter = Nothing
		Private _UsrCad_csrf_W as AggregateParameter = Nothing
		Private _tearOff As TearOffAggregateParameter
		Private _entity As BusinessEntity

		''' <summary>
		''' Clears the cached parameters and flushes the query's aggregate parameters, so the next
		''' read registers a new aggregate.
		''' </summary>
		Public Sub AggregateClauseReset()
		
			_Codigo_csrf_W = Nothing
		
			_Descr_csrf_W = Nothing
		
			_AtInat_csrf_W = Nothing
		
			_DataCad_csrf_W = Nothing
		
			_UsrCad_csrf_W = Nothing
		
			_entity.Query.FlushAggregateParameters	
		End Sub
		
	End Class
	#End Region	

	#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter from the query's join list. Its column properties and
	''' AddJoinCondition store their conditions in that JoinParameter's JoinConditions.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		Private _joinparameter As JoinParameter

		Public Sub New(ByVal JParameter As JoinParameter)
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

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			''' <summary>
			''' If a condition is already stored under this column name it is returned; otherwise a
			''' new Equal condition tagged with the table name is created and added. Because the
			''' lookup reads the JoinParameter, the reuse also holds across different JoinClause
			''' wrappers.
			''' </summary>
			Public ReadOnly Property [Codigo_csrf]() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.[Codigo_csrf]) Then
						where = _clause.JoinConditions(ColumnNames.[Codigo_csrf])
					
					Else				
						where = New JoinCondition(ColumnNames.[Codigo_csrf], _TabCodigoServicoSRF.Parameters.Codigo_csrf, "", WhereParameter.Operand.Equal, False, Nothing, "TabCodigoServicoSRF")
						_clause.AddJoinCondition(where)
					End If
	
					Return where
				End Get
			End Property

			Public ReadOnly Property [Descr_csrf]() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.[Descr_csrf]) Then
						where = _clause.JoinConditions(ColumnNames.[Descr_csrf])
					
					Else				
						where = New JoinCondition(ColumnNames.[Descr_csrf], _TabCodigoServicoSRF.Parameters.Descr_csrf, "", WhereParameter.Operand.Equal, False, Nothing, "TabCodigoServicoSRF")
						_clause.AddJoinCondition(where)
					End If
	
					Return where
				End Get
			End Property

			Public ReadOnly Property [AtInat_csrf]() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.[AtInat_csrf]) Then
						where = _clause.JoinConditions(ColumnNames.[AtInat_csrf])
					
					Else				
						where = New JoinCondition(ColumnNames.[AtInat_csrf], _TabCodigoServicoSRF.Parameters.AtInat_csrf, "", WhereParameter.Operand.Equal, False, Nothing, "TabCodigoServicoSRF")
						_clause.AddJoinCondition(where)
					End If
	
					Return where
				End Get
			End Property

			Public ReadOnly Property [DataCad_csrf]() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.[DataCad_csrf]) Then
						where = _clause.JoinConditions(ColumnNames.[DataCad_csrf])
					
					Else				
						where = New JoinCondition(ColumnNames.[DataCad_csrf], _TabCodigoServicoSRF.Parameters.DataCad_csrf, "", WhereParameter.Operand.Equal, False, Nothing, "TabCodigoServicoSRF")
						_clause.AddJoinCondition(where)
					End If
	
					Return where
				End Get
			End Property

			Public ReadOnly Property [UsrCad_csrf]() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.[UsrCad_csrf]) Then
						where = _clause.JoinConditions(ColumnNames.[UsrCad_csrf])
					
					Else				
						where = New JoinCondition(ColumnNames.[UsrCad_csrf], _TabCodigoServicoSRF.Parameters.UsrCad_csrf, "", WhereParameter.Operand.Equal, False, Nothing, "TabCodigoServicoSRF")
						_clause.AddJoinCondition(where)
					End If
	
					Return where
				End Get
			End Property


			Private _clause As JoinParameter
		End Class

		''' <summary>
		''' Passes the column to the JoinParameter as a result column taken from the joined table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String )
			Me._joinparameter.AddResultColumnFromJoinedTable(Columnname)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable
		End Sub

		''' <summary>
		''' Clears the stored conditions and the cached per-column fields together. Clearing only
		''' the dictionary would leave the cached properties returning conditions that are no longer
		''' in the JoinParameter.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear
			Me._Codigo_csrf_J = Nothing
			Me._Descr_csrf_J = Nothing
			Me._AtInat_csrf_J = Nothing
			Me._DataCad_csrf_J = Nothing
			Me._UsrCad_csrf_J = Nothing
		End Sub

		Public Function AddJoinCondition( _
		   ByVal FromJoinClause As _TabCodigoServicoSRF.JoinClause, _
		   ByVal ColumnParameter As Parameter, _
		   Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal _
		  ) As JoinCondition
			Dim joincondition As JoinCondition
			Dim columnAlias As String
			If FromJoinClause Is Nothing then
				columnAlias = ColumnParameter.Name.Replace("@", "")
			Else
				columnAlias = "[" + FromJoinClause._joinparameter.JoinedAlias +  "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
			
			' Conditions are reused by key. If one already exists it is returned as it is, so a
			' different Operand passed later is ignored.
			If Me._joinparameter.JoinConditions.ContainsKey(columnAlias) then
				joincondition = Me._joinparameter.JoinConditions(columnAlias)
			Else
				joincondition = New JoinCondition(columnAlias, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(joincondition)
			End If

			Return joincondition
		End Function

		''' <summary>
		''' Caches the condition in this wrapper. The cache lives only as long as the wrapper, while
		''' the condition itself stays in the JoinParameter.
		''' </summary>
		Public ReadOnly Property [Codigo_csrf]() As JoinCondition
			Get
				If _Codigo_csrf_J is nothing then
					_Codigo_csrf_J = TearOff.[Codigo_csrf]
				End if
				Return _Codigo_csrf_J
			End Get
		End Property
		Public ReadOnly Property [Descr_csrf]() As JoinCondition
			Get
				If _Descr_csrf_J is nothing then
					_Descr_csrf_J = TearOff.[Descr_csrf]
				End if
				Return _Descr_csrf_J
			End Get
		End Property
		Public ReadOnly Property [AtInat_csrf]() As JoinCondition
			Get
				If _AtInat_csrf_J is nothing then
					_AtInat_csrf_J = TearOff.[AtInat_csrf]
				End if
				Return _AtInat_csrf_J
			End Get
		End Property
		Public ReadOnly Property [DataCad_csrf]() As JoinCondition
			Get
				If _DataCad_csrf_J is nothing then
					_DataCad_csrf_J = TearOff.[DataCad_csrf]
				End if
				Return _DataCad_csrf_J
			End Get
		End Property
		Public ReadOnly Property [UsrCad_csrf]() As JoinCondition
			Get
				If _UsrCad_csrf_J is nothing then
					_UsrCad_csrf_J = TearOff.[UsrCad_csrf]
				End if
				Return _UsrCad_csrf_J
			End Get
		End Property

		Private _Codigo_csrf_J As JoinCondition = Nothing
		Private _Descr_csrf_J As JoinCondition = Nothing
		Private _AtInat_csrf_J As JoinCondition = Nothing
		Private _DataCad_csrf_J As JoinCondition = Nothing
		Private _UsrCad_csrf_J As JoinCondition = Nothing
		Private _tearOff As TearOffJoinParameter

	End Class

	''' <summary>
	''' Each read of Item builds a new JoinClause around the stored JoinParameter for a known alias
	''' and returns Nothing for an unknown alias. The _J caches therefore start empty on every
	''' lookup, but TearOffJoinParameter still finds the stored conditions.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy 
		Inherits DynamicQuery.ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As _TabCodigoServicoSRF.JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New _TabCodigoServicoSRF.JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' Created and handed to Query.SetJoins on first access only, so the query and every
			' later caller share this one list.
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	#End Region
	''' <summary>
	''' Runs the required-field checks. The bare Throw rethrows the same exception with its original
	''' stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objTabCodigoServicoSRFInfo As TabCodigoServicoSRFInfo)

		Try

			ValidaDadosNotNull(objTabCodigoServicoSRFInfo)

		Catch ex As Exception
			Throw
		End Try


	End Sub

	Private Sub ValidaDELETE(ByVal Codigo_csrf As String)

	End Sub

	''' <summary>
	''' Collects the name of each missing required field, each followed by a comma, and throws once
	''' at the end, so the caller sees every missing field together. AtInat_csrf is a Byte value and
	''' has no Nothing check.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objTabCodigoServicoSRFInfo As TabCodigoServicoSRFInfo)
		Dim MensagemErro As String = ""
		Try

			If objTabCodigoServicoSRFInfo.Codigo_csrf Is Nothing Then
				MensagemErro &= "Codigo_csrf,"
			End If

			If objTabCodigoServicoSRFInfo.Descr_csrf Is Nothing Then
				MensagemErro &= "Descr_csrf,"
			End If

			' A DataCad_csrf equal to the midnight value that CDate gives for this literal is
			' reported as missing.
			If objTabCodigoServicoSRFInfo.DataCad_csrf = CDate("#12:00:00 AM#") Then
				MensagemErro &= "DataCad_csrf,"
			End If

			If objTabCodigoServicoSRFInfo.UsrCad_csrf Is Nothing Then
				MensagemErro &= "UsrCad_csrf,"
			End If

			' For example, if Codigo_csrf and UsrCad_csrf are Nothing, the message argument is
			' "Codigo_csrf,UsrCad_csrf,".
			If MensagemErro <> "" Then
				Throw New ExceptionValoresInvalidos("", MensagemErro)
			End If

		Catch ex As Exception
			Throw
		End Try


	End Sub

	''' <summary>
	''' Validates, then either reuses the loaded row with the same key or adds a new row, and copies
	''' the info into it. This updates the row if it already exists and adds it if not, within the
	''' loaded set.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objTabCodigoServicoSRFInfo As TabCodigoServicoSRFInfo)
		Try
			ValidaDados(objTabCodigoServicoSRFInfo)
			' When rows are loaded, FindByPrimaryKey positions on the matching row. EOF means
			' there was no match, so a new row is added; otherwise the found row becomes the
			' target. An empty set skips the search.
			If Not MyBase.RowCount = 0 Then
				MyBase.FindByPrimaryKey(objTabCodigoServicoSRFInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Writes all five columns into whichever row is current, either the new one or the
			' matched one.
			Me.Codigo_csrf = objTabCodigoServicoSRFInfo.Codigo_csrf
			Me.Descr_csrf = objTabCodigoServicoSRFInfo.Descr_csrf
			Me.AtInat_csrf = objTabCodigoServicoSRFInfo.AtInat_csrf
			Me.DataCad_csrf = objTabCodigoServicoSRFInfo.DataCad_csrf
			Me.UsrCad_csrf = objTabCodigoServicoSRFInfo.UsrCad_csrf

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Insert(ByVal objTabCodigoServicoSRFInfo As TabCodigoServicoSRFInfo)
		Try
			' Validation runs first, so a failed check throws before the base Insert is reached.
			ValidaDados(objTabCodigoServicoSRFInfo)
			MyBase.Insert(objTabCodigoServicoSRFInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Alter(ByVal objTabCodigoServicoSRFInfo As TabCodigoServicoSRFInfo)
		Try
			' Validation runs first, so a failed check throws before the base Alter is reached.
			ValidaDados(objTabCodigoServicoSRFInfo)
			MyBase.Alter(objTabCodigoServicoSRFInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(ByVal Codigo_csrf As String)
		Try

			ValidaDELETE(Codigo_csrf)

			' Builds an info that holds only the key and passes it to the Info overload, which
			' does the removal.
			Dim objTabCodigoServicoSRFInfo As New TabCodigoServicoSRFInfo

			objTabCodigoServicoSRFInfo.Codigo_csrf = Codigo_csrf

			Delete(objTabCodigoServicoSRFInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(ByVal objTabCodigoServicoSRFInfo As TabCodigoServicoSRFInfo)
		Dim objTabCodigoServicoSRF As New TabCodigoServicoSRF

		Try

			ValidaDELETE(objTabCodigoServicoSRFInfo.Codigo_csrf)

			' After the base Delete, the code below removes the same row from the loaded rows so
			' the in-memory set matches.
			MyBase.Delete(objTabCodigoServicoSRFInfo)

			If Not MyBase.RowCount = 0 Then
				' Saves the cursor position and filter, because the key search below moves the
				' cursor. RestaurarPosicaoFiltro puts them back afterwards.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objTabCodigoServicoSRFInfoExcluir As New TabCodigoServicoSRFInfo

				objTabCodigoServicoSRFInfoExcluir.Codigo_csrf = objTabCodigoServicoSRFInfo.Codigo_csrf

				' Searches with a new info that carries only the key.
				MyBase.FindByPrimaryKey(objTabCodigoServicoSRFInfoExcluir)

				If Not Me.DefaultView.EOF Then
					' Deletes the found row from the view and accepts that change for the current
					' row only. When no row matches (EOF), the loaded set is left as it is.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row's typed column values into a new info object that the caller owns.
	''' </summary>
	Public Function GetInfoData() As TabCodigoServicoSRFInfo
		Dim objTabCodigoServicoSRFInfo As New TabCodigoServicoSRFInfo()
		
		' The test fails when BOF or EOF is set, that is, when there is no current row. The info
		' is then returned with default values.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objTabCodigoServicoSRFInfo.Codigo_csrf = Me.Codigo_csrf
			objTabCodigoServicoSRFInfo.Descr_csrf = Me.Descr_csrf
			objTabCodigoServicoSRFInfo.AtInat_csrf = Me.AtInat_csrf
			objTabCodigoServicoSRFInfo.DataCad_csrf = Me.DataCad_csrf
			objTabCodigoServicoSRFInfo.UsrCad_csrf = Me.UsrCad_csrf
		End If

		Return objTabCodigoServicoSRFInfo
	End Function

End Class
