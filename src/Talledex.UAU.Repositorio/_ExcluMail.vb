' Maps rows of the ExcluMail table onto a SqlClientEntity, with typed and string-form accessors
' for ten columns and the ADO insert, update and delete commands that the base class runs. Every
' SQL text uses QuerySource, which the constructor sets. Every command takes its parameters from
' the Parameters factories, and each parameter name minus "@" must match its ColumnNames constant.
' Where, Aggregate and Joins are built lazily once per entity and feed conditions into the base
' Query object. Num_mail is both key and identity, so an insert leaves it out of the column list
' and reads it back through an output parameter.
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Partial Public MustInherit Class _ExcluMail
	Inherits SqlClientEntity

	''' <summary>
	''' Field holder that the typed properties pass, one slot at a time, to GetField together with
	''' the column name. There is one per entity.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Created on the first read of Where and reused after that, so the conditions cached inside it
	''' last until WhereClauseReset.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Built lazily once per entity in the same way, and cleared through AggregateClauseReset.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on the first read of Joins, which also hands it to Query.SetJoins that one time.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' LoadAll, LoadByPrimaryKey and the three command builders all put this table name into their
	''' SQL text.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "ExcluMail"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Reads the whole table with no parameters, which is why parametros stays Nothing. The Boolean
	''' returned is whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal num_mail As Long) As Boolean
		Dim parametros As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""
		' Only Num_mail is bound, which matches GetPrimaryKeyFields listing that single column.
		parametros.Add(Parameters.Num_mail, num_mail)
		' The text starts with whatever CriaDeclaracaoParametros builds from the one dictionary
		' entry, and the SELECT is appended after it.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' strWhere is still empty here, so this text ends with "WHERE " and the condition is
		' joined on in the LoadFromSql call below.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		' The key condition comes from the base class and is appended after the SELECT in the next
		' line.
		strWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & strWhere, parametros, CommandTypeEnum.adCmdText)
	End Function

#Region "Properties"

	Public Overridable Property To_mail() As String
		Get
			' Each typed getter and setter pairs its MyFields slot with the matching ColumnNames
			' constant in GetField, then reads or writes through the base Get or Set method for
			' the column's .NET type.
			Return MyBase.GetString(MyBase.GetField(fields.To_mail, ColumnNames.To_mail))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.To_mail, ColumnNames.To_mail), value)
		End Set
	End Property

	Public Overridable Property From_mail() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.From_mail, ColumnNames.From_mail))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.From_mail, ColumnNames.From_mail), value)
		End Set
	End Property

	''' <summary>
	''' Dthrread_mail and Dtharquiv_mail can be null: AddNew(info) sets them with SetColumnNull, and
	''' GetInfoData checks IsColumnNull before reading them through these getters.
	''' </summary>
	Public Overridable Property Dthrsend_mail() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Dthrsend_mail, ColumnNames.Dthrsend_mail))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Dthrsend_mail, ColumnNames.Dthrsend_mail), value)
		End Set
	End Property

	Public Overridable Property Dthrread_mail() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Dthrread_mail, ColumnNames.Dthrread_mail))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Dthrread_mail, ColumnNames.Dthrread_mail), value)
		End Set
	End Property

	Public Overridable Property Msg_mail() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Msg_mail, ColumnNames.Msg_mail))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Msg_mail, ColumnNames.Msg_mail), value)
		End Set
	End Property

	''' <summary>
	''' Byte matches the TinyInt parameters of Stsend_mail and Stread_mail, so the range is 0 to
	''' 255.
	''' </summary>
	Public Overridable Property Stsend_mail() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Stsend_mail, ColumnNames.Stsend_mail))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Stsend_mail, ColumnNames.Stsend_mail), value)
		End Set
	End Property

	Public Overridable Property Stread_mail() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Stread_mail, ColumnNames.Stread_mail))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Stread_mail, ColumnNames.Stread_mail), value)
		End Set
	End Property

	Public Overridable Property Ass_mail() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Ass_mail, ColumnNames.Ass_mail))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Ass_mail, ColumnNames.Ass_mail), value)
		End Set
	End Property

	Public Overridable Property Dtharquiv_mail() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Dtharquiv_mail, ColumnNames.Dtharquiv_mail))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Dtharquiv_mail, ColumnNames.Dtharquiv_mail), value)
		End Set
	End Property

	Public Overridable Property Num_mail() As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.Num_mail, ColumnNames.Num_mail))
		End Get
		Set(ByVal value As Long)
			MyBase.SetLong(MyBase.GetField(fields.Num_mail, ColumnNames.Num_mail), value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' String-form wrappers. A null column reads as String.Empty, and writing String.Empty nulls
	''' the column. Any other text is converted by the matching SetXAsString and stored through the
	''' typed property.
	''' </summary>
	Public Overridable Property s_To_mail() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.To_mail) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.To_mail, ColumnNames.To_mail))
			End If
		End Get
		Set(ByVal value As String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' also nulls the column.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.To_mail)
			Else
				' The converted value goes through To_mail, so it is stored with the same GetField
				' call as a direct typed write.
				Me.To_mail = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_From_mail() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.From_mail) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.From_mail, ColumnNames.From_mail))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.From_mail)
			Else
				Me.From_mail = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For example, s_Dthrsend_mail = "" sets the column to null, while a date string is turned
	''' into a DateTime by SetDateTimeAsString and stored through Dthrsend_mail. Reading a null
	''' column back gives "", not a default date.
	''' </summary>
	Public Overridable Property s_Dthrsend_mail() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Dthrsend_mail) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Dthrsend_mail, ColumnNames.Dthrsend_mail))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Dthrsend_mail)
			Else
				Me.Dthrsend_mail = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Dthrread_mail() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Dthrread_mail) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Dthrread_mail, ColumnNames.Dthrread_mail))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Dthrread_mail)
			Else
				Me.Dthrread_mail = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Msg_mail() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Msg_mail) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Msg_mail, ColumnNames.Msg_mail))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Msg_mail)
			Else
				Me.Msg_mail = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For a byte column, "" nulls it, and "2" is converted by SetByteAsString before Stsend_mail
	''' stores it. Reading a null gives "" rather than 0.
	''' </summary>
	Public Overridable Property s_Stsend_mail() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Stsend_mail) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Stsend_mail, ColumnNames.Stsend_mail))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Stsend_mail)
			Else
				Me.Stsend_mail = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Stread_mail() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Stread_mail) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Stread_mail, ColumnNames.Stread_mail))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Stread_mail)
			Else
				Me.Stread_mail = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Ass_mail() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Ass_mail) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Ass_mail, ColumnNames.Ass_mail))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Ass_mail)
			Else
				Me.Ass_mail = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Dtharquiv_mail() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Dtharquiv_mail) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Dtharquiv_mail, ColumnNames.Dtharquiv_mail))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Dtharquiv_mail)
			Else
				Me.Dtharquiv_mail = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' s_Num_mail = "" nulls the key column, and a numeric string passes through SetLongAsString
	''' into Num_mail.
	''' </summary>
	Public Overridable Property s_Num_mail() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_mail) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_mail, ColumnNames.Num_mail))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Num_mail)
			Else
				Me.Num_mail = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property

