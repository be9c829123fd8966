' Maps the TipoImposto table onto an ADODB-style data entity, with typed and string accessors for
' the current row's seven columns. Static parameter definitions and column-name constants feed the
' SQL text built for loading, inserting, updating and deleting. The Where, Aggregate and Joins
' helpers are made on first use and register their conditions on the base Query until they are
' reset. The methods that take a TipoImpostoInfo object validate it, hand it to the base class,
' and then keep the rows already loaded in step with the change. QuerySource is set in the
' constructor, and every SQL text here depends on it.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Text

''' <summary>
''' Each instance owns its own Where, Aggregate and Joins helpers, column-name object and field
''' slots, so conditions built through one entity instance are not seen by another.
''' </summary>
Public MustInherit Class _TipoImposto
	Inherits SqlClientEntity

	Public Sub New()
		' Every statement built below reads this table name: the SELECTs, INSERT, DELETE, and the
		' where and join registrations. It has to be set before any of them run.
		Me.QuerySource = "TipoImposto"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Passes no parameter list (Nothing) and an unbracketed table name, so the text sent is
	''' "SELECT * FROM TipoImposto". The result is whatever the base loader reports.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim [paramArray] As ListDictionary = Nothing
		Dim SQL As String = "SELECT * FROM " & Me.QuerySource

		Return MyBase.LoadFromSql(SQL, [paramArray], CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Builds a parameterised SELECT for one key value: a declaration block for the parameters,
	''' then the SELECT, then the primary-key condition from the base class.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_Imp As Integer) As Boolean

		Dim [paramArray] As ListDictionary = New ListDictionary
		Dim where As String = ""

		' The dictionary key is the Num_Imp Parameter object, not a name string. Both the
		' declaration text and the base loader read the same dictionary, so they see the same
		' parameter.
		[paramArray].Add(_TipoImposto.Parameters.Num_Imp, Num_Imp)

		Dim sqlDeclaracaoParametros As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros([paramArray])

		Dim sql As String = sqlDeclaracaoParametros & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where

		where = Me.GetWherePrimaryKey()

		' The WHERE text is attached only here, after the key condition is fetched. The statement
		' sent is the declarations, then "SELECT * FROM [TipoImposto] WHERE ", then the key
		' condition.
		Return MyBase.LoadFromSql(sql & where, [paramArray], CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' The Static local makes one TipoImpostoColumnNames object per entity instance on the first
	''' call. Later calls return that same object.
	''' </summary>
	Public Function ColumnNamesCOM() As TipoImpostoColumnNames
		Static __columnNames As TipoImpostoColumnNames
		If __columnNames Is Nothing Then
			__columnNames = New TipoImpostoColumnNames()
		End If
		Return __columnNames
	End Function

	''' <summary>
	''' Each typed property reads or writes the current row's column through the base accessors. The
	''' column's field slot in MyFields and its name from ColumnNames are passed together. The
	''' Integer, String, Date and Byte types here match the Int, VarChar, DateTime and TinyInt
	''' parameters declared below.
	''' </summary>
	Public Overridable Property Num_Imp As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_Imp, ColumnNames.Num_Imp))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_Imp, ColumnNames.Num_Imp), Value)
		End Set
	End Property

	Public Overridable Property Descr_Imp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Descr_Imp, ColumnNames.Descr_Imp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Descr_Imp, ColumnNames.Descr_Imp), Value)
		End Set
	End Property

	Public Overridable Property DataCad_Imp As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_Imp, ColumnNames.DataCad_Imp))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_Imp, ColumnNames.DataCad_Imp), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_Imp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_Imp, ColumnNames.UsrCad_Imp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_Imp, ColumnNames.UsrCad_Imp), Value)
		End Set
	End Property

	Public Overridable Property AtInat_Imp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.AtInat_Imp, ColumnNames.AtInat_Imp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.AtInat_Imp, ColumnNames.AtInat_Imp), Value)
		End Set
	End Property

	Public Overridable Property TipoImposto_imp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoImposto_imp, ColumnNames.TipoImposto_imp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoImposto_imp, ColumnNames.TipoImposto_imp), Value)
		End Set
	End Property

	Public Overridable Property Anexos_imp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_imp, ColumnNames.Anexos_imp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_imp, ColumnNames.Anexos_imp), Value)
		End Set
	End Property

	''' <summary>
	''' The s_ properties are string views of the columns. On read, a null column gives an empty
	''' string. On write, an empty string sets the column to null, and any other text is converted
	''' by the base and stored through the typed property.
	''' </summary>
	Public Overridable Property s_Num_Imp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_Imp) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_Imp, ColumnNames.Num_Imp))
		End Get
		Set(ByVal Value As String)
			' An empty string always means null here. So s_Descr_Imp = "" leaves Descr_Imp null
			' rather than holding a zero-length value, and reading it back gives "" either way.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_Imp)
			Else
				Me.Num_Imp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descr_Imp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Descr_Imp) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descr_Imp, ColumnNames.Descr_Imp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Descr_Imp)
			Else
				Me.Descr_Imp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_Imp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCad_Imp) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_Imp, ColumnNames.DataCad_Imp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_Imp)
			Else
				Me.DataCad_Imp = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_Imp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad_Imp) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_Imp, ColumnNames.UsrCad_Imp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_Imp)
			Else
				Me.UsrCad_Imp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_AtInat_Imp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.AtInat_Imp) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AtInat_Imp, ColumnNames.AtInat_Imp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.AtInat_Imp)
			Else
				Me.AtInat_Imp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoImposto_imp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoImposto_imp) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoImposto_imp, ColumnNames.TipoImposto_imp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TipoImposto_imp)
			Else
				Me.TipoImposto_imp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_imp As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Anexos_imp) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_imp, ColumnNames.Anexos_imp))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Anexos_imp)
			Else
				Me.Anexos_imp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	<System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters

		Public Shared ReadOnly Property Num_Imp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Num_Imp, SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_Imp As Parameter
			Get
				' Descr_Imp is declared as VarChar of size 50 and UsrCad_Imp (below) as VarChar of
				' size 8. The Int, DateTime and TinyInt parameters pass size 0.
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Descr_Imp, SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_Imp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.DataCad_Imp, SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_Imp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.UsrCad_Imp, SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property AtInat_Imp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.AtInat_Imp, SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoImposto_imp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.TipoImposto_imp, SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_imp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Anexos_imp, SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' A COM-visible copy of the ColumnNames constants, given as instance properties because COM
	''' clients cannot read the Const fields. Each property returns the same text as its constant.
	''' </summary>
	<ComClass()> _
	Public Class TipoImpostoColumnNames
		Public ReadOnly Property Num_Imp As String
			Get
				Return "Num_Imp"
			End Get
		End Property
		Public ReadOnly Property Descr_Imp As String
			Get
				Return "Descr_Imp"
			End Get
		End Property
		Public ReadOnly Property DataCad_Imp As String
			Get
				Return "DataCad_Imp"
			End Get
		End Property
		Public ReadOnly Property UsrCad_Imp As String
			Get
				Return "UsrCad_Imp"
			End Get
		End Property
		Public ReadOnly Property AtInat_Imp As String
			Get
				Return "AtInat_Imp"
			End Get
		End Property
		Public ReadOnly Property TipoImposto_imp As String
			Get
				Return "TipoImposto_imp"
			End Get
		End Property
		Public ReadOnly Property Anexos_imp As String
			Get
				Return "Anexos_imp"
			End Get
		End Property
	End Class

	''' <summary>
	''' These column names are the keys that link parameters, field slots, null checks and where,
	''' aggregate and join conditions to the same database column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames

		Public Const Num_Imp As String = "Num_Imp"
		Public Const Descr_Imp As String = "Descr_Imp"
		Public Const DataCad_Imp As String = "DataCad_Imp"
		Public Const UsrCad_Imp As String = "UsrCad_Imp"
		Public Const AtInat_Imp As String = "AtInat_Imp"
		Public Const TipoImposto_imp As String = "TipoImposto_imp"
		Public Const Anexos_imp As String = "Anexos_imp"

	End Class


	''' <summary>
	''' One Field slot per column, handed to GetField by each typed property. The slots start out
	''' Nothing.
	''' </summary>
	Private Class MyFields
		Public Property Num_Imp As UAUADODB.Field
		Public Property Descr_Imp As UAUADODB.Field
		Public Property DataCad_Imp As UAUADODB.Field
		Public Property UsrCad_Imp As UAUADODB.Field
		Public Property AtInat_Imp As UAUADODB.Field
		Public Property TipoImposto_imp As UAUADODB.Field
		Public Property Anexos_imp As UAUADODB.Field
	End Class

	Private fields As MyFields = New MyFields()

	''' <summary>
	''' Builds a positional INSERT from the same seven parameters, in the same order, that
	''' CreateParameters appends.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New CommandClass()

		Dim sqlColumns As StringBuilder = New StringBuilder
		Dim sqlParameters As StringBuilder = New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		' For each parameter, the "@" is removed and the name is wrapped in brackets, and one "?"
		' placeholder is added. After seven passes the lists are "[Num_Imp],...,[Anexos_imp]," and
		' "?,?,?,?,?,?,?,".
		For Each p As Parameter In cmd.Parameters
			sqlColumns.Append("[")
			sqlColumns.Append(p.Name.Replace("@", ""))
			sqlColumns.Append("],")
			sqlParameters.Append("?,")
		Next

		' ToString(0, Length - 1) drops each list's trailing comma. CreateParameters always
		' appends seven parameters, so neither builder is empty when trimmed.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlColumns.ToString(0, sqlColumns.Length - 1), sqlParameters.ToString(0, sqlParameters.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Update gets all seven parameters. The SET and WHERE text comes from GetSQLUpdate, built from
	''' that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Delete binds only the key parameter, Num_Imp. The key condition text comes from
	''' GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim sql As StringBuilder = New StringBuilder()
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_TipoImposto.Parameters.Num_Imp)

		' The parameter declaration text is put in first, and the DELETE is appended after it, so
		' the declarations come before the statement in the one command text.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' This order sets the column order of the INSERT and the placeholder positions. Reordering
	''' these lines changes which value is bound to which "?".
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(_TipoImposto.Parameters.Num_Imp)
		cmd.Parameters.Append(_TipoImposto.Parameters.Descr_Imp)
		cmd.Parameters.Append(_TipoImposto.Parameters.DataCad_Imp)
		cmd.Parameters.Append(_TipoImposto.Parameters.UsrCad_Imp)
		cmd.Parameters.Append(_TipoImposto.Parameters.AtInat_Imp)
		cmd.Parameters.Append(_TipoImposto.Parameters.TipoImposto_imp)
		cmd.Parameters.Append(_TipoImposto.Parameters.Anexos_imp)
	End Sub

	''' <summary>
	''' A one-element array (upper bound 0), so Num_Imp is the only key column the base class is
	''' given.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim primaryKey(0) As String

		primaryKey(0) = ColumnNames.Num_Imp

		Return primaryKey
	End Function



	''' <summary>
	''' Index is clamped. Values of zero or less go to the first row. Values of RowCount or more
	''' move RowCount - 1 times from the first row, to the last row. With RowCount 5, Item(2)
	''' moves twice and lands on the third row, and Item(7) moves four times.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' When RowCount is 0, any Index of 0 or more takes this branch. It rewinds, and the loop
		' runs zero times because its upper bound is -2.
		If Index >= Me.RowCount Then
			Me.Rewind()
			Dim i As Integer
			' Moving RowCount - 1 times from the first row lands on the last row. With RowCount 1
			' the loop runs zero times.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			Exit Sub
		End If
		If Index <= 0 Then
			Me.Rewind()
			Exit Sub
		End If

		Me.Rewind()
		Dim j As Integer
		' Moving Index times from the first row reaches the row at zero-based position Index.
		For j = 0 To Index - 1
			Me.MoveNext()
		Next

	End Sub

	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' The proxy is made and passed to Query.SetJoins only on the first read. Later reads return
	''' that same registered object.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If (_joins Is Nothing) Then

				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)

			End If

			Return _joins
		End Get
	End Property

	''' <summary>
	''' Gives one equality WhereParameter per column and registers each on the entity's Query under
	''' the entity's QuerySource.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If Me._tearOff Is Nothing Then
					Me._tearOff = New TearOffWhereParameter(Me)
				End If

				Return Me._tearOff
			End Get
		End Property

		''' <summary>
		''' Clears the cached parameters and flushes the Query's where list, so the next property
		''' read registers a fresh condition rather than reusing one already flushed.
		''' </summary>
		Public Sub WhereClauseReset()

			Me._Num_Imp_W = Nothing
			Me._Descr_Imp_W = Nothing
			Me._DataCad_Imp_W = Nothing
			Me._UsrCad_Imp_W = Nothing
			Me._AtInat_Imp_W = Nothing
			Me._TipoImposto_imp_W = Nothing
			Me._Anexos_imp_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _Num_Imp_W As WhereParameter = Nothing
		''' <summary>
		''' The first read registers a condition through TearOff and caches it. Later reads return
		''' the cached object and add nothing, so setting values on Where.Num_Imp twice changes one
		''' condition.
		''' </summary>
		Public ReadOnly Property Num_Imp() As WhereParameter
			Get
				If Me._Num_Imp_W Is Nothing Then
					_Num_Imp_W = TearOff.Num_Imp
				End If
				Return _Num_Imp_W
			End Get
		End Property

		Private _Descr_Imp_W As WhereParameter = Nothing
		Public ReadOnly Property Descr_Imp() As WhereParameter
			Get
				If Me._Descr_Imp_W Is Nothing Then
					_Descr_Imp_W = TearOff.Descr_Imp
				End If
				Return _Descr_Imp_W
			End Get
		End Property

		Private _DataCad_Imp_W As WhereParameter = Nothing
		Public ReadOnly Property DataCad_Imp() As WhereParameter
			Get
				If Me._DataCad_Imp_W Is Nothing Then
					_DataCad_Imp_W = TearOff.DataCad_Imp
				End If
				Return _DataCad_Imp_W
			End Get
		End Property

		Private _UsrCad_Imp_W As WhereParameter = Nothing
		Public ReadOnly Property UsrCad_Imp() As WhereParameter
			Get
				If Me._UsrCad_Imp_W Is Nothing Then
					_UsrCad_Imp_W = TearOff.UsrCad_Imp
				End If
				Return _UsrCad_Imp_W
			End Get
		End Property

		Private _AtInat_Imp_W As WhereParameter = Nothing
		Public ReadOnly Property AtInat_Imp() As WhereParameter
			Get
				If Me._AtInat_Imp_W Is Nothing Then
					_AtInat_Imp_W = TearOff.AtInat_Imp
				End If
				Return _AtInat_Imp_W
			End Get
		End Property

		Private _TipoImposto_imp_W As WhereParameter = Nothing
		Public ReadOnly Property TipoImposto_imp() As WhereParameter
			Get
				If Me._TipoImposto_imp_W Is Nothing Then
					_TipoImposto_imp_W = TearOff.TipoImposto_imp
				End If
				Return _TipoImposto_imp_W
			End Get
		End Property

		Private _Anexos_imp_W As WhereParameter = Nothing
		Public ReadOnly Property Anexos_imp() As WhereParameter
			Get
				If Me._Anexos_imp_W Is Nothing Then
					_Anexos_imp_W = TearOff.Anexos_imp
				End If
				Return _Anexos_imp_W
			End Get
		End Property



		Private _entity As BusinessEntity

		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Unlike the caching properties, every read here makes and registers a new WhereParameter.
		''' Reading TearOff.Num_Imp twice gives two separate conditions on Num_Imp.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Num_Imp() As WhereParameter
				Get
					' The operand is Equal when created. The WhereParameter is returned so the
					' caller can set its value or change it before the query runs.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Imp, Parameters.Num_Imp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_Imp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_Imp, Parameters.Descr_Imp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_Imp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_Imp, Parameters.DataCad_Imp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Imp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Imp, Parameters.UsrCad_Imp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_Imp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_Imp, Parameters.AtInat_Imp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoImposto_imp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoImposto_imp, Parameters.TipoImposto_imp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_imp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_imp, Parameters.Anexos_imp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class
	End Class

	Public ReadOnly Property Where() As WhereClause
		Get
			If Me._whereClause Is Nothing Then
				Me._whereClause = New WhereClause(Me)
			End If

			Return Me._whereClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing

	''' <summary>
	''' Works like WhereClause, but gives AggregateParameter objects and registers them with
	''' AddAggregateParameter, which takes no table name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _Num_Imp_W As AggregateParameter = Nothing
		Public ReadOnly Property Num_Imp() As AggregateParameter
			Get
				If _Num_Imp_W Is Nothing Then
					_Num_Imp_W = TearOff.Num_Imp
				End If
				Return _Num_Imp_W
			End Get
		End Property

		Private _Descr_Imp_W As AggregateParameter = Nothing
		Public ReadOnly Property Descr_Imp() As AggregateParameter
			Get
				If _Descr_Imp_W Is Nothing Then
					_Descr_Imp_W = TearOff.Descr_Imp
				End If
				Return _Descr_Imp_W
			End Get
		End Property

		Private _DataCad_Imp_W As AggregateParameter = Nothing
		Public ReadOnly Property DataCad_Imp() As AggregateParameter
			Get
				If _DataCad_Imp_W Is Nothing Then
					_DataCad_Imp_W = TearOff.DataCad_Imp
				End If
				Return _DataCad_Imp_W
			End Get
		End Property

		Private _UsrCad_Imp_W As AggregateParameter = Nothing
		Public ReadOnly Property UsrCad_Imp() As AggregateParameter
			Get
				If _UsrCad_Imp_W Is Nothing Then
					_UsrCad_Imp_W = TearOff.UsrCad_Imp
				End If
				Return _UsrCad_Imp_W
			End Get
		End Property

		Private _AtInat_Imp_W As AggregateParameter = Nothing
		Public ReadOnly Property AtInat_Imp() As AggregateParameter
			Get
				If _AtInat_Imp_W Is Nothing Then
					_AtInat_Imp_W = TearOff.AtInat_Imp
				End If
				Return _AtInat_Imp_W
			End Get
		End Property

		Private _TipoImposto_imp_W As AggregateParameter = Nothing
		Public ReadOnly Property TipoImposto_imp() As AggregateParameter
			Get
				If _TipoImposto_imp_W Is Nothing Then
					_TipoImposto_imp_W = TearOff.TipoImposto_imp
				End If
				Return _TipoImposto_imp_W
			End Get
		End Property

		Private _Anexos_imp_W As AggregateParameter = Nothing
		Public ReadOnly Property Anexos_imp() As AggregateParameter
			Get
				If _Anexos_imp_W Is Nothing Then
					_Anexos_imp_W = TearOff.Anexos_imp
				End If
				Return _Anexos_imp_W
			End Get
		End Property

		''' <summary>
		''' Clears the cached aggregate parameters and flushes the Query's aggregate list, so the
		''' next read starts a fresh aggregate.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_Imp_W = Nothing
			_Descr_Imp_W = Nothing
			_DataCad_Imp_W = Nothing
			_UsrCad_Imp_W = Nothing
			_AtInat_Imp_W = Nothing
			_TipoImposto_imp_W = Nothing
			_Anexos_imp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity

		Private _tearOff As TearOffAggregateParameter

		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			''' <summary>
			''' Each read makes and registers a new aggregate for the column. Only the caching
			''' properties above avoid duplicates.
			''' </summary>
			Public ReadOnly Property Num_Imp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Imp, Parameters.Num_Imp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_Imp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_Imp, Parameters.Descr_Imp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_Imp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Imp, Parameters.DataCad_Imp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Imp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Imp, Parameters.UsrCad_Imp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_Imp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_Imp, Parameters.AtInat_Imp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoImposto_imp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoImposto_imp, Parameters.TipoImposto_imp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_imp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_imp, Parameters.Anexos_imp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class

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


	''' <summary>
	''' Wraps one JoinParameter held by the JoinsProxy. Its per-column conditions are looked up by
	''' key, so a new wrapper for the same alias finds the conditions already added.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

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
		''' Clears the join's conditions and drops the cached references together. Otherwise a
		''' property would return a condition no longer in the list.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_Imp_J = Nothing
			Me._Descr_Imp_J = Nothing
			Me._DataCad_Imp_J = Nothing
			Me._UsrCad_Imp_J = Nothing
			Me._AtInat_Imp_J = Nothing
			Me._TipoImposto_imp_J = Nothing
			Me._Anexos_imp_J = Nothing
		End Sub

		''' <summary>
		''' Returns the join condition keyed by the column text, and creates it only if that key is
		''' absent. When the key already exists, the Operand argument is ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim param As String

			If FromJoinClause Is Nothing Then
				' With no source clause, the key is the bare column, so "@Num_Imp" becomes
				' "Num_Imp". With a source clause whose alias is "T2", it becomes
				' "[T2].[Num_Imp]".
				param = ColumnParameter.Name.Replace("@", "")
			Else
				param = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim c As JoinCondition
			' Two calls with the same column and the same source alias return one shared condition
			' instead of adding a duplicate.
			If Me._joinparameter.JoinConditions.ContainsKey(param) Then
				c = Me._joinparameter.JoinConditions(param)
			Else
				c = New JoinCondition(param, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(c)
			End If
			Return c
		End Function

		Public ReadOnly Property Num_Imp() As JoinCondition
			Get
				If _Num_Imp_J Is Nothing Then
					_Num_Imp_J = TearOff.Num_Imp
				End If
				Return _Num_Imp_J
			End Get
		End Property

		Public ReadOnly Property Descr_Imp() As JoinCondition
			Get
				If _Descr_Imp_J Is Nothing Then
					_Descr_Imp_J = TearOff.Descr_Imp
				End If
				Return _Descr_Imp_J
			End Get
		End Property

		Public ReadOnly Property DataCad_Imp() As JoinCondition
			Get
				If _DataCad_Imp_J Is Nothing Then
					_DataCad_Imp_J = TearOff.DataCad_Imp
				End If
				Return _DataCad_Imp_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_Imp() As JoinCondition
			Get
				If _UsrCad_Imp_J Is Nothing Then
					_UsrCad_Imp_J = TearOff.UsrCad_Imp
				End If
				Return _UsrCad_Imp_J
			End Get
		End Property

		Public ReadOnly Property AtInat_Imp() As JoinCondition
			Get
				If _AtInat_Imp_J Is Nothing Then
					_AtInat_Imp_J = TearOff.AtInat_Imp
				End If
				Return _AtInat_Imp_J
			End Get
		End Property

		Public ReadOnly Property TipoImposto_imp() As JoinCondition
			Get
				If _TipoImposto_imp_J Is Nothing Then
					_TipoImposto_imp_J = TearOff.TipoImposto_imp
				End If
				Return _TipoImposto_imp_J
			End Get
		End Property

		Public ReadOnly Property Anexos_imp() As JoinCondition
			Get
				If _Anexos_imp_J Is Nothing Then
					_Anexos_imp_J = TearOff.Anexos_imp
				End If
				Return _Anexos_imp_J
			End Get
		End Property

		Private _Num_Imp_J As JoinCondition = Nothing
		Private _Descr_Imp_J As JoinCondition = Nothing
		Private _DataCad_Imp_J As JoinCondition = Nothing
		Private _UsrCad_Imp_J As JoinCondition = Nothing
		Private _AtInat_Imp_J As JoinCondition = Nothing
		Private _TipoImposto_imp_J As JoinCondition = Nothing
		Private _Anexos_imp_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter

		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Gets or creates the join condition for each column, keyed by the column name. The last
		''' constructor argument is "TipoImposto", the same text the entity's constructor sets as
		''' QuerySource.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Num_Imp() As JoinCondition
				Get
					Dim joincond As JoinCondition
					' The lookup key is the plain column name. If a condition is already stored
					' under that key, it is reused and no second condition is added.
					If (Me._clause.JoinConditions.ContainsKey("Num_Imp")) Then
						joincond = Me._clause.JoinConditions("Num_Imp")
					Else
						joincond = New JoinCondition(ColumnNames.Num_Imp, Parameters.Num_Imp, "", WhereParameter.Operand.Equal, False, Nothing, "TipoImposto")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property Descr_Imp() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("Descr_Imp")) Then
						joincond = Me._clause.JoinConditions("Descr_Imp")
					Else
						joincond = New JoinCondition(ColumnNames.Descr_Imp, Parameters.Descr_Imp, "", WhereParameter.Operand.Equal, False, Nothing, "TipoImposto")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property DataCad_Imp() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("DataCad_Imp")) Then
						joincond = Me._clause.JoinConditions("DataCad_Imp")
					Else
						joincond = New JoinCondition(ColumnNames.DataCad_Imp, Parameters.DataCad_Imp, "", WhereParameter.Operand.Equal, False, Nothing, "TipoImposto")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property UsrCad_Imp() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("UsrCad_Imp")) Then
						joincond = Me._clause.JoinConditions("UsrCad_Imp")
					Else
						joincond = New JoinCondition(ColumnNames.UsrCad_Imp, Parameters.UsrCad_Imp, "", WhereParameter.Operand.Equal, False, Nothing, "TipoImposto")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property AtInat_Imp() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("AtInat_Imp")) Then
						joincond = Me._clause.JoinConditions("AtInat_Imp")
					Else
						joincond = New JoinCondition(ColumnNames.AtInat_Imp, Parameters.AtInat_Imp, "", WhereParameter.Operand.Equal, False, Nothing, "TipoImposto")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property TipoImposto_imp() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("TipoImposto_imp")) Then
						joincond = Me._clause.JoinConditions("TipoImposto_imp")
					Else
						joincond = New JoinCondition(ColumnNames.TipoImposto_imp, Parameters.TipoImposto_imp, "", WhereParameter.Operand.Equal, False, Nothing, "TipoImposto")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property

			Public ReadOnly Property Anexos_imp() As JoinCondition
				Get
					Dim joincond As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("Anexos_imp")) Then
						joincond = Me._clause.JoinConditions("Anexos_imp")
					Else
						joincond = New JoinCondition(ColumnNames.Anexos_imp, Parameters.Anexos_imp, "", WhereParameter.Operand.Equal, False, Nothing, "TipoImposto")
						Me._clause.AddJoinCondition(joincond)
					End If
					Return joincond
				End Get
			End Property


			Private _clause As JoinParameter
		End Class

	End Class

	''' <summary>
	''' A join list whose string indexer wraps the stored JoinParameter for an alias in a
	''' JoinClause.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter

		Public Sub New()
		End Sub

		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' Each lookup returns a new JoinClause, so its cached fields do not outlive
					' the call. The conditions themselves persist in the JoinParameter. An alias
					' not in the list gives Nothing.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	''' <summary>
	''' All validation for AddNew, Insert and Alter passes through this method, which currently runs
	''' only the required-column check.
	''' </summary>
	Private Sub ValidaDados(ByVal objTipoImpostoInfo As TipoImpostoInfo)
		Try
			ValidaDadosNotNull(objTipoImpostoInfo)
		Catch Ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_Imp As Integer)
		Try
		Catch Ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Collects the name of each missing required column, each followed by a comma, and throws one
	''' exception that lists them all instead of stopping at the first.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objTipoImpostoInfo As TipoImpostoInfo)
		Dim Coluna_NULL As String = ""

		Try

			If objTipoImpostoInfo.Descr_Imp Is Nothing Then
				Coluna_NULL = Coluna_NULL & "Descr_Imp,"
			End If

			' DataCad_Imp is a Date, which cannot be Nothing, so it counts as missing when it
			' equals the fixed value CDate parses from this midnight text.
			If objTipoImpostoInfo.DataCad_Imp = CDate("#12:00:00 AM#") Then
				Coluna_NULL = Coluna_NULL & "DataCad_Imp,"
			End If

			If objTipoImpostoInfo.UsrCad_Imp Is Nothing Then
				Coluna_NULL = Coluna_NULL & "UsrCad_Imp,"
			End If

			' For example, when Descr_Imp and UsrCad_Imp are both Nothing, the list passed to the
			' exception is "Descr_Imp,UsrCad_Imp," with its trailing comma. AtInat_Imp,
			' TipoImposto_imp and Anexos_imp are never checked.
			If Coluna_NULL <> "" Then
				Throw (New ExceptionValoresInvalidos("", Coluna_NULL))
			End If

		Catch Ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates first, then writes the info values into either a matching loaded row or a new row.
	''' So on loaded data this either updates the row in place or adds one.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objTipoImpostoInfo As TipoImpostoInfo)

		Try
			ValidaDados(objTipoImpostoInfo)

			' With rows loaded, FindByPrimaryKey places the view on the row with the info's key.
			' EOF means no match, so a new row is added. A match means that row is overwritten.
			' With no rows, a new row is always added.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objTipoImpostoInfo)
				If Me.DefaultView.EOF Then MyBase.AddNew()
			Else
				MyBase.AddNew()
			End If

			Me.Num_Imp = objTipoImpostoInfo.Num_Imp
			Me.Descr_Imp = objTipoImpostoInfo.Descr_Imp
			Me.DataCad_Imp = objTipoImpostoInfo.DataCad_Imp
			Me.UsrCad_Imp = objTipoImpostoInfo.UsrCad_Imp
			Me.AtInat_Imp = objTipoImpostoInfo.AtInat_Imp
			' TipoImposto_imp and Anexos_imp keep a null in the info object as a null column. The
			' other five values are copied directly.
			If objTipoImpostoInfo.IsColumnNull(objTipoImpostoInfo.ColumnNames().TipoImposto_imp) Then
				MyBase.SetColumnNull(objTipoImpostoInfo.ColumnNames().TipoImposto_imp)
			Else
				Me.TipoImposto_imp = objTipoImpostoInfo.TipoImposto_imp
			End If
			If objTipoImpostoInfo.IsColumnNull(objTipoImpostoInfo.ColumnNames().Anexos_imp) Then
				MyBase.SetColumnNull(objTipoImpostoInfo.ColumnNames().Anexos_imp)
			Else
				Me.Anexos_imp = objTipoImpostoInfo.Anexos_imp
			End If
		Catch Ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validation runs before the base insert. A missing required column throws before anything is
	''' sent to the database.
	''' </summary>
	Public Sub Insert(ByVal objTipoImpostoInfo As TipoImpostoInfo)

		Try
			ValidaDados(objTipoImpostoInfo)
			MyBase.Insert(objTipoImpostoInfo)
		Catch Ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validates the info object the same way as Insert, then hands it to the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objTipoImpostoInfo As TipoImpostoInfo)

		Try
			ValidaDados(objTipoImpostoInfo)
			MyBase.Alter(objTipoImpostoInfo)
		Catch Ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Only Num_Imp is set on the new info object, because deleting by key needs nothing else. The
	''' work goes to the info overload.
	''' </summary>
	Public Sub Delete(ByVal Num_Imp As Integer)

		Try
			ValidaDELETE(Num_Imp)
			Dim objTipoImpostoInfo As New TipoImpostoInfo()

			objTipoImpostoInfo.Num_Imp = Num_Imp

			Delete(objTipoImpostoInfo)
		Catch Ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Deletes through the base class and then removes the same row from the loaded data, so the
	''' rows in memory match the table.
	''' </summary>
	Public Sub Delete(ByVal objTipoImpostoInfo As TipoImpostoInfo)

		Dim daoTipoImposto As New TipoImposto()
		Try
			ValidaDELETE(objTipoImpostoInfo.Num_Imp)
			MyBase.Delete(objTipoImpostoInfo)
			If MyBase.RowCount <> 0 Then
				' The position and filter are saved before FindByPrimaryKey moves the view, and
				' restored afterwards. The caller keeps its place even though the search moved the
				' view.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objTipoImpostoInfoTemp As New TipoImpostoInfo()
				objTipoImpostoInfoTemp.Num_Imp = objTipoImpostoInfo.Num_Imp
				MyBase.FindByPrimaryKey(objTipoImpostoInfoTemp)
				If Not Me.DefaultView.EOF Then
					' Deleting only the current row and accepting that one change drops it from
					' the loaded data, rather than leaving a pending deletion for a later save.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch Ex As Exception
			Throw
		End Try

	End Sub

	Public Function GetInfoData() As TipoImpostoInfo

		Dim objTipoImpostoInfo As New TipoImpostoInfo()

		' The values are copied only when the view is at neither BOF nor EOF, that is, when
		' there is a current row. Otherwise a freshly constructed info object is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objTipoImpostoInfo.Num_Imp = Me.Num_Imp
			objTipoImpostoInfo.Descr_Imp = Me.Descr_Imp
			objTipoImpostoInfo.DataCad_Imp = Me.DataCad_Imp
			objTipoImpostoInfo.UsrCad_Imp = Me.UsrCad_Imp
			objTipoImpostoInfo.AtInat_Imp = Me.AtInat_Imp
			' A null TipoImposto_imp or Anexos_imp is not copied. Those properties keep whatever a
			' new TipoImpostoInfo holds.
			If Not MyBase.IsColumnNull(ColumnNames.TipoImposto_imp) Then
				objTipoImpostoInfo.TipoImposto_imp = Me.TipoImposto_imp
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Anexos_imp) Then
				objTipoImpostoInfo.Anexos_imp = Me.Anexos_imp
			End If
		End If

		Return objTipoImpostoInfo

	End Function

End Class
