' Maps the MotivoLic table onto an ADO-based entity. Typed and string-form properties read and
' write the current row's fields, LoadAll and LoadByPrimaryKey fill the entity, and the
' Get*Command overrides build the insert, update and delete commands that the base class runs.
' NumMot_MotL is both the primary key and the identity column, so inserts leave it out of the
' column list and read it back through SCOPE_IDENTITY. Where, Aggregate and Joins hand out lazily
' created helper objects that register parameters on the entity's shared Query. The info-based
' AddNew, Insert, Alter and Delete validate a MotivoLicInfo before handing it to the base class,
' and GetInfoData copies the current row back into one.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

''' <summary>
''' Abstract entity for MotivoLic. Every column read and write goes through the SqlClientEntity
''' helpers on the current row. The nested classes only build column names, parameters and query
''' clauses for that row set.
''' </summary>
Public MustInherit Class _MotivoLic
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Each slot starts as Nothing and is passed, together with
	''' its literal column name, to GetField on every typed property access, so the slot and the
	''' name in each call must stay paired.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Created on the first call to ColumnNamesCOM and reused for the life of the entity.
	''' </summary>
	Private _columnNamesCOM As MotivoLicColumnNames

    Public Sub New() 
        ' QuerySource names the table in every SQL statement built here and in Where parameter
        ' registration, so it must be set before any load or command is built.
        Me.QuerySource = "MotivoLic"
    End Sub

    ''' <summary>
    ''' This parameterless overload only defers to the base class. The MotivoLicInfo overload
    ''' further down decides between reusing a found row and appending a new one.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

	Public Function LoadAll() As Boolean
	
		' Passing Nothing means the statement is run with no parameters.
		Dim sqlParameters As ListDictionary = Nothing
		
		
		' Selects every column of every row, and the result of LoadFromSql is passed straight back
		' to the caller.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, sqlParameters, CommandTypeEnum.adCmdText)
		
		
	End Function

	''' <summary>
	''' Loads the row whose NumMot_MotL equals the argument. The parameter dictionary gets one
	''' entry, CriaDeclaracaoParametros turns it into a declaration prefix, and the key condition
	''' from GetWherePrimaryKey is attached after text that ends in WHERE.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumMot_MotL As Integer) As Boolean

		Dim sqlParameters As ListDictionary = New ListDictionary()
		Dim sqlWhere As String = ""
		
		' The key is the Parameter object built by Parameters.NumMot_MotL, named @NumMot_MotL, and
		' the value is the caller's integer, for example 15.
		sqlParameters.Add(_MotivoLic.Parameters.NumMot_MotL, NumMot_MotL)
		
		Dim sqlCreateDECLARE As String = UAUADODBUtil.CriaDeclaracaoParametros(sqlParameters)
        ' sqlWhere is still empty at this point, so this line leaves the text ending in "WHERE ".
        ' The real condition is only attached in the return statement.
        sqlCreateDECLARE += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
		sqlWhere = Me.GetWherePrimaryKey()

		' The final text is the declaration prefix, then SELECT * FROM [MotivoLic] WHERE, then the
		' primary-key condition, all sent with the one-entry parameter dictionary.
		Return MyBase.LoadFromSql(sqlCreateDECLARE & sqlWhere, sqlParameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Lazily creates one MotivoLicColumnNames per entity, so COM callers can read column names as
	''' instance properties instead of string literals.
	''' </summary>
	Public Function ColumnNamesCOM() As MotivoLicColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New MotivoLicColumnNames()
		End If
		Return _columnNamesCOM
	End Function

    '''<Summary>
    ''' Os nomes de todas as colunas, para ser disponibilizado as outras camadas.
    ''' Evita o uso de string literal
    '''</Summary>
    <ComClass()> _
    Public Class MotivoLicColumnNames
        ''' <summary>
        ''' The public parameterless constructor lets COM clients create the class through the
        ''' ComClass wrapper.
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Each property returns the literal name of one column. These are the same strings held by
        ''' the ColumnNames constants, so the two lists must change together.
        ''' </summary>
        Public ReadOnly Property Num_MotL() As String
            Get
                Return "Num_MotL"
            End Get
        End Property
        Public ReadOnly Property Descricao_MotL() As String
            Get
                Return "Descricao_MotL"
            End Get
        End Property
        Public ReadOnly Property DecTerc_MotL() As String
            Get
                Return "DecTerc_MotL"
            End Get
        End Property
        Public ReadOnly Property DiasIden_MotL() As String
            Get
                Return "DiasIden_MotL"
            End Get
        End Property
        Public ReadOnly Property DescontaFerias_MotL() As String
            Get
                Return "DescontaFerias_MotL"
            End Get
        End Property
        Public ReadOnly Property NumMot_MotL() As String
            Get
                Return "NumMot_MotL"
            End Get
        End Property
        Public ReadOnly Property CodMotAfast_MotL() As String
            Get
                Return "CodMotAfast_MotL"
            End Get
        End Property
        Public ReadOnly Property DataAlt_MotL() As String
            Get
                Return "DataAlt_MotL"
            End Get
        End Property
        Public ReadOnly Property UsrAlt_MotL() As String
            Get
                Return "UsrAlt_MotL"
            End Get
        End Property
        Public ReadOnly Property Anexos_MotL() As String
            Get
                Return "Anexos_MotL"
            End Get
        End Property
    End Class

	''' <summary>
	''' Compile-time constants for the same column names. This class is marked as not visible to
	''' COM, and the WhereClause, AggregateClause and JoinClause helpers below use it for their
	''' keys.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const Num_MotL As String = "Num_MotL"
		Public Const Descricao_MotL As String = "Descricao_MotL"
		Public Const DecTerc_MotL As String = "DecTerc_MotL"
		Public Const DiasIden_MotL As String = "DiasIden_MotL"
		Public Const DescontaFerias_MotL As String = "DescontaFerias_MotL"
		Public Const NumMot_MotL As String = "NumMot_MotL"
		Public Const CodMotAfast_MotL As String = "CodMotAfast_MotL"
		Public Const DataAlt_MotL As String = "DataAlt_MotL"
		Public Const UsrAlt_MotL As String = "UsrAlt_MotL"
		Public Const Anexos_MotL As String = "Anexos_MotL"
	End Class

	''' <summary>
	''' Private holder of the per-column Field slots used by the typed properties. Each property
	''' name matches its column name exactly.
	''' </summary>
	Private Class MyFields
		Public Property Num_MotL As UAUADODB.Field
		Public Property Descricao_MotL As UAUADODB.Field
		Public Property DecTerc_MotL As UAUADODB.Field
		Public Property DiasIden_MotL As UAUADODB.Field
		Public Property DescontaFerias_MotL As UAUADODB.Field
		Public Property NumMot_MotL As UAUADODB.Field
		Public Property CodMotAfast_MotL As UAUADODB.Field
		Public Property DataAlt_MotL As UAUADODB.Field
		Public Property UsrAlt_MotL As UAUADODB.Field
		Public Property Anexos_MotL As UAUADODB.Field
	End Class

	''' <summary>
	''' Typed accessors act on the current row. The getter resolves the Field through GetField and
	''' converts it with the typed Get helper, and the setter writes through the matching Set
	''' helper. Byte columns here correspond to the TinyInt parameters declared in Parameters.
	''' </summary>
	Public Overridable Property Num_MotL As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Num_MotL, "Num_MotL"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Num_MotL, "Num_MotL"), value)
		End Set
	End Property
	''' <summary>
	''' Descricao_MotL is one of the two columns that ValidaDadosNotNull requires to be non-Nothing.
	''' Its parameter allows up to 100 characters.
	''' </summary>
	Public Overridable Property Descricao_MotL As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descricao_MotL, "Descricao_MotL"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Descricao_MotL, "Descricao_MotL"), value)
		End Set
	End Property
	Public Overridable Property DecTerc_MotL As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.DecTerc_MotL, "DecTerc_MotL"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.DecTerc_MotL, "DecTerc_MotL"), value)
		End Set
	End Property
	Public Overridable Property DiasIden_MotL As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.DiasIden_MotL, "DiasIden_MotL"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.DiasIden_MotL, "DiasIden_MotL"), value)
		End Set
	End Property
	''' <summary>
	''' DescontaFerias_MotL is the only Short column, which matches its SmallInt parameter. AddNew
	''' and GetInfoData treat it as nullable.
	''' </summary>
	Public Overridable Property DescontaFerias_MotL As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.DescontaFerias_MotL, "DescontaFerias_MotL"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.DescontaFerias_MotL, "DescontaFerias_MotL"), value)
		End Set
	End Property
	''' <summary>
	''' NumMot_MotL is the Integer primary key and identity column. On insert, its value comes back
	''' through the output parameter set up in GetInsertCommand.
	''' </summary>
	Public Overridable Property NumMot_MotL As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumMot_MotL, "NumMot_MotL"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumMot_MotL, "NumMot_MotL"), value)
		End Set
	End Property
	''' <summary>
	''' CodMotAfast_MotL is the other required column. Its parameter is VarChar with length 2.
	''' </summary>
	Public Overridable Property CodMotAfast_MotL As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodMotAfast_MotL, "CodMotAfast_MotL"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CodMotAfast_MotL, "CodMotAfast_MotL"), value)
		End Set
	End Property
	''' <summary>
	''' DataAlt_MotL is the only DateTime column, and AddNew and GetInfoData treat it as nullable.
	''' </summary>
	Public Overridable Property DataAlt_MotL As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_MotL, "DataAlt_MotL"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_MotL, "DataAlt_MotL"), value)
		End Set
	End Property
	''' <summary>
	''' UsrAlt_MotL is nullable in AddNew and GetInfoData. Its parameter is VarChar with length 8.
	''' </summary>
	Public Overridable Property UsrAlt_MotL As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_MotL, "UsrAlt_MotL"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_MotL, "UsrAlt_MotL"), value)
		End Set
	End Property
	''' <summary>
	''' Anexos_MotL is a nullable Byte column and is copied with the same null checks as the other
	''' optional columns.
	''' </summary>
	Public Overridable Property Anexos_MotL As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_MotL, "Anexos_MotL"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Anexos_MotL, "Anexos_MotL"), value)
		End Set
	End Property

	''' <summary>
	''' String-form accessors map database null to String.Empty and back: reading a null column
	''' gives "", and assigning "" sets the column to null without parsing. Any other text goes
	''' through SetByteAsString and then the typed Num_MotL setter, so "7" stores byte 7.
	''' </summary>
	Public Overridable Property s_Num_MotL As String
		Get
			If Me.IsColumnNull("Num_MotL") then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Num_MotL, "Num_MotL"))
			End If
		End Get
		Set
			' Equality with String.Empty is the only trigger for null. A string of spaces is
			' handed to the converter like any other text.
			If String.Empty = value Then
				Me.SetColumnNull("Num_MotL")
			Else
				Me.Num_MotL = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' For text columns, an empty value also becomes null, so an empty description cannot be stored
	''' through this property. The typed Descricao_MotL setter has to be used for that.
	''' </summary>
	Public Overridable Property s_Descricao_MotL As String
		Get
			If Me.IsColumnNull("Descricao_MotL") then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_MotL, "Descricao_MotL"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Descricao_MotL")
			Else
				Me.Descricao_MotL = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same null-to-empty mapping, with conversion through the Byte helpers.
	''' </summary>
	Public Overridable Property s_DecTerc_MotL As String
		Get
			If Me.IsColumnNull("DecTerc_MotL") then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.DecTerc_MotL, "DecTerc_MotL"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("DecTerc_MotL")
			Else
				Me.DecTerc_MotL = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same pattern for DiasIden_MotL, converting through the Byte helpers.
	''' </summary>
	Public Overridable Property s_DiasIden_MotL As String
		Get
			If Me.IsColumnNull("DiasIden_MotL") then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.DiasIden_MotL, "DiasIden_MotL"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("DiasIden_MotL")
			Else
				Me.DiasIden_MotL = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same pattern for DescontaFerias_MotL, converting through the Short helpers, so the text must
	''' fit the SmallInt range.
	''' </summary>
	Public Overridable Property s_DescontaFerias_MotL As String
		Get
			If Me.IsColumnNull("DescontaFerias_MotL") then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.DescontaFerias_MotL, "DescontaFerias_MotL"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("DescontaFerias_MotL")
			Else
				Me.DescontaFerias_MotL = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same rule for the key: assigning "" makes NumMot_MotL null rather than zero.
	''' </summary>
	Public Overridable Property s_NumMot_MotL As String
		Get
			If Me.IsColumnNull("NumMot_MotL") then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumMot_MotL, "NumMot_MotL"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("NumMot_MotL")
			Else
				Me.NumMot_MotL = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same null-to-empty mapping for CodMotAfast_MotL.
	''' </summary>
	Public Overridable Property s_CodMotAfast_MotL As String
		Get
			If Me.IsColumnNull("CodMotAfast_MotL") then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodMotAfast_MotL, "CodMotAfast_MotL"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("CodMotAfast_MotL")
			Else
				Me.CodMotAfast_MotL = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Date text is converted by SetDateTimeAsString, which decides which formats it accepts.
	''' Reading goes through GetDateTimeAsString.
	''' </summary>
	Public Overridable Property s_DataAlt_MotL As String
		Get
			If Me.IsColumnNull("DataAlt_MotL") then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_MotL, "DataAlt_MotL"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("DataAlt_MotL")
			Else
				Me.DataAlt_MotL = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same null-to-empty mapping for UsrAlt_MotL.
	''' </summary>
	Public Overridable Property s_UsrAlt_MotL As String
		Get
			If Me.IsColumnNull("UsrAlt_MotL") then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_MotL, "UsrAlt_MotL"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("UsrAlt_MotL")
			Else
				Me.UsrAlt_MotL = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same pattern for Anexos_MotL, converting through the Byte helpers.
	''' </summary>
	Public Overridable Property s_Anexos_MotL As String
		Get
			If Me.IsColumnNull("Anexos_MotL") then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_MotL, "Anexos_MotL"))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull("Anexos_MotL")
			Else
				Me.Anexos_MotL = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Created on the first Where access and reused afterwards, so the parameters it caches live as
	''' long as the entity.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Entry point for building filters. Each column property on the returned clause registers one
	''' equality parameter on this entity's Query.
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
	''' Same lazy pattern as the Where clause, for aggregate parameters.
	''' </summary>
	Private _aggregateClause As AggregateClause = nothing
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property
	
	''' <summary>
	''' Builds a text INSERT with one ? per non-identity column, followed by SELECT ? =
	''' SCOPE_IDENTITY(), so the generated key comes back through the NumMot_MotL parameter. All ten
	''' parameters stay on the command. The ? markers are bound by position, which is why
	''' CreateParameters appends NumMot_MotL last.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New CommandClass()
		Dim sqlFieldsListComma As New StringBuilder()
		Dim sqlParamListComma As New StringBuilder()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' Parameters are appended in CreateParameters order, and the loop below reads them in that
		' same order to build matching column and marker lists.
		CreateParameters(cmd)
		
		Dim param As Parameter
		For Each param In cmd.Parameters 

			' Skipping the identity column keeps it out of the column list. The ninth ? is then
			' the last inserted value, and the tenth ?, in the SELECT, is the key.
			If param.Name <> Parameters.NumMot_MotL.Name Then
			
				sqlFieldsListComma.Append("[")
				' The column name is the parameter name without @, so @Descricao_MotL becomes
				' [Descricao_MotL].
				sqlFieldsListComma.Append(param.Name.Replace("@", ""))
				sqlFieldsListComma.Append("],")
				sqlParamListComma.Append("?,")
			
			End If
			
		Next
		
		Dim objNumMot_MotL As Parameter
		objNumMot_MotL = new ParameterClass()
		' Marking the key parameter as output lets the SCOPE_IDENTITY value be read from the
		' command after it runs.
		cmd.Parameters(Parameters.NumMot_MotL.Name).Direction = ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) drops the trailing comma from each list, so
		' "[Num_MotL],[Descricao_MotL]," becomes "[Num_MotL],[Descricao_MotL]". The lists are
		' never empty, because nine columns pass the filter.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " &
			" SELECT {3} = SCOPE_IDENTITY() " & " " _
			, New Object() {Me.QuerySource, sqlFieldsListComma.ToString(0, sqlFieldsListComma.Length - 1), sqlParamListComma.ToString(0, sqlParamListComma.Length - 1), "?"})

		Return cmd

	End Function
	
	''' <summary>
	''' Uses the full parameter set, including the key, and lets GetSQLUpdate build the statement
	''' text from those parameters.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New CommandClass()
		
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)             

		Return cmd

	End Function
	
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim sqlWhere As New StringBuilder()
		Dim cmd As UAUADODB.Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.NumMot_MotL)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Appends one parameter per column in a fixed order, with the key last. GetInsertCommand
	''' depends on that position for its final ? marker, so new columns must go before NumMot_MotL.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Num_MotL)
		cmd.Parameters.Append(Parameters.Descricao_MotL)
		cmd.Parameters.Append(Parameters.DecTerc_MotL)
		cmd.Parameters.Append(Parameters.DiasIden_MotL)
		cmd.Parameters.Append(Parameters.DescontaFerias_MotL)
		cmd.Parameters.Append(Parameters.CodMotAfast_MotL)
		cmd.Parameters.Append(Parameters.DataAlt_MotL)
		cmd.Parameters.Append(Parameters.UsrAlt_MotL)
		cmd.Parameters.Append(Parameters.Anexos_MotL)
		cmd.Parameters.Append(Parameters.NumMot_MotL)

	End Sub

	''' <summary>
	''' Returns a one-element array (bound 0 in VB) naming the single key column.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
	
		Dim pk(0) As string
		pk(0) = "NumMot_MotL"
		Return pk

	End Function
	
	''' <summary>
	''' Returns the same column as the key. GetInsertCommand already excludes it from the inserted
	''' values.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
	
		Return "NumMot_MotL"

	End Function


    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Out-of-range
    ''' values are clamped to the first or last row instead of raising an error.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' When Index is RowCount or more, the loop moves RowCount - 1 times from the first row, so
        ' the cursor ends on the last row. With no rows, only the rewind takes effect.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Exit Sub
        End If

        ' Zero and negative indexes both land on the first row.
        If Index <= 0 Then
            Me.Rewind()
            Exit Sub
        End If

        ' With Index 3 and 10 rows, this rewinds and calls MoveNext three times, ending on the
        ' fourth row.
        Me.Rewind()

        For i As Integer = 0 To Index - 1
            Me.MoveNext()
        Next

    End Sub


	''' <summary>
	''' Created once per entity and registered with Query.SetJoins only at that moment. Later calls
	''' return the same proxy without registering it again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
		
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End If
	
			Return _joins
		End Get
	End Property
	Private _joins As JoinsProxy = Nothing

#Region "Where Clause"
    <ComVisible(False)> _
    Public partial class WhereClause

#Region "TearOff's"		
		<ComVisible(False)> _
		Public partial class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning clause, so each property can reach the entity's Query and
			''' QuerySource.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Every read of a tear-off property creates a new equality WhereParameter and
			''' registers it on the query under the entity's QuerySource, so reading it twice adds
			''' two conditions. The cached properties on WhereClause return one parameter per
			''' column.
			''' </summary>
			Public ReadOnly Property Num_MotL() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Num_MotL, Parameters.Num_MotL, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Descricao_MotL() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Descricao_MotL, Parameters.Descricao_MotL, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DecTerc_MotL() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.DecTerc_MotL, Parameters.DecTerc_MotL, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DiasIden_MotL() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.DiasIden_MotL, Parameters.DiasIden_MotL, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DescontaFerias_MotL() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.DescontaFerias_MotL, Parameters.DescontaFerias_MotL, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumMot_MotL() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.NumMot_MotL, Parameters.NumMot_MotL, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CodMotAfast_MotL() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.CodMotAfast_MotL, Parameters.CodMotAfast_MotL, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataAlt_MotL() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.DataAlt_MotL, Parameters.DataAlt_MotL, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property UsrAlt_MotL() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_MotL, Parameters.UsrAlt_MotL, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Anexos_MotL() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Anexos_MotL, Parameters.Anexos_MotL, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Returns the cached parameter, creating and registering it through TearOff only on first
		''' use, so repeated reads refer to one condition.
		''' </summary>
		Public ReadOnly Property Num_MotL() As WhereParameter 
			Get
				If _Num_MotL_W Is Nothing Then
					_Num_MotL_W = TearOff.Num_MotL
				End If
				Return _Num_MotL_W
			End Get
		End Property

		Public ReadOnly Property Descricao_MotL() As WhereParameter 
			Get
				If _Descricao_MotL_W Is Nothing Then
					_Descricao_MotL_W = TearOff.Descricao_MotL
				End If
				Return _Descricao_MotL_W
			End Get
		End Property

		Public ReadOnly Property DecTerc_MotL() As WhereParameter 
			Get
				If _DecTerc_MotL_W Is Nothing Then
					_DecTerc_MotL_W = TearOff.DecTerc_MotL
				End If
				Return _DecTerc_MotL_W
			End Get
		End Property

		Public ReadOnly Property DiasIden_MotL() As WhereParameter 
			Get
				If _DiasIden_MotL_W Is Nothing Then
					_DiasIden_MotL_W = TearOff.DiasIden_MotL
				End If
				Return _DiasIden_MotL_W
			End Get
		End Property

		Public ReadOnly Property DescontaFerias_MotL() As WhereParameter 
			Get
				If _DescontaFerias_MotL_W Is Nothing Then
					_DescontaFerias_MotL_W = TearOff.DescontaFerias_MotL
				End If
				Return _DescontaFerias_MotL_W
			End Get
		End Property

		Public ReadOnly Property NumMot_MotL() As WhereParameter 
			Get
				If _NumMot_MotL_W Is Nothing Then
					_NumMot_MotL_W = TearOff.NumMot_MotL
				End If
				Return _NumMot_MotL_W
			End Get
		End Property

		Public ReadOnly Property CodMotAfast_MotL() As WhereParameter 
			Get
				If _CodMotAfast_MotL_W Is Nothing Then
					_CodMotAfast_MotL_W = TearOff.CodMotAfast_MotL
				End If
				Return _CodMotAfast_MotL_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_MotL() As WhereParameter 
			Get
				If _DataAlt_MotL_W Is Nothing Then
					_DataAlt_MotL_W = TearOff.DataAlt_MotL
				End If
				Return _DataAlt_MotL_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_MotL() As WhereParameter 
			Get
				If _UsrAlt_MotL_W Is Nothing Then
					_UsrAlt_MotL_W = TearOff.UsrAlt_MotL
				End If
				Return _UsrAlt_MotL_W
			End Get
		End Property

		Public ReadOnly Property Anexos_MotL() As WhereParameter 
			Get
				If _Anexos_MotL_W Is Nothing Then
					_Anexos_MotL_W = TearOff.Anexos_MotL
				End If
				Return _Anexos_MotL_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Nothing means no condition has been registered for that
		''' column since the last reset.
		''' </summary>
		Private _Num_MotL_W As WhereParameter = Nothing
		Private _Descricao_MotL_W As WhereParameter = Nothing
		Private _DecTerc_MotL_W As WhereParameter = Nothing
		Private _DiasIden_MotL_W As WhereParameter = Nothing
		Private _DescontaFerias_MotL_W As WhereParameter = Nothing
		Private _NumMot_MotL_W As WhereParameter = Nothing
		Private _CodMotAfast_MotL_W As WhereParameter = Nothing
		Private _DataAlt_MotL_W As WhereParameter = Nothing
		Private _UsrAlt_MotL_W As WhereParameter = Nothing
		Private _Anexos_MotL_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached parameter and flushes the where parameters from the entity's Query,
		''' so the next property read registers a fresh condition. Clearing only one side would
		''' leave the caches and the query out of step.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_MotL_W = Nothing
			_Descricao_MotL_W = Nothing
			_DecTerc_MotL_W = Nothing
			_DiasIden_MotL_W = Nothing
			_DescontaFerias_MotL_W = Nothing
			_NumMot_MotL_W = Nothing
			_CodMotAfast_MotL_W = Nothing
			_DataAlt_MotL_W = Nothing
			_UsrAlt_MotL_W = Nothing
			_Anexos_MotL_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives the registered parameters. It is set by the constructor
		''' in the second WhereClause block.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
    End Class	

	Public partial class WhereClause
        ''' <summary>
        ''' Only stores the entity. No parameter is registered until a column property is read.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' A single tear-off is created lazily and shared by all cached column properties.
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
	End Class

#End Region	

#Region "Aggregate Clause"

    <ComVisible(False)> _
    Public partial class AggregateClause

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			''' <summary>
			''' Keeps the owning clause, so each property can reach the entity's Query.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Each read creates a new AggregateParameter for the column and adds it to the query's
			''' aggregate list. No table name is passed here, unlike in the Where version.
			''' </summary>
			Public ReadOnly Property Num_MotL() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Num_MotL, Parameters.Num_MotL)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Descricao_MotL() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_MotL, Parameters.Descricao_MotL)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DecTerc_MotL() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DecTerc_MotL, Parameters.DecTerc_MotL)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DiasIden_MotL() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DiasIden_MotL, Parameters.DiasIden_MotL)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DescontaFerias_MotL() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DescontaFerias_MotL, Parameters.DescontaFerias_MotL)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumMot_MotL() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumMot_MotL, Parameters.NumMot_MotL)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CodMotAfast_MotL() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.CodMotAfast_MotL, Parameters.CodMotAfast_MotL)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataAlt_MotL() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_MotL, Parameters.DataAlt_MotL)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property UsrAlt_MotL() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_MotL, Parameters.UsrAlt_MotL)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Anexos_MotL() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_MotL, Parameters.Anexos_MotL)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Private _clause As AggregateClause
		End Class

		''' <summary>
		''' Returns the cached aggregate parameter, registering it through TearOff only on first
		''' use.
		''' </summary>
		Public ReadOnly Property Num_MotL() As AggregateParameter 
			Get
				If _Num_MotL_W Is Nothing Then
					_Num_MotL_W = TearOff.Num_MotL
				End If
				Return _Num_MotL_W
			End Get
		End Property

		Public ReadOnly Property Descricao_MotL() As AggregateParameter 
			Get
				If _Descricao_MotL_W Is Nothing Then
					_Descricao_MotL_W = TearOff.Descricao_MotL
				End If
				Return _Descricao_MotL_W
			End Get
		End Property

		Public ReadOnly Property DecTerc_MotL() As AggregateParameter 
			Get
				If _DecTerc_MotL_W Is Nothing Then
					_DecTerc_MotL_W = TearOff.DecTerc_MotL
				End If
				Return _DecTerc_MotL_W
			End Get
		End Property

		Public ReadOnly Property DiasIden_MotL() As AggregateParameter 
			Get
				If _DiasIden_MotL_W Is Nothing Then
					_DiasIden_MotL_W = TearOff.DiasIden_MotL
				End If
				Return _DiasIden_MotL_W
			End Get
		End Property

		Public ReadOnly Property DescontaFerias_MotL() As AggregateParameter 
			Get
				If _DescontaFerias_MotL_W Is Nothing Then
					_DescontaFerias_MotL_W = TearOff.DescontaFerias_MotL
				End If
				Return _DescontaFerias_MotL_W
			End Get
		End Property

		Public ReadOnly Property NumMot_MotL() As AggregateParameter 
			Get
				If _NumMot_MotL_W Is Nothing Then
					_NumMot_MotL_W = TearOff.NumMot_MotL
				End If
				Return _NumMot_MotL_W
			End Get
		End Property

		Public ReadOnly Property CodMotAfast_MotL() As AggregateParameter 
			Get
				If _CodMotAfast_MotL_W Is Nothing Then
					_CodMotAfast_MotL_W = TearOff.CodMotAfast_MotL
				End If
				Return _CodMotAfast_MotL_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_MotL() As AggregateParameter 
			Get
				If _DataAlt_MotL_W Is Nothing Then
					_DataAlt_MotL_W = TearOff.DataAlt_MotL
				End If
				Return _DataAlt_MotL_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_MotL() As AggregateParameter 
			Get
				If _UsrAlt_MotL_W Is Nothing Then
					_UsrAlt_MotL_W = TearOff.UsrAlt_MotL
				End If
				Return _UsrAlt_MotL_W
			End Get
		End Property

		Public ReadOnly Property Anexos_MotL() As AggregateParameter 
			Get
				If _Anexos_MotL_W Is Nothing Then
					_Anexos_MotL_W = TearOff.Anexos_MotL
				End If
				Return _Anexos_MotL_W
			End Get
		End Property

		Private _Num_MotL_W As AggregateParameter = Nothing
		Private _Descricao_MotL_W As AggregateParameter = Nothing
		Private _DecTerc_MotL_W As AggregateParameter = Nothing
		Private _DiasIden_MotL_W As AggregateParameter = Nothing
		Private _DescontaFerias_MotL_W As AggregateParameter = Nothing
		Private _NumMot_MotL_W As AggregateParameter = Nothing
		Private _CodMotAfast_MotL_W As AggregateParameter = Nothing
		Private _DataAlt_MotL_W As AggregateParameter = Nothing
		Private _UsrAlt_MotL_W As AggregateParameter = Nothing
		Private _Anexos_MotL_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears every cached aggregate parameter and flushes them from the entity's Query, so the
		''' caches and the query start empty together.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_MotL_W = Nothing
		_Descricao_MotL_W = Nothing
		_DecTerc_MotL_W = Nothing
		_DiasIden_MotL_W = Nothing
		_DescontaFerias_MotL_W = Nothing
		_NumMot_MotL_W = Nothing
		_CodMotAfast_MotL_W = Nothing
		_DataAlt_MotL_W = Nothing
		_UsrAlt_MotL_W = Nothing
		_Anexos_MotL_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
    End Class	

	Public partial class AggregateClause
        ''' <summary>
        ''' Only stores the entity. Aggregates are registered lazily through TearOff.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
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
	End Class