#End Region

	''' <summary>
	''' One WhereClause per entity, built with Me so that its conditions go into this entity's
	''' Query.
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
	''' Same lazy, single-instance pattern for aggregate parameters.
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
	''' Builds "INSERT INTO [ExcluMail] ([To_mail],…,[Dtharquiv_mail]) VALUES (?,…,?)  SELECT ? =
	''' SCOPE_IDENTITY()". ADO binds ? marks by position. So the nine input parameters fill the
	''' VALUES list in append order, and Num_mail, appended last by CreateParameters, fills the
	''' final ? that receives the identity value.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim campos As StringBuilder = New StringBuilder()
		Dim valores As StringBuilder = New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' All ten parameters are appended here. The loop below skips Num_mail, which leaves nine
		' columns and nine placeholders.
		CreateParameters(cmd)

		For Each param As Parameter In cmd.Parameters
			' Compared by name. Num_mail is left out of the column list because its value comes
			' from SCOPE_IDENTITY instead.
			If param.Name <> Parameters.Num_mail.Name Then
				campos.Append("[")
				' Column names come from stripping "@" off the parameter names, so "@To_mail"
				' becomes [To_mail]. Each parameter name must therefore be its column name with
				' "@" in front.
				campos.Append(param.Name.Replace("@", ""))
				campos.Append("],")
				valores.Append("?,")
			End If
		Next

		' Marked as output so that the value assigned by SELECT ? = SCOPE_IDENTITY() comes back in
		' this parameter.
		cmd.Parameters(Parameters.Num_mail.Name).Direction = ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) drops the trailing comma from each list. With the nine fixed
		' columns, neither list is ever empty. The fourth argument is the literal "?" so that the
		' identity lands in the last positional parameter.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), valores.ToString(0, valores.Length - 1), "?")
		Return cmd
	End Function

	''' <summary>
	''' Uses the same ten parameters in the same order, and GetSQLUpdate builds the statement text
	''' from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Only the key parameter is appended, so Num_mail is the only value this command binds.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_mail)
		' As in LoadByPrimaryKey, the text begins with what CriaDeclaracaoParametros returns, here
		' built from the command's own parameter list, and the DELETE is appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The condition comes from GetWherePrimaryKey, the same source LoadByPrimaryKey uses.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' Append order matters. GetInsertCommand needs Num_mail to come last, and the other nine
	''' entries set the column order of the INSERT. A new column belongs here before Num_mail.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.To_mail)
		cmd.Parameters.Append(Parameters.From_mail)
		cmd.Parameters.Append(Parameters.Dthrsend_mail)
		cmd.Parameters.Append(Parameters.Dthrread_mail)
		cmd.Parameters.Append(Parameters.Msg_mail)
		cmd.Parameters.Append(Parameters.Stsend_mail)
		cmd.Parameters.Append(Parameters.Stread_mail)
		cmd.Parameters.Append(Parameters.Ass_mail)
		cmd.Parameters.Append(Parameters.Dtharquiv_mail)
		cmd.Parameters.Append(Parameters.Num_mail)
	End Sub

	''' <summary>
	''' Single-column key, which is why LoadByPrimaryKey and GetDeleteCommand bind only Num_mail.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Num_mail}
	End Function

	''' <summary>
	''' The identity column is the key column, which is why GetInsertCommand leaves it out of the
	''' column list and reads it back as output.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return ColumnNames.Num_mail
	End Function

	''' <summary>
	''' Moves the base cursor to a zero-based row number by rewinding and stepping forward. For
	''' example, Index 2 rewinds and calls MoveNext twice, landing on the third row. With RowCount
	''' 0, the first branch runs and its loop makes no calls.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' An Index past the end steps to the last row and leaves the recordset there. For
		' example, with RowCount 3 and Index 5 it makes two MoveNext calls.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			' Index 0 or any negative value stays on the first row.
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' Built once and handed to Query.SetJoins on that first read. Later reads return the same
	''' proxy without registering it again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

