' Maps the Formulario table onto a recordset-backed entity. Typed properties read and write the
' current row through the SqlClientEntity base, and the s_ string properties turn an empty string
' into a database null and back. Nested WhereClause, AggregateClause and JoinClause types build
' query pieces lazily: reading a column property registers a condition on the entity's Query, or
' on the join parameter for joins, so reading has a side effect. The insert, update and delete
' command builders use the shared Parameters factory in the column order set by CreateParameters.
' The FormularioInfo methods validate first, then delegate to the base and keep the in-memory
' recordset in step, and GetInfoData copies the current row back out.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL

Imports UAUADODB
Imports System.Runtime.InteropServices
Imports System.Text


''' <summary>
''' MustInherit, so it is used through a subclass. QuerySource, set in the constructor, names the
''' table that the load methods, the insert and delete builders and the where tear-offs all read.
''' </summary>
Public MustInherit Class _Formulario
	Inherits SqlClientEntity

	Public Sub New() 
		' Must be set before any load, command or where registration runs, since those read
		' QuerySource to name the table in their SQL.
		QuerySource = "Formulario"
	End Sub

	''' <summary>
	''' Overrides only to forward to the base. The FormularioInfo overload below calls this to
	''' append a blank row before copying values into it.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing

		

		' Parameters are Nothing because this SELECT has no placeholders. Every row and column of
		' the table is loaded, and the Boolean result comes from the base LoadFromSql.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Overloads Function LoadByPrimaryKey(Num_Form as Int16) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim strWherePrimaryKey As String = ""

		
		
		' The key value is stored in the dictionary under the ADO Parameter built by the
		' Parameters factory. CriaDeclaracaoParametros turns that dictionary into text that is
		' placed ahead of the SELECT.
		parameters.Add(_Formulario.Parameters.Num_Form, Num_Form)

		Dim strDeclaracao As String = UAUADODBUtil.CriaDeclaracaoParametros( parameters ) + "SELECT * FROM [" & Me.QuerySource & "] WHERE " + strWherePrimaryKey 

		' The WHERE condition text is appended from the base's GetWherePrimaryKey, and the
		' parameters dictionary carries the key value it refers to.
		Return MyBase.LoadFromSql(strDeclaracao + Me.GetWherePrimaryKey(), parameters, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Maintains a cache of FormularioColumnNames.
	''' </summary>
	''' 
	Public Function ColumnNamesCOM() As FormularioColumnNames
		' Created on the first call and reused afterwards, so every caller gets the same instance.
		' That object is a ComClass that exposes the ColumnNames constants as instance properties.
		If tn Is Nothing Then
			tn = New FormularioColumnNames()
		End If
		Return tn
	End Function
	Private tn As FormularioColumnNames

	''' <summary>
	''' One Field slot per column. Each typed property passes its slot, together with the column
	''' name, to GetField to get the Field it reads or writes.
	''' </summary>
	Private fields As MyFields = New MyFields()


	''' <summary>
	''' Holds seven Field properties, one per column, declared in the same order that
	''' CreateParameters appends parameters.
	''' </summary>
	Private Class MyFields
		Public Property Num_Form As UAUADODB.Field
		Public Property Descr_Form As UAUADODB.Field
		Public Property DataAlt_Form As UAUADODB.Field
		Public Property UsrAlt_Form As UAUADODB.Field
		Public Property Anexos_Form As UAUADODB.Field
		Public Property AtInat_form As UAUADODB.Field
		Public Property RespObrigat_Form As UAUADODB.Field
	End Class

	''' <summary>
	''' Maps to Formulario.Num_Form
	''' </summary>
	''' 
	Public Overridable Property Num_Form() As Int16
		Get
			' Reads through GetShort and leaves null handling to the base. The s_Num_Form property
			' is the one that maps a null column to an empty string.
			Return MyBase.GetShort(MyBase.GetField(fields.Num_Form, "Num_Form"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Num_Form,"Num_Form"), Value)
		End Set
	End Property
	''' <summary>
	''' Maps to Formulario.Descr_Form
	''' </summary>
	''' 
	Public Overridable Property Descr_Form() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_Form, "Descr_Form"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descr_Form,"Descr_Form"), Value)
		End Set
	End Property
	''' <summary>
	''' Maps to Formulario.DataAlt_Form
	''' </summary>
	''' 
	Public Overridable Property DataAlt_Form() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Form, "DataAlt_Form"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Form,"DataAlt_Form"), Value)
		End Set
	End Property
	''' <summary>
	''' Maps to Formulario.UsrAlt_Form
	''' </summary>
	''' 
	Public Overridable Property UsrAlt_Form() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Form, "UsrAlt_Form"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_Form,"UsrAlt_Form"), Value)
		End Set
	End Property
	''' <summary>
	''' Maps to Formulario.Anexos_Form
	''' </summary>
	''' 
	Public Overridable Property Anexos_Form() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Form, "Anexos_Form"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_Form,"Anexos_Form"), Value)
		End Set
	End Property
	''' <summary>
	''' Maps to Formulario.AtInat_form
	''' </summary>
	''' 
	Public Overridable Property AtInat_form() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.AtInat_form, "AtInat_form"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.AtInat_form,"AtInat_form"), Value)
		End Set
	End Property
	''' <summary>
	''' Maps to Formulario.RespObrigat_Form
	''' </summary>
	''' 
	Public Overridable Property RespObrigat_Form() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.RespObrigat_Form, "RespObrigat_Form"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.RespObrigat_Form,"RespObrigat_Form"), Value)
		End Set
	End Property

	''' <summary>
	''' Provides direct access to the value of the underlying 
	''' field by hiding the call to the base class.
	''' </summary>
	''' 
	Public Overridable Property s_Num_Form() As String
		Get
			' A null column reads as String.Empty, and writing String.Empty stores a database
			' null. Any other string is converted by SetShortAsString and then written through the
			' typed setter. For example, an empty string round-trips as null, while "0" stores
			' zero.
			If MyBase.IsColumnNull (ColumnNames.Num_Form) Then            
				Return String.Empty
			Else            
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Num_Form,"Num_Form"))
			End If			
		End Get
		Set(ByVal Value As String)            
			If String.Empty = Value Then
				MyBase.SetColumnNull (ColumnNames.Num_Form)
			Else
				' Assigning through Me.Num_Form, which is Overridable, keeps an overriding
				' subclass in the write path instead of bypassing it with a direct SetShort.
				Me.Num_Form = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Provides direct access to the value of the underlying 
	''' field by hiding the call to the base class.
	''' </summary>
	''' 
	Public Overridable Property s_Descr_Form() As String
		Get
			' Same null mapping as s_Num_Form, applied to the VarChar(70) Descr_Form column.
			If MyBase.IsColumnNull (ColumnNames.Descr_Form) Then            
				Return String.Empty
			Else            
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_Form,"Descr_Form"))
			End If			
		End Get
		Set(ByVal Value As String)            
			If String.Empty = Value Then
				MyBase.SetColumnNull (ColumnNames.Descr_Form)
			Else
				Me.Descr_Form = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Provides direct access to the value of the underlying 
	''' field by hiding the call to the base class.
	''' </summary>
	''' 
	Public Overridable Property s_DataAlt_Form() As String
		Get
			' The text form of a non-null date comes from GetDateTimeAsString. Writing is the
			' reverse path, through SetDateTimeAsString and then the typed DataAlt_Form setter.
			If MyBase.IsColumnNull (ColumnNames.DataAlt_Form) Then            
				Return String.Empty
			Else            
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Form,"DataAlt_Form"))
			End If			
		End Get
		Set(ByVal Value As String)            
			If String.Empty = Value Then
				MyBase.SetColumnNull (ColumnNames.DataAlt_Form)
			Else
				Me.DataAlt_Form = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Provides direct access to the value of the underlying 
	''' field by hiding the call to the base class.
	''' </summary>
	''' 
	Public Overridable Property s_UsrAlt_Form() As String
		Get
			' Same null mapping for the VarChar(8) UsrAlt_Form column.
			If MyBase.IsColumnNull (ColumnNames.UsrAlt_Form) Then            
				Return String.Empty
			Else            
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Form,"UsrAlt_Form"))
			End If			
		End Get
		Set(ByVal Value As String)            
			If String.Empty = Value Then
				MyBase.SetColumnNull (ColumnNames.UsrAlt_Form)
			Else
				Me.UsrAlt_Form = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Provides direct access to the value of the underlying 
	''' field by hiding the call to the base class.
	''' </summary>
	''' 
	Public Overridable Property s_Anexos_Form() As String
		Get
			' The column is TinyInt in Parameters and Byte here, so stored values range from 0 to
			' 255. An empty string still means null rather than zero.
			If MyBase.IsColumnNull (ColumnNames.Anexos_Form) Then            
				Return String.Empty
			Else            
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Form,"Anexos_Form"))
			End If			
		End Get
		Set(ByVal Value As String)            
			If String.Empty = Value Then
				MyBase.SetColumnNull (ColumnNames.Anexos_Form)
			Else
				Me.Anexos_Form = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Provides direct access to the value of the underlying 
	''' field by hiding the call to the base class.
	''' </summary>
	''' 
	Public Overridable Property s_AtInat_form() As String
		Get
			' Same Byte and null handling as s_Anexos_Form. Note the lower-case f in AtInat_form,
			' which the ColumnNames key must match.
			If MyBase.IsColumnNull (ColumnNames.AtInat_form) Then            
				Return String.Empty
			Else            
				Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_form,"AtInat_form"))
			End If			
		End Get
		Set(ByVal Value As String)            
			If String.Empty = Value Then
				MyBase.SetColumnNull (ColumnNames.AtInat_form)
			Else
				Me.AtInat_form = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Provides direct access to the value of the underlying 
	''' field by hiding the call to the base class.
	''' </summary>
	''' 
	Public Overridable Property s_RespObrigat_Form() As String
		Get
			' Same Byte and null handling for RespObrigat_Form.
			If MyBase.IsColumnNull (ColumnNames.RespObrigat_Form) Then            
				Return String.Empty
			Else            
				Return MyBase.GetByteAsString(MyBase.GetField(fields.RespObrigat_Form,"RespObrigat_Form"))
			End If			
		End Get
		Set(ByVal Value As String)            
			If String.Empty = Value Then
				MyBase.SetColumnNull (ColumnNames.RespObrigat_Form)
			Else
				Me.RespObrigat_Form = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property


	' Where clause
	
	<ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' Keeps the entity so the tear-off can reach its Query and QuerySource when it registers
		''' conditions.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' One tear-off per WhereClause. Unlike the cached properties further down, every read of a
		''' tear-off property builds and registers a new WhereParameter, so reading TearOff.Num_Form
		''' twice adds two conditions to the query.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Num_Form() As WhereParameter
				Get
					' Equal is the operand passed at construction. The column name comes from
					' ColumnNames, and the parameter, from the Parameters factory, carries the SQL
					' type and size.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Form, Parameters.Num_Form, WhereParameter.Operand.Equal)
					' Registration happens inside the getter under QuerySource, so merely reading
					' this property adds a condition to the entity's Query, even if the returned
					' object is ignored.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_Form() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_Form, Parameters.Descr_Form, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Form() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Form, Parameters.DataAlt_Form, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Form() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Form, Parameters.UsrAlt_Form, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Form() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Form, Parameters.Anexos_Form, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_form() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_form, Parameters.AtInat_form, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RespObrigat_Form() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RespObrigat_Form, Parameters.RespObrigat_Form, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class

		''' <summary>
		''' The first read creates and registers the condition through the tear-off. Later reads
		''' return the same object without registering it again, until WhereClauseReset clears the
		''' cache.
		''' </summary>
		Public ReadOnly Property Num_Form() As WhereParameter 
			Get
				If _Num_Form_W Is Nothing Then
					_Num_Form_W = TearOff.Num_Form
				End If
				Return _Num_Form_W
			End Get
		End Property

		Public ReadOnly Property Descr_Form() As WhereParameter 
			Get
				If _Descr_Form_W Is Nothing Then
					_Descr_Form_W = TearOff.Descr_Form
				End If
				Return _Descr_Form_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Form() As WhereParameter 
			Get
				If _DataAlt_Form_W Is Nothing Then
					_DataAlt_Form_W = TearOff.DataAlt_Form
				End If
				Return _DataAlt_Form_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Form() As WhereParameter 
			Get
				If _UsrAlt_Form_W Is Nothing Then
					_UsrAlt_Form_W = TearOff.UsrAlt_Form
				End If
				Return _UsrAlt_Form_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Form() As WhereParameter 
			Get
				If _Anexos_Form_W Is Nothing Then
					_Anexos_Form_W = TearOff.Anexos_Form
				End If
				Return _Anexos_Form_W
			End Get
		End Property

		Public ReadOnly Property AtInat_form() As WhereParameter 
			Get
				If _AtInat_form_W Is Nothing Then
					_AtInat_form_W = TearOff.AtInat_form
				End If
				Return _AtInat_form_W
			End Get
		End Property

		Public ReadOnly Property RespObrigat_Form() As WhereParameter 
			Get
				If _RespObrigat_Form_W Is Nothing Then
					_RespObrigat_Form_W = TearOff.RespObrigat_Form
				End If
				Return _RespObrigat_Form_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches behind the properties above. Nothing means that column has no
		''' condition registered through this WhereClause since the last reset.
		''' </summary>
		Private _Num_Form_W As WhereParameter = Nothing
		Private _Descr_Form_W As WhereParameter = Nothing
		Private _DataAlt_Form_W As WhereParameter = Nothing
		Private _UsrAlt_Form_W As WhereParameter = Nothing
		Private _Anexos_Form_W As WhereParameter = Nothing
		Private _AtInat_form_W As WhereParameter = Nothing
		Private _RespObrigat_Form_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. Clearing only the caches would leave old conditions registered on
		''' the query, and flushing only the query would leave cached objects that are no longer
		''' registered and would not be added again on the next read.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_Form_W = Nothing
			_Descr_Form_W = Nothing
			_DataAlt_Form_W = Nothing
			_UsrAlt_Form_W = Nothing
			_Anexos_Form_W = Nothing
			_AtInat_form_W = Nothing
			_RespObrigat_Form_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Created lazily and kept for the life of the entity, so conditions cached inside it persist
	''' until WhereClauseReset is called.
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

	''' <summary>
	''' Lazily created and kept like Where. Aggregate parameters cached inside it remain until
	''' AggregateClauseReset.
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

       ''' <summary>
       ''' Builds the column list from the parameter names with "@" removed, plus a matching list of
       ''' positional "?" markers. With the seven parameters, the text becomes INSERT INTO
       ''' [Formulario] ([Num_Form],[Descr_Form],...,[RespObrigat_Form]) VALUES (?,?,?,?,?,?,?).
       ''' </summary>
       Protected Overrides Function GetInsertCommand() As Command 

           Dim cmd As Command = New Command

           Dim ParameterStr As New StringBuilder
           Dim ValueStr As New StringBuilder  

           cmd.CommandType = CommandTypeEnum.adCmdText

           ' The "?" markers are positional, so the column list and the parameter collection must
           ' stay in the same order. Both come from this single CreateParameters call.
           Me.CreateParameters( cmd )

           For Each p As Parameter In cmd.Parameters
               ParameterStr.Append( "[" )
               ParameterStr.Append( p.Name.Replace( "@", "" ) )
               ParameterStr.Append( "]," )
               ValueStr.Append( "?," )
           Next

' ToString(0, Length - 1) drops the trailing comma left by the loop. This relies on
' CreateParameters appending seven parameters, which keeps both builders non-empty.
cmd.CommandText = String.Format( "INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, ParameterStr.ToString(0, ParameterStr.Length - 1), ValueStr.ToString(0, ValueStr.Length - 1))


		Return cmd



	End Function

	''' <summary>
	''' Appends the same seven parameters in the same order and lets the base GetSQLUpdate build the
	''' statement text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As New Command
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters( cmd )

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only Num_Form is appended, matching GetPrimaryKeyFields. The declaration text from
	''' CriaDeclaracaoParametros comes first, followed by the DELETE with the key condition from
	''' GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
	
		Dim wpk As New StringBuilder() 
		Dim cmd As New Command
		cmd.CommandType = CommandTypeEnum.adCmdText
           
		cmd.Parameters.Append(Parameters.Num_Form)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros( cmd )

		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' The order here sets both the column order of the INSERT text and the parameter order handed
	''' to GetSQLUpdate. A new column must be added here and to Parameters together.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)
	
		cmd.Parameters.Append(Parameters.Num_Form)

		cmd.Parameters.Append(Parameters.Descr_Form)

		cmd.Parameters.Append(Parameters.DataAlt_Form)

		cmd.Parameters.Append(Parameters.UsrAlt_Form)

		cmd.Parameters.Append(Parameters.Anexos_Form)

		cmd.Parameters.Append(Parameters.AtInat_form)

		cmd.Parameters.Append(Parameters.RespObrigat_Form)

	End Sub

	''' <summary>
	''' Num_Form alone is the key. GetDeleteCommand and LoadByPrimaryKey supply only that parameter,
	''' so changing the key means updating both of them as well.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() { "Num_Form" }

	End Function

	' Utility Functions
	Public Sub Item(ByVal Index As Integer)

		' An index at or beyond RowCount moves RowCount - 1 steps from the first row. This
		' leaves the cursor on the last row.
		If (Index >= Me.RowCount()) Then
			Dim i As Integer
			' With zero rows, every index takes this branch. The loop from 0 to -2 then runs no
			' times, so only Rewind happens. With 5 rows and Index 9, i runs from 0 to 3, making
			' four MoveNext calls.
			Me.Rewind()
			For i = 0 To Me.RowCount() - 2
				Me.MoveNext()
			Next i
			Exit Sub
		End If

		' Zero and negative indexes land on the first row.
		If (Index <= 0) Then
			Me.Rewind()
			Exit Sub
		End If

		Dim x As Integer
		' Moves Index steps from the first row. For example, Index 3 with 10 rows makes three
		' MoveNext calls and stops on the fourth row.
		Me.Rewind()
		For x = 0 To Index - 1
			Me.MoveNext()
		Next x

	End Sub
			
	' Joins
	
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter
		''' <summary>
		''' Shadows the base indexer to wrap the stored JoinParameter in a new JoinClause on each
		''' lookup, and returns Nothing for an unknown alias. Because the wrapper is new every time,
		''' its cached properties start empty, but conditions stored on the underlying JoinParameter
		''' persist.
		''' </summary>
		Default Public Shadows ReadOnly Property Item( ByVal JoinedAlias as String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	<ComVisible(False)> _
	Public Class JoinClause
		''' <summary>
		''' Shared state for this clause: result columns and join conditions are all stored on this
		''' object, not on the JoinClause.
		''' </summary>
		Private _joinparameter As DAL.JoinParameter

			Public Sub New(ByVal JParameter As DAL.JoinParameter)
				Me._joinparameter = JParameter
			End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ColumnName as string)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the condition dictionary and every per-column cache together. A later read then
		''' re-creates the condition instead of returning one that is no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear() 
			Me._Num_Form_J = Nothing
			Me._Descr_Form_J = Nothing
			Me._DataAlt_Form_J = Nothing
			Me._UsrAlt_Form_J = Nothing
			Me._Anexos_Form_J = Nothing
			Me._AtInat_form_J = Nothing
			Me._RespObrigat_Form_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause as _Formulario.JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, byVal Optional Operand As DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) As DAL.JoinCondition
		
				Dim Column as String
				if FromJoinClause Is Nothing then
					Column = ColumnParameter.Name.Replace("@","")
				else
					Column =  "[" + FromJoinClause._joinparameter.JoinedAlias  + "].[" + ColumnParameter.Name.Replace("@","") + "]"
				end if
				
				Dim joinco As DAL.JoinCondition
				If (Me._joinparameter.JoinConditions.ContainsKey(Column)) Then
					joinco = Me._joinparameter.JoinConditions(Column)
				Else
					' Here the last argument is Nothing, whereas the tear-off properties pass the
					' table name Formulario in that position.
					joinco = new DAL.JoinCondition(Column, ColumnParameter, "", Operand,false,nothing, nothing)
					Me._joinparameter.AddJoinCondition( joinco )
				End If

				Return joinco

		End Function

		
	
		''' <summary>
		''' Cached per JoinClause instance. The tear-off returns any existing condition stored under
		''' the column name, so two wrappers over the same join yield the same condition object.
		''' </summary>
		Public ReadOnly Property Num_Form() As DAL.JoinCondition 
			Get
				If _Num_Form_J Is Nothing Then
					_Num_Form_J = TearOff.Num_Form
				End If
				Return _Num_Form_J
			End Get
		End Property

		Public ReadOnly Property Descr_Form() As DAL.JoinCondition 
			Get
				If _Descr_Form_J Is Nothing Then
					_Descr_Form_J = TearOff.Descr_Form
				End If
				Return _Descr_Form_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_Form() As DAL.JoinCondition 
			Get
				If _DataAlt_Form_J Is Nothing Then
					_DataAlt_Form_J = TearOff.DataAlt_Form
				End If
				Return _DataAlt_Form_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Form() As DAL.JoinCondition 
			Get
				If _UsrAlt_Form_J Is Nothing Then
					_UsrAlt_Form_J = TearOff.UsrAlt_Form
				End If
				Return _UsrAlt_Form_J
			End Get
		End Property

		Public ReadOnly Property Anexos_Form() As DAL.JoinCondition 
			Get
				If _Anexos_Form_J Is Nothing Then
					_Anexos_Form_J = TearOff.Anexos_Form
				End If
				Return _Anexos_Form_J
			End Get
		End Property

		Public ReadOnly Property AtInat_form() As DAL.JoinCondition 
			Get
				If _AtInat_form_J Is Nothing Then
					_AtInat_form_J = TearOff.AtInat_form
				End If
				Return _AtInat_form_J
			End Get
		End Property

		Public ReadOnly Property RespObrigat_Form() As DAL.JoinCondition 
			Get
				If _RespObrigat_Form_J Is Nothing Then
					_RespObrigat_Form_J = TearOff.RespObrigat_Form
				End If
				Return _RespObrigat_Form_J
			End Get
		End Property

		Private _Num_Form_J As DAL.JoinCondition = Nothing
		Private _Descr_Form_J As DAL.JoinCondition = Nothing
		Private _DataAlt_Form_J As DAL.JoinCondition = Nothing
		Private _UsrAlt_Form_J As DAL.JoinCondition = Nothing
		Private _Anexos_Form_J As DAL.JoinCondition = Nothing
		Private _AtInat_form_J As DAL.JoinCondition = Nothing
		Private _RespObrigat_Form_J As DAL.JoinCondition = Nothing
		Private _tearOff As TearOffJoinParameter

		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub

	
			''' <summary>
			''' Unlike the where tear-off, this first looks up the condition by the bare column name
			''' and only adds a new Equal condition when none exists, so repeated reads do not add
			''' duplicates. A bare-name key added earlier by AddJoinCondition is also found here.
			''' </summary>
			Public ReadOnly Property Num_Form() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("Num_Form")) Then
						where = Me._clause.JoinConditions("Num_Form")
					Else
						' The last argument is the literal table name Formulario, not QuerySource.
						where = New DAL.JoinCondition("Num_Form", Parameters.Num_Form, "", DAL.WhereParameter.Operand.equal,false,nothing,"Formulario")
						Me._clause.AddJoinCondition( where )
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_Form() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("Descr_Form")) Then
						where = Me._clause.JoinConditions("Descr_Form")
					Else
						where = New DAL.JoinCondition("Descr_Form", Parameters.Descr_Form, "", DAL.WhereParameter.Operand.equal,false,nothing,"Formulario")
						Me._clause.AddJoinCondition( where )
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Form() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("DataAlt_Form")) Then
						where = Me._clause.JoinConditions("DataAlt_Form")
					Else
						where = New DAL.JoinCondition("DataAlt_Form", Parameters.DataAlt_Form, "", DAL.WhereParameter.Operand.equal,false,nothing,"Formulario")
						Me._clause.AddJoinCondition( where )
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Form() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("UsrAlt_Form")) Then
						where = Me._clause.JoinConditions("UsrAlt_Form")
					Else
						where = New DAL.JoinCondition("UsrAlt_Form", Parameters.UsrAlt_Form, "", DAL.WhereParameter.Operand.equal,false,nothing,"Formulario")
						Me._clause.AddJoinCondition( where )
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Form() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("Anexos_Form")) Then
						where = Me._clause.JoinConditions("Anexos_Form")
					Else
						where = New DAL.JoinCondition("Anexos_Form", Parameters.Anexos_Form, "", DAL.WhereParameter.Operand.equal,false,nothing,"Formulario")
						Me._clause.AddJoinCondition( where )
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_form() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("AtInat_form")) Then
						where = Me._clause.JoinConditions("AtInat_form")
					Else
						where = New DAL.JoinCondition("AtInat_form", Parameters.AtInat_form, "", DAL.WhereParameter.Operand.equal,false,nothing,"Formulario")
						Me._clause.AddJoinCondition( where )
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property RespObrigat_Form() As DAL.JoinCondition
				Get
					Dim where As DAL.JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("RespObrigat_Form")) Then
						where = Me._clause.JoinConditions("RespObrigat_Form")
					Else
						where = New DAL.JoinCondition("RespObrigat_Form", Parameters.RespObrigat_Form, "", DAL.WhereParameter.Operand.equal,false,nothing,"Formulario")
						Me._clause.AddJoinCondition( where )
					End If

					Return where
				End Get
			End Property


			Private _clause as DAL.JoinParameter
		End Class
	End Class

	''' <summary>
	''' Created on the first read and handed to Query.SetJoins that one time. Later reads return the
	''' same proxy, so joins added through it stay attached to this entity's query.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get

			If Me._joins Is Nothing Then
				Me._joins = new JoinsProxy()
				Me.Query.SetJoins(Me._joins)
			End If

			Return Me._joins

		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

       ''' <summary>
       ''' Every property read calls CriaADODBAParameter with the "@" name, SQL type and size. The
       ''' VarChar columns pass 70 and 8, and fixed-size types pass 0. The names without "@" are
       ''' reused as column names by GetInsertCommand and AddJoinCondition.
       ''' </summary>
       <ComVisible(False)> _
       Public Class Parameters

           Public Shared ReadOnly Property Num_Form As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@Num_Form", SqlDbType.SmallInt, 0)
               End Get
           End Property

           Public Shared ReadOnly Property Descr_Form As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@Descr_Form", SqlDbType.VarChar, 70)
               End Get
           End Property

           Public Shared ReadOnly Property DataAlt_Form As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Form", SqlDbType.DateTime, 0)
               End Get
           End Property

           Public Shared ReadOnly Property UsrAlt_Form As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Form", SqlDbType.VarChar, 8)
               End Get
           End Property

           Public Shared ReadOnly Property Anexos_Form As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Form", SqlDbType.TinyInt, 0)
               End Get
           End Property

           Public Shared ReadOnly Property AtInat_form As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@AtInat_form", SqlDbType.TinyInt, 0)
               End Get
           End Property

           Public Shared ReadOnly Property RespObrigat_Form As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@RespObrigat_Form", SqlDbType.TinyInt, 0)
               End Get
           End Property


       End Class     

	<ComVisible(False)> _
	Public Class AggregateClause

		''' <summary>
		''' Keeps the entity so the tear-off can add aggregate parameters to its Query.
		''' </summary>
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

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Num_Form() As AggregateParameter
				Get
					' Every tear-off read adds a new AggregateParameter to the query, with no
					' lookup for an existing one. The cached properties below make sure each
					' column is added only once until AggregateClauseReset.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Form, Parameters.Num_Form)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_Form() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_Form, Parameters.Descr_Form)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Form() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Form, Parameters.DataAlt_Form)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Form() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Form, Parameters.UsrAlt_Form)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Form() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Form, Parameters.Anexos_Form)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_form() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_form, Parameters.AtInat_form)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RespObrigat_Form() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RespObrigat_Form, Parameters.RespObrigat_Form)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class

		''' <summary>
		''' The first read registers the aggregate through the tear-off. Later reads return the
		''' cached object without adding it again.
		''' </summary>
		Public ReadOnly Property Num_Form() As AggregateParameter 
			Get
				If _Num_Form_W Is Nothing Then
					_Num_Form_W = TearOff.Num_Form
				End If
				Return _Num_Form_W
			End Get
		End Property

		Public ReadOnly Property Descr_Form() As AggregateParameter 
			Get
				If _Descr_Form_W Is Nothing Then
					_Descr_Form_W = TearOff.Descr_Form
				End If
				Return _Descr_Form_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Form() As AggregateParameter 
			Get
				If _DataAlt_Form_W Is Nothing Then
					_DataAlt_Form_W = TearOff.DataAlt_Form
				End If
				Return _DataAlt_Form_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Form() As AggregateParameter 
			Get
				If _UsrAlt_Form_W Is Nothing Then
					_UsrAlt_Form_W = TearOff.UsrAlt_Form
				End If
				Return _UsrAlt_Form_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Form() As AggregateParameter 
			Get
				If _Anexos_Form_W Is Nothing Then
					_Anexos_Form_W = TearOff.Anexos_Form
				End If
				Return _Anexos_Form_W
			End Get
		End Property

		Public ReadOnly Property AtInat_form() As AggregateParameter 
			Get
				If _AtInat_form_W Is Nothing Then
					_AtInat_form_W = TearOff.AtInat_form
				End If
				Return _AtInat_form_W
			End Get
		End Property

		Public ReadOnly Property RespObrigat_Form() As AggregateParameter 
			Get
				If _RespObrigat_Form_W Is Nothing Then
					_RespObrigat_Form_W = TearOff.RespObrigat_Form
				End If
				Return _RespObrigat_Form_W
			End Get
		End Property

		Private _Num_Form_W As AggregateParameter = Nothing
		Private _Descr_Form_W As AggregateParameter = Nothing
		Private _DataAlt_Form_W As AggregateParameter = Nothing
		Private _UsrAlt_Form_W As AggregateParameter = Nothing
		Private _Anexos_Form_W As AggregateParameter = Nothing
		Private _AtInat_form_W As AggregateParameter = Nothing
		Private _RespObrigat_Form_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the query's aggregate list together, for the same reason
		''' as WhereClauseReset: the cache and the registered list must not drift apart.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_Form_W = Nothing
			_Descr_Form_W = Nothing
			_DataAlt_Form_W = Nothing
			_UsrAlt_Form_W = Nothing
			_Anexos_Form_W = Nothing
			_AtInat_form_W = Nothing
			_RespObrigat_Form_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class 

	''' <summary>
	''' These constants serve as keys for IsColumnNull and SetColumnNull and as column names for
	''' where and aggregate parameters, so they must match the table's column names exactly.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames

		Public Const Num_Form As String = "Num_Form"
		Public Const Descr_Form As String = "Descr_Form"
		Public Const DataAlt_Form As String = "DataAlt_Form"
		Public Const UsrAlt_Form As String = "UsrAlt_Form"
		Public Const Anexos_Form As String = "Anexos_Form"
		Public Const AtInat_form As String = "AtInat_form"
		Public Const RespObrigat_Form As String = "RespObrigat_Form"

	End Class

	''' <summary>
	''' Returns the same strings as ColumnNames, but through instance properties. ColumnNamesCOM
	''' hands out a cached instance of it.
	''' </summary>
	<ComClass()> _
	Public Class FormularioColumnNames

		Public ReadOnly Property Num_Form() As String
			Get
				Return ColumnNames.Num_Form
			End Get
		End Property

		Public ReadOnly Property Descr_Form() As String
			Get
				Return ColumnNames.Descr_Form
			End Get
		End Property

		Public ReadOnly Property DataAlt_Form() As String
			Get
				Return ColumnNames.DataAlt_Form
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Form() As String
			Get
				Return ColumnNames.UsrAlt_Form
			End Get
		End Property

		Public ReadOnly Property Anexos_Form() As String
			Get
				Return ColumnNames.Anexos_Form
			End Get
		End Property

		Public ReadOnly Property AtInat_form() As String
			Get
				Return ColumnNames.AtInat_form
			End Get
		End Property

		Public ReadOnly Property RespObrigat_Form() As String
			Get
				Return ColumnNames.RespObrigat_Form
			End Get
		End Property

	End Class

	''' <summary>
	''' Runs only the not-null check. Throw inside the Catch rethrows the same exception with its
	''' stack trace, so callers see ExceptionValoresInvalidos unchanged.
	''' </summary>
	Private Sub ValidaDados(objFormularioInfo As FormularioInfo)
	    Try
               ValidaDadosNotNull(objFormularioInfo)
           Catch ex As Exception
               Throw
	    End Try
	End Sub
	Private Sub ValidaDELETE(Num_Form As Int16)
       End Sub        
	''' <summary>
	''' Collects the names of missing required members into a comma-terminated list, for example
	''' "Descr_Form," when Descr_Form is Nothing, then raises ExceptionValoresInvalidos with it.
	''' Only Descr_Form is checked, and an empty but non-Nothing string passes.
	''' </summary>
	Private Sub ValidaDadosNotNull(objFormularioInfo As FormularioInfo)
           Dim alertaInclusao As String = ""
           Try

               If (objFormularioInfo.Descr_Form Is Nothing) Then
                   alertaInclusao &= "Descr_Form,"
               End If

               If Not alertaInclusao = "" Then
                   Throw New ExceptionValoresInvalidos("", alertaInclusao)
               End If
       
           Catch ex As Exception
               Throw

           End Try
    End Sub
	''' <summary>
	''' Adiciona um novo registro (manipulando apenas o recorset = memória)
	''' </summary>
	Public Overloads Sub AddNew(objFormularioInfo As FormularioInfo)
           ' Works as an upsert on the loaded rows. When rows exist, FindByPrimaryKey positions on
           ' the row with this key and that row is overwritten. A new row is appended when the
           ' search ends at EOF or the recordset is empty.
           Try   
               ValidaDados(objFormularioInfo)
               If Me.RowCount <> 0 Then 
                   Me.FindByPrimaryKey(objFormularioInfo)
                   
                   If Me.DefaultView.EOF Then
                       Me.AddNew()
                   End If   
               Else
                   Me.AddNew()
               End If

               ' Num_Form and Descr_Form are always copied. The three nullable columns below
               ' mirror null with SetColumnNull, because the typed properties have no null value
               ' to assign. AtInat_form and RespObrigat_Form are copied with no null check.
               Num_Form = objFormularioInfo.Num_Form
               Descr_Form = objFormularioInfo.Descr_Form

	If objFormularioInfo.IsColumnNull(objFormularioInfo.ColumnNames().DataAlt_Form) Then
		Me.SetColumnNull(objFormularioInfo.ColumnNames().DataAlt_Form)
	Else
		DataAlt_Form = objFormularioInfo.DataAlt_Form
	End If 
	If objFormularioInfo.IsColumnNull(objFormularioInfo.ColumnNames().UsrAlt_Form) Then
		Me.SetColumnNull(objFormularioInfo.ColumnNames().UsrAlt_Form)
	Else
		UsrAlt_Form = objFormularioInfo.UsrAlt_Form
	End If 
	If objFormularioInfo.IsColumnNull(objFormularioInfo.ColumnNames().Anexos_Form) Then
		Me.SetColumnNull(objFormularioInfo.ColumnNames().Anexos_Form)
	Else
		Anexos_Form = objFormularioInfo.Anexos_Form
	End If 
			AtInat_form = objFormularioInfo.AtInat_form
			RespObrigat_Form = objFormularioInfo.RespObrigat_Form

           Catch ex As Exception
                   Throw
              
           End Try
	End Sub
    ''' <summary>
    ''' Validation runs first, so an object without Descr_Form raises ExceptionValoresInvalidos and
    ''' the base Insert is never reached.
    ''' </summary>
    Public Sub Insert(objFormularioInfo As FormularioInfo)
           Try
               ValidaDados(objFormularioInfo)
               MyBase.Insert(objFormularioInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub
	''' <summary>
	''' Same order as Insert: validate, then let the base Alter apply the change.
	''' </summary>
	Public Sub Alter(objFormularioInfo As FormularioInfo)
           Try
               ValidaDados(objFormularioInfo)

			MyBase.Alter(objFormularioInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub 
	''' <summary>
	''' Wraps the key in a new FormularioInfo with only Num_Form set and forwards it to the object
	''' overload, which needs nothing but the key.
	''' </summary>
	Public Sub Delete(Num_Form As Int16)
	    Try
               ValidaDELETE(Num_Form)
               Dim objFormularioInfo As FormularioInfo = New FormularioInfo
	        objFormularioInfo.Num_Form = Num_Form 
   
               Me.Delete(objFormularioInfo)
           Catch ex As Exception

               Throw
           End Try

	End Sub
	''' <summary>
	''' After the base Delete, the matching row is also removed from the loaded recordset. Position
	''' and filter are saved, the row is found by key, deleted and accepted for the current row
	''' only, and then position and filter are restored. With no rows loaded, only the base Delete
	''' runs.
	''' </summary>
	Public Sub Delete(objFormularioInfo As FormularioInfo)
           Dim EntityList As Formulario = New Formulario
           Try 
               ValidaDELETE(objFormularioInfo.Num_Form)
               MyBase.Delete(objFormularioInfo) 

               If Me.RowCount <> 0 Then  
                   Me.ArmazenarPosicaoEFiltro()
                   
	            Dim objFormularioFilterInfo As FormularioInfo = New FormularioInfo
                   objFormularioFilterInfo.Num_Form = objFormularioInfo.Num_Form 
	            
                   ' A fresh info object carrying just the key is used for the search, so only
                   ' Num_Form drives FindByPrimaryKey.
                   Me.FindByPrimaryKey(objFormularioFilterInfo)
                   
                   If Not Me.DefaultView.EOF Then
                       Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                       ' Accepting only the current row leaves any other pending edits in the
                       ' recordset as they are.
                       Me.AcceptChanges(AffectEnum.adAffectCurrent)                                           
                   End If
                   
                   ' Must run after the find and delete, since FindByPrimaryKey moves the cursor
                   ' away from where the caller left it.
                   Me.RestaurarPosicaoFiltro()   
                   
               End If
           Catch ex As Exception
               Throw

           End Try
	End Sub
	Public Function GetInfoData() As FormularioInfo
           Dim objFormularioInfo As FormularioInfo = New FormularioInfo

           ' The body is skipped when BOF or EOF is true, that is, when there is no current row.
           ' In that case a FormularioInfo with no members assigned is returned.
           If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
               ' Num_Form and Descr_Form are copied unconditionally, matching the fields that
               ' AddNew also copies unconditionally.
               objFormularioInfo.Num_Form = Num_Form
               objFormularioInfo.Descr_Form = Descr_Form

	' Nullable columns are copied only when not null, leaving the info member unset. AtInat_form
	' and RespObrigat_Form are always copied, the same split that AddNew uses.
	If Not Me.IsColumnNull(ColumnNames.DataAlt_Form) Then
		objFormularioInfo.DataAlt_Form = DataAlt_Form
	End If 
	If Not Me.IsColumnNull(ColumnNames.UsrAlt_Form) Then
		objFormularioInfo.UsrAlt_Form = UsrAlt_Form
	End If 
	If Not Me.IsColumnNull(ColumnNames.Anexos_Form) Then
		objFormularioInfo.Anexos_Form = Anexos_Form
	End If 
			objFormularioInfo.AtInat_form = AtInat_form
			objFormularioInfo.RespObrigat_Form = RespObrigat_Form
           End If

           Return objFormularioInfo
	End Function
	
End Class