#End Region	

#Region "Join Clause"

	''' <summary>
	''' Wraps one JoinParameter from the entity's join list and offers per-column join conditions on
	''' it. Conditions live in the JoinParameter's JoinConditions dictionary, keyed by column name;
	''' the _J fields only cache the objects returned.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Private _Num_MotL_J As JoinCondition = Nothing
		Private _Descricao_MotL_J As JoinCondition = Nothing
		Private _DecTerc_MotL_J As JoinCondition = Nothing
		Private _DiasIden_MotL_J As JoinCondition = Nothing
		Private _DescontaFerias_MotL_J As JoinCondition = Nothing
		Private _NumMot_MotL_J As JoinCondition = Nothing
		Private _CodMotAfast_MotL_J As JoinCondition = Nothing
		Private _DataAlt_MotL_J As JoinCondition = Nothing
		Private _UsrAlt_MotL_J As JoinCondition = Nothing
		Private _Anexos_MotL_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' The same JoinParameter is shared with the tear-off, so conditions added through either
		''' path land in one dictionary.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Delegates to the JoinParameter, which adds the column to the joined table's result
		''' columns.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Clears the result columns on the wrapped JoinParameter.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the dictionary and every cached condition together, since a cached condition
		''' would otherwise outlive its dictionary entry.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_MotL_J = Nothing
			_Descricao_MotL_J = Nothing
			_DecTerc_MotL_J = Nothing
			_DiasIden_MotL_J = Nothing
			_DescontaFerias_MotL_J = Nothing
			_NumMot_MotL_J = Nothing
			_CodMotAfast_MotL_J = Nothing
			_DataAlt_MotL_J = Nothing
			_UsrAlt_MotL_J = Nothing
			_Anexos_MotL_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condition As JoinCondition
			Dim columnName As String

			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(columnName) Then
				condition = _joinparameter.JoinConditions(columnName)
			Else
				condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				' The new condition is added to the JoinParameter, so a second call with the same
				' key finds it instead of adding a duplicate.
				_joinparameter.AddJoinCondition(condition)
			End If

			Return condition
		End Function

		''' <summary>
		''' Caches the condition from TearOff. The tear-off already reuses dictionary entries, so
		''' this cache only spares the lookup.
		''' </summary>
		Public ReadOnly Property Num_MotL() As JoinCondition
			Get
				If _Num_MotL_J Is Nothing Then
					_Num_MotL_J = TearOff.Num_MotL
				End If
				Return _Num_MotL_J
			End Get
		End Property

		Public ReadOnly Property Descricao_MotL() As JoinCondition
			Get
				If _Descricao_MotL_J Is Nothing Then
					_Descricao_MotL_J = TearOff.Descricao_MotL
				End If
				Return _Descricao_MotL_J
			End Get
		End Property

		Public ReadOnly Property DecTerc_MotL() As JoinCondition
			Get
				If _DecTerc_MotL_J Is Nothing Then
					_DecTerc_MotL_J = TearOff.DecTerc_MotL
				End If
				Return _DecTerc_MotL_J
			End Get
		End Property

		Public ReadOnly Property DiasIden_MotL() As JoinCondition
			Get
				If _DiasIden_MotL_J Is Nothing Then
					_DiasIden_MotL_J = TearOff.DiasIden_MotL
				End If
				Return _DiasIden_MotL_J
			End Get
		End Property

		Public ReadOnly Property DescontaFerias_MotL() As JoinCondition
			Get
				If _DescontaFerias_MotL_J Is Nothing Then
					_DescontaFerias_MotL_J = TearOff.DescontaFerias_MotL
				End If
				Return _DescontaFerias_MotL_J
			End Get
		End Property

		Public ReadOnly Property NumMot_MotL() As JoinCondition
			Get
				If _NumMot_MotL_J Is Nothing Then
					_NumMot_MotL_J = TearOff.NumMot_MotL
				End If
				Return _NumMot_MotL_J
			End Get
		End Property

		Public ReadOnly Property CodMotAfast_MotL() As JoinCondition
			Get
				If _CodMotAfast_MotL_J Is Nothing Then
					_CodMotAfast_MotL_J = TearOff.CodMotAfast_MotL
				End If
				Return _CodMotAfast_MotL_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_MotL() As JoinCondition
			Get
				If _DataAlt_MotL_J Is Nothing Then
					_DataAlt_MotL_J = TearOff.DataAlt_MotL
				End If
				Return _DataAlt_MotL_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_MotL() As JoinCondition
			Get
				If _UsrAlt_MotL_J Is Nothing Then
					_UsrAlt_MotL_J = TearOff.UsrAlt_MotL
				End If
				Return _UsrAlt_MotL_J
			End Get
		End Property

		Public ReadOnly Property Anexos_MotL() As JoinCondition
			Get
				If _Anexos_MotL_J Is Nothing Then
					_Anexos_MotL_J = TearOff.Anexos_MotL
				End If
				Return _Anexos_MotL_J
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			''' <summary>
			''' The JoinParameter whose JoinConditions dictionary is searched and extended by every
			''' property.
			''' </summary>
			Private _clause As JoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Looks up the condition by the bare column name and creates it only when it is
			''' missing, passing MotivoLic as the last constructor argument. Repeated reads
			''' therefore never add duplicate conditions.
			''' </summary>
			Public ReadOnly Property Num_MotL() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Num_MotL) Then
						condition = _clause.JoinConditions(ColumnNames.Num_MotL)
					Else
						condition = New JoinCondition(ColumnNames.Num_MotL, Parameters.Num_MotL, "", WhereParameter.Operand.Equal, False, Nothing, "MotivoLic")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Descricao_MotL() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_MotL) Then
						condition = _clause.JoinConditions(ColumnNames.Descricao_MotL)
					Else
						condition = New JoinCondition(ColumnNames.Descricao_MotL, Parameters.Descricao_MotL, "", WhereParameter.Operand.Equal, False, Nothing, "MotivoLic")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DecTerc_MotL() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DecTerc_MotL) Then
						condition = _clause.JoinConditions(ColumnNames.DecTerc_MotL)
					Else
						condition = New JoinCondition(ColumnNames.DecTerc_MotL, Parameters.DecTerc_MotL, "", WhereParameter.Operand.Equal, False, Nothing, "MotivoLic")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DiasIden_MotL() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DiasIden_MotL) Then
						condition = _clause.JoinConditions(ColumnNames.DiasIden_MotL)
					Else
						condition = New JoinCondition(ColumnNames.DiasIden_MotL, Parameters.DiasIden_MotL, "", WhereParameter.Operand.Equal, False, Nothing, "MotivoLic")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DescontaFerias_MotL() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DescontaFerias_MotL) Then
						condition = _clause.JoinConditions(ColumnNames.DescontaFerias_MotL)
					Else
						condition = New JoinCondition(ColumnNames.DescontaFerias_MotL, Parameters.DescontaFerias_MotL, "", WhereParameter.Operand.Equal, False, Nothing, "MotivoLic")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property NumMot_MotL() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumMot_MotL) Then
						condition = _clause.JoinConditions(ColumnNames.NumMot_MotL)
					Else
						condition = New JoinCondition(ColumnNames.NumMot_MotL, Parameters.NumMot_MotL, "", WhereParameter.Operand.Equal, False, Nothing, "MotivoLic")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CodMotAfast_MotL() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodMotAfast_MotL) Then
						condition = _clause.JoinConditions(ColumnNames.CodMotAfast_MotL)
					Else
						condition = New JoinCondition(ColumnNames.CodMotAfast_MotL, Parameters.CodMotAfast_MotL, "", WhereParameter.Operand.Equal, False, Nothing, "MotivoLic")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DataAlt_MotL() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_MotL) Then
						condition = _clause.JoinConditions(ColumnNames.DataAlt_MotL)
					Else
						condition = New JoinCondition(ColumnNames.DataAlt_MotL, Parameters.DataAlt_MotL, "", WhereParameter.Operand.Equal, False, Nothing, "MotivoLic")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property UsrAlt_MotL() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_MotL) Then
						condition = _clause.JoinConditions(ColumnNames.UsrAlt_MotL)
					Else
						condition = New JoinCondition(ColumnNames.UsrAlt_MotL, Parameters.UsrAlt_MotL, "", WhereParameter.Operand.Equal, False, Nothing, "MotivoLic")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Anexos_MotL() As JoinCondition
				Get
					Dim condition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_MotL) Then
						condition = _clause.JoinConditions(ColumnNames.Anexos_MotL)
					Else
						condition = New JoinCondition(ColumnNames.Anexos_MotL, Parameters.Anexos_MotL, "", WhereParameter.Operand.Equal, False, Nothing, "MotivoLic")
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

		End Class
	End Class

	''' <summary>
	''' Typed view of the join list kept by the entity's Query.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Wraps the stored JoinParameter for an alias in a new JoinClause on every call. The _J
		''' caches therefore do not carry across calls, but the conditions held in the JoinParameter
		''' do. An unknown alias returns Nothing instead of throwing.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim clause As JoinClause
				If MyBase.Contains(JoinedAlias) Then
					clause = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					clause = Nothing
				End If
				Return clause
			End Get
		End Property
	End Class