#Region "Where Clause"
	''' <summary>
	''' Keeps one cached WhereParameter per column. The first read of a column property creates the
	''' condition through TearOff, which registers it with the entity's Query. Later reads return
	''' that same object without registering it again.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

#Region "TearOff's class"

		''' <summary>
		''' Unlike the cached properties of WhereClause, each property here creates and registers a
		''' fresh equality WhereParameter on every read. Reading TearOff.Dthrsend_mail twice
		''' therefore gives two separate conditions on that column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property To_mail() As WhereParameter
				Get
					' Starts as an Equal comparison and is registered under the entity's
					' QuerySource.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.To_mail, Parameters.To_mail, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property From_mail() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.From_mail, Parameters.From_mail, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dthrsend_mail() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Dthrsend_mail, Parameters.Dthrsend_mail, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dthrread_mail() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Dthrread_mail, Parameters.Dthrread_mail, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Msg_mail() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Msg_mail, Parameters.Msg_mail, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Stsend_mail() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Stsend_mail, Parameters.Stsend_mail, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Stread_mail() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Stread_mail, Parameters.Stread_mail, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ass_mail() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ass_mail, Parameters.Ass_mail, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dtharquiv_mail() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Dtharquiv_mail, Parameters.Dtharquiv_mail, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_mail() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_mail, Parameters.Num_mail, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Holds the owning WhereClause so the properties can reach its private _entity field.
			''' </summary>
			Private _clause As WhereClause
		End Class
#End Region

#Region "TearOff's property"
		''' <summary>
		''' Created on first use and shared by all the cached column properties of this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return Me._tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter
#End Region

		''' <summary>
		''' Caches the condition, so repeated reads such as Where.To_mail return the one condition
		''' registered on the first read.
		''' </summary>
		Public ReadOnly Property To_mail() As WhereParameter
			Get
				If _To_mail_W Is Nothing Then
					_To_mail_W = TearOff.To_mail
				End If
				Return _To_mail_W
			End Get
		End Property

		Public ReadOnly Property From_mail() As WhereParameter
			Get
				If _From_mail_W Is Nothing Then
					_From_mail_W = TearOff.From_mail
				End If
				Return _From_mail_W
			End Get
		End Property

		Public ReadOnly Property Dthrsend_mail() As WhereParameter
			Get
				If _Dthrsend_mail_W Is Nothing Then
					_Dthrsend_mail_W = TearOff.Dthrsend_mail
				End If
				Return _Dthrsend_mail_W
			End Get
		End Property

		Public ReadOnly Property Dthrread_mail() As WhereParameter
			Get
				If _Dthrread_mail_W Is Nothing Then
					_Dthrread_mail_W = TearOff.Dthrread_mail
				End If
				Return _Dthrread_mail_W
			End Get
		End Property

		Public ReadOnly Property Msg_mail() As WhereParameter
			Get
				If _Msg_mail_W Is Nothing Then
					_Msg_mail_W = TearOff.Msg_mail
				End If
				Return _Msg_mail_W
			End Get
		End Property

		Public ReadOnly Property Stsend_mail() As WhereParameter
			Get
				If _Stsend_mail_W Is Nothing Then
					_Stsend_mail_W = TearOff.Stsend_mail
				End If
				Return _Stsend_mail_W
			End Get
		End Property

		Public ReadOnly Property Stread_mail() As WhereParameter
			Get
				If _Stread_mail_W Is Nothing Then
					_Stread_mail_W = TearOff.Stread_mail
				End If
				Return _Stread_mail_W
			End Get
		End Property

		Public ReadOnly Property Ass_mail() As WhereParameter
			Get
				If _Ass_mail_W Is Nothing Then
					_Ass_mail_W = TearOff.Ass_mail
				End If
				Return _Ass_mail_W
			End Get
		End Property

		Public ReadOnly Property Dtharquiv_mail() As WhereParameter
			Get
				If _Dtharquiv_mail_W Is Nothing Then
					_Dtharquiv_mail_W = TearOff.Dtharquiv_mail
				End If
				Return _Dtharquiv_mail_W
			End Get
		End Property

		Public ReadOnly Property Num_mail() As WhereParameter
			Get
				If _Num_mail_W Is Nothing Then
					_Num_mail_W = TearOff.Num_mail
				End If
				Return _Num_mail_W
			End Get
		End Property

		''' <summary>
		''' One slot per column. Nothing means no condition has been registered for that column
		''' since the last reset.
		''' </summary>
		Private _To_mail_W As WhereParameter = Nothing
		Private _From_mail_W As WhereParameter = Nothing
		Private _Dthrsend_mail_W As WhereParameter = Nothing
		Private _Dthrread_mail_W As WhereParameter = Nothing
		Private _Msg_mail_W As WhereParameter = Nothing
		Private _Stsend_mail_W As WhereParameter = Nothing
		Private _Stread_mail_W As WhereParameter = Nothing
		Private _Ass_mail_W As WhereParameter = Nothing
		Private _Dtharquiv_mail_W As WhereParameter = Nothing
		Private _Num_mail_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached slot and then flushes the Query's where parameters. Both steps
		''' belong together, so that later reads register fresh conditions in an empty query.
		''' </summary>
		Public Sub WhereClauseReset()

			_To_mail_W = Nothing
			_From_mail_W = Nothing
			_Dthrsend_mail_W = Nothing
			_Dthrread_mail_W = Nothing
			_Msg_mail_W = Nothing
			_Stsend_mail_W = Nothing
			_Stread_mail_W = Nothing
			_Ass_mail_W = Nothing
			_Dtharquiv_mail_W = Nothing
			_Num_mail_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' The entity whose Query receives every condition. TearOffWhereParameter reaches it
		''' through this field.
		''' </summary>
		Private _entity As BusinessEntity
	End Class
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregate parameters: cached per column, registered with
	''' Query.AddAggregateParameter, and flushed by AggregateClauseReset.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read adds a new AggregateParameter to the Query, unlike the cached properties of
		''' AggregateClause.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property To_mail() As AggregateParameter
				Get
					' Aggregate parameters carry neither an operand nor a table name, unlike the
					' where parameters.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.To_mail, Parameters.To_mail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property From_mail() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.From_mail, Parameters.From_mail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dthrsend_mail() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Dthrsend_mail, Parameters.Dthrsend_mail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dthrread_mail() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Dthrread_mail, Parameters.Dthrread_mail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Msg_mail() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Msg_mail, Parameters.Msg_mail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Stsend_mail() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Stsend_mail, Parameters.Stsend_mail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Stread_mail() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Stread_mail, Parameters.Stread_mail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ass_mail() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ass_mail, Parameters.Ass_mail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dtharquiv_mail() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Dtharquiv_mail, Parameters.Dtharquiv_mail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_mail() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_mail, Parameters.Num_mail)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region

		''' <summary>
		''' Created on first use and reused for every cached property.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return Me._tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' The first read registers through TearOff, and later reads return the cached parameter.
		''' </summary>
		Public ReadOnly Property To_mail() As AggregateParameter
			Get
				If _To_mail_W Is Nothing Then
					_To_mail_W = TearOff.To_mail
				End If
				Return _To_mail_W
			End Get
		End Property

		Public ReadOnly Property From_mail() As AggregateParameter
			Get
				If _From_mail_W Is Nothing Then
					_From_mail_W = TearOff.From_mail
				End If
				Return _From_mail_W
			End Get
		End Property

		Public ReadOnly Property Dthrsend_mail() As AggregateParameter
			Get
				If _Dthrsend_mail_W Is Nothing Then
					_Dthrsend_mail_W = TearOff.Dthrsend_mail
				End If
				Return _Dthrsend_mail_W
			End Get
		End Property

		Public ReadOnly Property Dthrread_mail() As AggregateParameter
			Get
				If _Dthrread_mail_W Is Nothing Then
					_Dthrread_mail_W = TearOff.Dthrread_mail
				End If
				Return _Dthrread_mail_W
			End Get
		End Property

		Public ReadOnly Property Msg_mail() As AggregateParameter
			Get
				If _Msg_mail_W Is Nothing Then
					_Msg_mail_W = TearOff.Msg_mail
				End If
				Return _Msg_mail_W
			End Get
		End Property

		Public ReadOnly Property Stsend_mail() As AggregateParameter
			Get
				If _Stsend_mail_W Is Nothing Then
					_Stsend_mail_W = TearOff.Stsend_mail
				End If
				Return _Stsend_mail_W
			End Get
		End Property

		Public ReadOnly Property Stread_mail() As AggregateParameter
			Get
				If _Stread_mail_W Is Nothing Then
					_Stread_mail_W = TearOff.Stread_mail
				End If
				Return _Stread_mail_W
			End Get
		End Property

		Public ReadOnly Property Ass_mail() As AggregateParameter
			Get
				If _Ass_mail_W Is Nothing Then
					_Ass_mail_W = TearOff.Ass_mail
				End If
				Return _Ass_mail_W
			End Get
		End Property

		Public ReadOnly Property Dtharquiv_mail() As AggregateParameter
			Get
				If _Dtharquiv_mail_W Is Nothing Then
					_Dtharquiv_mail_W = TearOff.Dtharquiv_mail
				End If
				Return _Dtharquiv_mail_W
			End Get
		End Property

		Public ReadOnly Property Num_mail() As AggregateParameter
			Get
				If _Num_mail_W Is Nothing Then
					_Num_mail_W = TearOff.Num_mail
				End If
				Return _Num_mail_W
			End Get
		End Property

		''' <summary>
		''' Nothing until the matching property is first read after construction or a reset.
		''' </summary>
		Private _To_mail_W As AggregateParameter = Nothing
		Private _From_mail_W As AggregateParameter = Nothing
		Private _Dthrsend_mail_W As AggregateParameter = Nothing
		Private _Dthrread_mail_W As AggregateParameter = Nothing
		Private _Msg_mail_W As AggregateParameter = Nothing
		Private _Stsend_mail_W As AggregateParameter = Nothing
		Private _Stread_mail_W As AggregateParameter = Nothing
		Private _Ass_mail_W As AggregateParameter = Nothing
		Private _Dtharquiv_mail_W As AggregateParameter = Nothing
		Private _Num_mail_W As AggregateParameter = Nothing

		''' <summary>
		''' Same two-step reset as WhereClauseReset: clear the cache, then flush the Query's
		''' aggregate parameters.
		''' </summary>
		Public Sub AggregateClauseReset()

			_To_mail_W = Nothing
			_From_mail_W = Nothing
			_Dthrsend_mail_W = Nothing
			_Dthrread_mail_W = Nothing
			_Msg_mail_W = Nothing
			_Stsend_mail_W = Nothing
			_Stread_mail_W = Nothing
			_Ass_mail_W = Nothing
			_Dtharquiv_mail_W = Nothing
			_Num_mail_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
	End Class
#End Region

#Region "Fields Class"
	''' <summary>
	''' Plain holder with one Field slot per column, each starting as Nothing.
	''' </summary>
	Private Class MyFields
		Public Property To_mail() As Field
			Get
				Return Me._To_mail
			End Get
			Set(ByVal value As Field)
				Me._To_mail = value
			End Set
		End Property

		Public Property From_mail() As Field
			Get
				Return Me._From_mail
			End Get
			Set(ByVal value As Field)
				Me._From_mail = value
			End Set
		End Property

		Public Property Dthrsend_mail() As Field
			Get
				Return Me._Dthrsend_mail
			End Get
			Set(ByVal value As Field)
				Me._Dthrsend_mail = value
			End Set
		End Property

		Public Property Dthrread_mail() As Field
			Get
				Return Me._Dthrread_mail
			End Get
			Set(ByVal value As Field)
				Me._Dthrread_mail = value
			End Set
		End Property

		Public Property Msg_mail() As Field
			Get
				Return Me._Msg_mail
			End Get
			Set(ByVal value As Field)
				Me._Msg_mail = value
			End Set
		End Property

		Public Property Stsend_mail() As Field
			Get
				Return Me._Stsend_mail
			End Get
			Set(ByVal value As Field)
				Me._Stsend_mail = value
			End Set
		End Property

		Public Property Stread_mail() As Field
			Get
				Return Me._Stread_mail
			End Get
			Set(ByVal value As Field)
				Me._Stread_mail = value
			End Set
		End Property

		Public Property Ass_mail() As Field
			Get
				Return Me._Ass_mail
			End Get
			Set(ByVal value As Field)
				Me._Ass_mail = value
			End Set
		End Property

		Public Property Dtharquiv_mail() As Field
			Get
				Return Me._Dtharquiv_mail
			End Get
			Set(ByVal value As Field)
				Me._Dtharquiv_mail = value
			End Set
		End Property

		Public Property Num_mail() As Field
			Get
				Return Me._Num_mail
			End Get
			Set(ByVal value As Field)
				Me._Num_mail = value
			End Set
		End Property

		Private _To_mail As Field = Nothing
		Private _From_mail As Field = Nothing
		Private _Dthrsend_mail As Field = Nothing
		Private _Dthrread_mail As Field = Nothing
		Private _Msg_mail As Field = Nothing
		Private _Stsend_mail As Field = Nothing
		Private _Stread_mail As Field = Nothing
		Private _Ass_mail As Field = Nothing
		Private _Dtharquiv_mail As Field = Nothing
		Private _Num_mail As Field = Nothing
	End Class

#End Region

#Region "ColumnNames Class"
	''' <summary>
	''' Column names used in GetField calls, in where and aggregate parameters and as join lookup
	''' keys. Each must equal its parameter name without "@".
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames

		Public Sub New()
		End Sub

		Public Const To_mail As String = "To_mail"
		Public Const From_mail As String = "From_mail"
		Public Const Dthrsend_mail As String = "Dthrsend_mail"
		Public Const Dthrread_mail As String = "Dthrread_mail"
		Public Const Msg_mail As String = "Msg_mail"
		Public Const Stsend_mail As String = "Stsend_mail"
		Public Const Stread_mail As String = "Stread_mail"
		Public Const Ass_mail As String = "Ass_mail"
		Public Const Dtharquiv_mail As String = "Dtharquiv_mail"
		Public Const Num_mail As String = "Num_mail"
	End Class

#End Region

#Region "ExcluMailColumnNamesCom Class"
	''' <summary>
	''' ColumnNames is marked ComVisible(False), so this ComClass repeats the same strings as
	''' read-only properties. ColumnNamesCOM in the partial class hands out one shared instance per
	''' entity.
	''' </summary>
	<ComClass()> _
	Public Class ExcluMailColumnNames

		Public Sub New()
		End Sub

		Public ReadOnly Property To_mail() As String
			Get
				Return ColumnNames.To_mail
			End Get
		End Property

		Public ReadOnly Property From_mail() As String
			Get
				Return ColumnNames.From_mail
			End Get
		End Property

		Public ReadOnly Property Dthrsend_mail() As String
			Get
				Return ColumnNames.Dthrsend_mail
			End Get
		End Property

		Public ReadOnly Property Dthrread_mail() As String
			Get
				Return ColumnNames.Dthrread_mail
			End Get
		End Property

		Public ReadOnly Property Msg_mail() As String
			Get
				Return ColumnNames.Msg_mail
			End Get
		End Property

		Public ReadOnly Property Stsend_mail() As String
			Get
				Return ColumnNames.Stsend_mail
			End Get
		End Property

		Public ReadOnly Property Stread_mail() As String
			Get
				Return ColumnNames.Stread_mail
			End Get
		End Property

		Public ReadOnly Property Ass_mail() As String
			Get
				Return ColumnNames.Ass_mail
			End Get
		End Property

		Public ReadOnly Property Dtharquiv_mail() As String
			Get
				Return ColumnNames.Dtharquiv_mail
			End Get
		End Property

		Public ReadOnly Property Num_mail() As String
			Get
				Return ColumnNames.Num_mail
			End Get
		End Property

	End Class