#End Region

	''' <summary>
	''' Every property calls CriaADODBAParameter on each access rather than holding a shared
	''' instance. Names carry the @ prefix, which the command and join builders strip to get column
	''' names.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters
		
		Public Shared ReadOnly Property Num_MotL As UAUADODB.Parameter
			Get
				' Size is 0 for fixed-width types. VarChar columns carry their length: 100 for
				' Descricao_MotL, 2 for CodMotAfast_MotL and 8 for UsrAlt_MotL.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_MotL", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Descricao_MotL As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_MotL", SqlDbType.VarChar, 100)
			End Get
		End Property

		Public Shared ReadOnly Property DecTerc_MotL As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DecTerc_MotL", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DiasIden_MotL As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DiasIden_MotL", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DescontaFerias_MotL As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DescontaFerias_MotL", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumMot_MotL As UAUADODB.Parameter
			Get
				' This Int parameter is the one GetInsertCommand switches to output and
				' GetDeleteCommand uses alone.
				Return UAUADODBUtil.CriaADODBAParameter("@NumMot_MotL", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodMotAfast_MotL As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodMotAfast_MotL", SqlDbType.VarChar, 2)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_MotL As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_MotL", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_MotL As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_MotL", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_MotL As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_MotL", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
	
#Region "Validação de Dados"
    ''' <summary>
    ''' The single validation entry used by AddNew, Insert and Alter. The catch rethrows with Throw,
    ''' so the original exception and its stack trace reach the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objMotivoLicInfo As MotivoLicInfo)
		Try
			ValidaDadosNotNull(objMotivoLicInfo)
		Catch ex As System.Exception
			Throw
		End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumMot_MotL As Integer)
    End Sub

    ''' <summary>
    ''' Collects the names of the two required columns that are Nothing into a comma-terminated list
    ''' and throws once with all of them; when both are missing the list is
    ''' "Descricao_MotL,CodMotAfast_MotL,". An empty string counts as present, because only Nothing
    ''' is rejected.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objMotivoLicInfo As MotivoLicInfo)
        Dim strValoresInvalidos As String = ""
        
		Try
			If objMotivoLicInfo.Descricao_MotL is Nothing Then
				strValoresInvalidos += "Descricao_MotL,"
			End If
			If objMotivoLicInfo.CodMotAfast_MotL is Nothing Then
				strValoresInvalidos += "CodMotAfast_MotL,"
			End If
			' An empty list means both values were present, so nothing is thrown.
			If strValoresInvalidos <> "" Then
				Throw New ExceptionValoresInvalidos("", strValoresInvalidos)
			End If
		Catch ex As Exception
			Throw
		End Try

    End Sub