#End Region

#Region "Parameters Class"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read, passing the name, SQL type and size.
	''' Size 0 is passed for the fixed-size types DateTime, TinyInt and BigInt.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property To_mail() As Parameter
			Get
				' Declared as VarChar with size 8, the same as From_mail.
				Return UAUADODBUtil.CriaADODBAParameter("@To_mail", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property From_mail() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@From_mail", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property Dthrsend_mail() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Dthrsend_mail", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Dthrread_mail() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Dthrread_mail", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Msg_mail() As Parameter
			Get
				' 1073741823 is 2^30 - 1, the largest length an NText value can hold.
				Return UAUADODBUtil.CriaADODBAParameter("@Msg_mail", SqlDbType.NText, 1073741823)
			End Get
		End Property

		Public Shared ReadOnly Property Stsend_mail() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Stsend_mail", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Stread_mail() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Stread_mail", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Ass_mail() As Parameter
			Get
				' The only VarChar parameter declared with size 255.
				Return UAUADODBUtil.CriaADODBAParameter("@Ass_mail", SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property Dtharquiv_mail() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Dtharquiv_mail", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_mail() As Parameter
			Get
				' BigInt matches the Long Num_mail property. GetInsertCommand makes this parameter
				' the output that carries the new identity.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_mail", SqlDbType.BigInt, 0)
			End Get
		End Property

	End Class
#End Region

	''' <summary>
	''' Wraps one JoinParameter from the Joins list. Conditions live in that JoinParameter's
	''' JoinConditions dictionary, keyed by column text, so asking again for the same column returns
	''' the existing condition.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause


#Region "TearOff's class for Join Conditions"
		''' <summary>
		''' Each property first looks up its column name in JoinConditions. It creates and adds an
		''' equality condition tagged with table "ExcluMail" only when none is found, so repeated
		''' reads never duplicate a condition.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property To_mail() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.To_mail) Then
						where = Me._clause.JoinConditions(ColumnNames.To_mail)
						Return where
					Else
						' A new condition uses the bare column name as its key, the same key that
						' ContainsKey checks above.
						where = New JoinCondition(ColumnNames.To_mail, Parameters.To_mail, "", WhereParameter.Operand.Equal, False, Nothing, "ExcluMail")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property From_mail() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.From_mail) Then
						where = Me._clause.JoinConditions(ColumnNames.From_mail)
						Return where
					Else
						where = New JoinCondition(ColumnNames.From_mail, Parameters.From_mail, "", WhereParameter.Operand.Equal, False, Nothing, "ExcluMail")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Dthrsend_mail() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Dthrsend_mail) Then
						where = Me._clause.JoinConditions(ColumnNames.Dthrsend_mail)
						Return where
					Else
						where = New JoinCondition(ColumnNames.Dthrsend_mail, Parameters.Dthrsend_mail, "", WhereParameter.Operand.Equal, False, Nothing, "ExcluMail")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Dthrread_mail() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Dthrread_mail) Then
						where = Me._clause.JoinConditions(ColumnNames.Dthrread_mail)
						Return where
					Else
						where = New JoinCondition(ColumnNames.Dthrread_mail, Parameters.Dthrread_mail, "", WhereParameter.Operand.Equal, False, Nothing, "ExcluMail")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Msg_mail() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Msg_mail) Then
						where = Me._clause.JoinConditions(ColumnNames.Msg_mail)
						Return where
					Else
						where = New JoinCondition(ColumnNames.Msg_mail, Parameters.Msg_mail, "", WhereParameter.Operand.Equal, False, Nothing, "ExcluMail")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Stsend_mail() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Stsend_mail) Then
						where = Me._clause.JoinConditions(ColumnNames.Stsend_mail)
						Return where
					Else
						where = New JoinCondition(ColumnNames.Stsend_mail, Parameters.Stsend_mail, "", WhereParameter.Operand.Equal, False, Nothing, "ExcluMail")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Stread_mail() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Stread_mail) Then
						where = Me._clause.JoinConditions(ColumnNames.Stread_mail)
						Return where
					Else
						where = New JoinCondition(ColumnNames.Stread_mail, Parameters.Stread_mail, "", WhereParameter.Operand.Equal, False, Nothing, "ExcluMail")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Ass_mail() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ass_mail) Then
						where = Me._clause.JoinConditions(ColumnNames.Ass_mail)
						Return where
					Else
						where = New JoinCondition(ColumnNames.Ass_mail, Parameters.Ass_mail, "", WhereParameter.Operand.Equal, False, Nothing, "ExcluMail")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Dtharquiv_mail() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Dtharquiv_mail) Then
						where = Me._clause.JoinConditions(ColumnNames.Dtharquiv_mail)
						Return where
					Else
						where = New JoinCondition(ColumnNames.Dtharquiv_mail, Parameters.Dtharquiv_mail, "", WhereParameter.Operand.Equal, False, Nothing, "ExcluMail")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Num_mail() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_mail) Then
						where = Me._clause.JoinConditions(ColumnNames.Num_mail)
						Return where
					Else
						where = New JoinCondition(ColumnNames.Num_mail, Parameters.Num_mail, "", WhereParameter.Operand.Equal, False, Nothing, "ExcluMail")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			''' <summary>
			''' Named _clause, but it holds the JoinParameter whose dictionary every lookup uses.
			''' </summary>
			Private _clause As JoinParameter
		End Class