#End Region

#Region "AddNew e Insert"	
	'*****************************************************
	'Para preencher as proriedades com null, para as que aceitam nulls 
	'e inicializadas com valor default, sem ser número ou data.
	'
	'Utilizando o preenchimento de dados do banco
	'Foi verificado, removendo os valores default.
	Public Overloads Sub AddNew(ByVal objMotivoLicInfo As MotivoLicInfo)

		' Validation runs before any row is touched, so invalid input leaves the current row and
		' row count unchanged.
		Try
            ValidaDados(objMotivoLicInfo)

            ' With rows loaded, FindByPrimaryKey positions on the row matching the info's key. If
            ' that row is found it is overwritten in place, and only an EOF result appends a new
            ' row. An entity with no rows always appends.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objMotivoLicInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

			' NumMot_MotL is not assigned in this copy. Columns without a null check are copied
			' straight from the info object's typed properties.
			Me.Num_MotL = objMotivoLicInfo.Num_MotL
			Me.Descricao_MotL = objMotivoLicInfo.Descricao_MotL
			Me.DecTerc_MotL = objMotivoLicInfo.DecTerc_MotL
			Me.DiasIden_MotL = objMotivoLicInfo.DiasIden_MotL
			' The four nullable columns copy null as null through SetColumnNull instead of reading
			' the info object's typed property.
			If objMotivoLicInfo.IsColumnNull( objMotivoLicInfo.ColumnNames().DescontaFerias_MotL) Then
				Me.SetColumnNull(objMotivoLicInfo.ColumnNames().DescontaFerias_MotL)
			Else
				Me.DescontaFerias_MotL = objMotivoLicInfo.DescontaFerias_MotL
			End If
			Me.CodMotAfast_MotL = objMotivoLicInfo.CodMotAfast_MotL
			If objMotivoLicInfo.IsColumnNull( objMotivoLicInfo.ColumnNames().DataAlt_MotL) Then
				Me.SetColumnNull(objMotivoLicInfo.ColumnNames().DataAlt_MotL)
			Else
				Me.DataAlt_MotL = objMotivoLicInfo.DataAlt_MotL
			End If
			If objMotivoLicInfo.IsColumnNull( objMotivoLicInfo.ColumnNames().UsrAlt_MotL) Then
				Me.SetColumnNull(objMotivoLicInfo.ColumnNames().UsrAlt_MotL)
			Else
				Me.UsrAlt_MotL = objMotivoLicInfo.UsrAlt_MotL
			End If
			If objMotivoLicInfo.IsColumnNull( objMotivoLicInfo.ColumnNames().Anexos_MotL) Then
				Me.SetColumnNull(objMotivoLicInfo.ColumnNames().Anexos_MotL)
			Else
				Me.Anexos_MotL = objMotivoLicInfo.Anexos_MotL
			End If
		Catch ex As System.Exception
			Throw
		End Try

    End Sub

    '*****************************************************
	'Retorna o valor da chave primária
    Public Function Insert(ByVal objMotivoLicInfo As MotivoLicInfo) As Integer

		' Validation happens before MyBase.Insert, so an invalid info object never reaches the
		' insert command.
		Try
            ValidaDados(objMotivoLicInfo)
            MyBase.Insert(objMotivoLicInfo)
			' The key is read from the info object after MyBase.Insert, so the caller gets
			' whatever NumMot_MotL the base call leaves there.
			Return objMotivoLicInfo.NumMot_MotL
		Catch ex As System.Exception
			Throw
		End Try
    End Function

    '*****************************************************
	Public Sub Alter(ByVal objMotivoLicInfo As MotivoLicInfo)

		Try
            ValidaDados(objMotivoLicInfo)
            ' Validated the same way as Insert before the base update runs.
            MyBase.Alter(objMotivoLicInfo)
		Catch ex As System.Exception
			Throw
		End Try

    End Sub

#End Region
	
#Region "Delete"
	
    '*****************************************************
    Public Sub Delete(ByVal NumMot_MotL As Integer)

		' Builds an info object that carries only the key and delegates to the other overload, so
		' both overloads share the same database and local row-set steps.
		Try
            ValidaDELETE(NumMot_MotL)
			Dim objMotivoLicInfo As New MotivoLicInfo()
			objMotivoLicInfo.NumMot_MotL = NumMot_MotL
			Delete(objMotivoLicInfo)
		Catch ex As System.Exception
			Throw
		End Try

    End Sub

    '*****************************************************
    Public Sub Delete(ByVal objMotivoLicInfo As MotivoLicInfo)

        Dim objMotivoLicRep As New MotivoLic()
		Try

            ValidaDELETE(objMotivoLicInfo.NumMot_MotL)
            ' The database delete runs first. The loaded rows are touched only after it returns
            ' without throwing.
            MyBase.Delete(objMotivoLicInfo)

            ' If rows are loaded, the matching row is also removed from the local view. The
            ' position and filter are saved, the row is found by key, deleted and accepted for the
            ' current record, and then the saved position and filter are restored. A key not
            ' present locally leaves the view untouched.
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()

                Dim objMotivoLicInfoPK as MotivoLicInfo = new MotivoLicInfo()
			objMotivoLicInfoPK.NumMot_MotL = objMotivoLicInfo.NumMot_MotL
                Me.FindByPrimaryKey(objMotivoLicInfoPK)

                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Restoring here, after the removal, returns the view to the caller's filter and
                ' position.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As System.Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Get InfoData"

    Public Function GetInfoData() As MotivoLicInfo

        Dim objMotivoLicInfo As New MotivoLicInfo()

        ' The view is skipped when it is at EOF or BOF, that is, when there is no current row. In
        ' that case the returned info object keeps its defaults.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objMotivoLicInfo.Num_MotL = Me.Num_MotL
            objMotivoLicInfo.Descricao_MotL = Me.Descricao_MotL
            objMotivoLicInfo.DecTerc_MotL = Me.DecTerc_MotL
            objMotivoLicInfo.DiasIden_MotL = Me.DiasIden_MotL
            ' Nullable columns are copied only when they are not null, so the info object keeps
            ' its own default for a null column. The other columns are copied unconditionally.
            If Not Me.IsColumnNull("DescontaFerias_MotL") Then
                objMotivoLicInfo.DescontaFerias_MotL = Me.DescontaFerias_MotL
            End If
            ' The key is copied here, so the returned info object can be passed straight to Delete
            ' or Alter.
            objMotivoLicInfo.NumMot_MotL = Me.NumMot_MotL
            objMotivoLicInfo.CodMotAfast_MotL = Me.CodMotAfast_MotL
            If Not Me.IsColumnNull("DataAlt_MotL") Then
                objMotivoLicInfo.DataAlt_MotL = Me.DataAlt_MotL
            End If
            If Not Me.IsColumnNull("UsrAlt_MotL") Then
                objMotivoLicInfo.UsrAlt_MotL = Me.UsrAlt_MotL
            End If
            If Not Me.IsColumnNull("Anexos_MotL") Then
                objMotivoLicInfo.Anexos_MotL = Me.Anexos_MotL
            End If
        End If

        ' The returned info object is new on every call, so changing it does not affect the
        ' entity's row.
        Return objMotivoLicInfo

    End Function

#End Region

End Class