#End Region

		''' <summary>
		''' The JoinParameter passed in owns the conditions. This wrapper only keeps cached
		''' references to them.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created lazily on the same JoinParameter as this clause.
		''' </summary>
		Public ReadOnly Property [TearOff]() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return Me._tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter


		''' <summary>
		''' Add joined table Column you want the result to return.
		''' </summary>
		''' <param name="ColumnName">Table field name</param>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Passes the column name through to the JoinParameter unchanged.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clear Join Conditions 
		''' </summary>
		Protected Sub ClearJoinConditions()
			' Empties the dictionary and every cached reference together. Later property reads
			' then create fresh conditions instead of returning ones that are no longer in the
			' dictionary.
			_joinparameter.JoinConditions.Clear()
			_To_mail_J = Nothing
			_From_mail_J = Nothing
			_Dthrsend_mail_J = Nothing
			_Dthrread_mail_J = Nothing
			_Msg_mail_J = Nothing
			_Stsend_mail_J = Nothing
			_Stread_mail_J = Nothing
			_Ass_mail_J = Nothing
			_Dtharquiv_mail_J = Nothing
			_Num_mail_J = Nothing
		End Sub

		''' <summary>
		''' Join Conditions 
		''' </summary>
		''' <paramref Name="FromJoinClause">Base Join clause where you want to add the new join condition from</paramref>
		''' <paramref Name="ColumnParameter">Column Parameter you want to make the condition</paramref>
		''' <paramref Name="Operand">A constant from the WhereParameter.Operand enumeration. You pick
		''' the comparing method that best suits your comparing needs. </paramref>
		''' <returns>JoinCondition Object to allow you add multiple conditions to the same column</returns>	
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			' Builds the condition key from the parameter name without "@". With no
			' FromJoinClause, @Num_mail gives "Num_mail". With a FromJoinClause whose alias is M2,
			' it gives "[M2].[Num_mail]", so the same column under different aliases yields
			' separate conditions.
			Dim cond As JoinCondition

			Dim ColumnName As String
			If (FromJoinClause Is Nothing) Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' When the key already exists, the stored condition is returned unchanged and the
			' Operand argument is not applied to it.
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				cond = Me._joinparameter.JoinConditions(ColumnName)
			Else
				' New conditions made here carry no table name, unlike the TearOff ones tagged
				' "ExcluMail".
				cond = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(cond)
			End If

			Return cond
		End Function

		''' <summary>
		''' Cached after the first read. The TearOff lookup would also find the existing dictionary
		''' entry, so the cache only saves that lookup.
		''' </summary>
		Public ReadOnly Property To_mail() As JoinCondition
			Get
				If _To_mail_J Is Nothing Then
					_To_mail_J = TearOff.To_mail
				End If
				Return _To_mail_J
			End Get
		End Property

		Public ReadOnly Property From_mail() As JoinCondition
			Get
				If _From_mail_J Is Nothing Then
					_From_mail_J = TearOff.From_mail
				End If
				Return _From_mail_J
			End Get
		End Property

		Public ReadOnly Property Dthrsend_mail() As JoinCondition
			Get
				If _Dthrsend_mail_J Is Nothing Then
					_Dthrsend_mail_J = TearOff.Dthrsend_mail
				End If
				Return _Dthrsend_mail_J
			End Get
		End Property

		Public ReadOnly Property Dthrread_mail() As JoinCondition
			Get
				If _Dthrread_mail_J Is Nothing Then
					_Dthrread_mail_J = TearOff.Dthrread_mail
				End If
				Return _Dthrread_mail_J
			End Get
		End Property

		Public ReadOnly Property Msg_mail() As JoinCondition
			Get
				If _Msg_mail_J Is Nothing Then
					_Msg_mail_J = TearOff.Msg_mail
				End If
				Return _Msg_mail_J
			End Get
		End Property

		Public ReadOnly Property Stsend_mail() As JoinCondition
			Get
				If _Stsend_mail_J Is Nothing Then
					_Stsend_mail_J = TearOff.Stsend_mail
				End If
				Return _Stsend_mail_J
			End Get
		End Property

		Public ReadOnly Property Stread_mail() As JoinCondition
			Get
				If _Stread_mail_J Is Nothing Then
					_Stread_mail_J = TearOff.Stread_mail
				End If
				Return _Stread_mail_J
			End Get
		End Property

		Public ReadOnly Property Ass_mail() As JoinCondition
			Get
				If _Ass_mail_J Is Nothing Then
					_Ass_mail_J = TearOff.Ass_mail
				End If
				Return _Ass_mail_J
			End Get
		End Property

		Public ReadOnly Property Dtharquiv_mail() As JoinCondition
			Get
				If _Dtharquiv_mail_J Is Nothing Then
					_Dtharquiv_mail_J = TearOff.Dtharquiv_mail
				End If
				Return _Dtharquiv_mail_J
			End Get
		End Property

		Public ReadOnly Property Num_mail() As JoinCondition
			Get
				If _Num_mail_J Is Nothing Then
					_Num_mail_J = TearOff.Num_mail
				End If
				Return _Num_mail_J
			End Get
		End Property

		''' <summary>
		''' Cleared by ClearJoinConditions together with the dictionary.
		''' </summary>
		Private _To_mail_J As JoinCondition = Nothing
		Private _From_mail_J As JoinCondition = Nothing
		Private _Dthrsend_mail_J As JoinCondition = Nothing
		Private _Dthrread_mail_J As JoinCondition = Nothing
		Private _Msg_mail_J As JoinCondition = Nothing
		Private _Stsend_mail_J As JoinCondition = Nothing
		Private _Stread_mail_J As JoinCondition = Nothing
		Private _Ass_mail_J As JoinCondition = Nothing
		Private _Dtharquiv_mail_J As JoinCondition = Nothing
		Private _Num_mail_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter

	End Class

	''' <summary>
	''' Joins list that hands out JoinClause wrappers by alias.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an alias that is not in the list. Each read builds a new JoinClause,
		''' so its cached references live only as long as the caller keeps that wrapper, while the
		''' conditions themselves stay in the JoinParameter.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If

				Return Nothing
			End Get
		End Property
	End Class

End Class
