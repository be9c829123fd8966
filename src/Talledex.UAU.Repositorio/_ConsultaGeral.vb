' Maps rows of the ConsultaGeral table onto a SqlClientEntity. The constructor sets QuerySource,
' which every hand-built statement and where condition here uses as the table name. Typed
' properties read and write the current row through base GetField, each with its own slot in the
' shared fields object. Loads go through LoadFromSql, and the insert and delete commands are
' assembled from the Parameters factory, whose names double as column names. AddNew, Insert and
' Alter run ValidaDados first, and Delete removes the row in the database and then from the loaded
' rows. Nested Where, Aggregate and Join classes register conditions on the base Query and cache
' one per column until reset.
Imports System
Imports System.Data
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices


''' <summary>
''' Base for the table's entity. Its key is the pair IntExt_cgr plus Num_cgr, which
''' GetPrimaryKeyFields, LoadByPrimaryKey and both Delete overloads use.
''' </summary>
Public MustInherit Class _ConsultaGeral
	Inherits Talledex.UAU.DAL.SqlClientEntity
			
	Public Sub New() 
		' QuerySource is read by LoadAll, LoadByPrimaryKey, the command builders and every Where
		' tear-off, so changing it here retargets all of them together.
		Me.QuerySource = "ConsultaGeral"
	End Sub	

	'=================================================================
	'  Public Overrides Sub AddNew()
	'=================================================================
	'
	'=================================================================
	Public Overrides Sub AddNew()
		' Only delegates to the base. The overload below that takes a ConsultaGeralInfo is the one
		' that validates and fills the new row.
		MyBase.AddNew()
				
	End Sub
	
	Public Function LoadAll() As Boolean
	
		' No parameters are needed, so Nothing is passed straight to LoadFromSql, and its Boolean
		' result is returned unchanged.
		Dim parametros As ListDictionary = Nothing
		

    	' With the QuerySource set in the constructor, the text is SELECT * FROM ConsultaGeral,
    	' with the name written without square brackets.
    	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)

	End Function

	'=================================================================
	'  Public Overridable Function LoadByPrimaryKey()  As Boolean
	'=================================================================
	'  Loads a single row of via the primary key
	'=================================================================
	Public Overridable Function LoadByPrimaryKey(ByVal IntExt_cgr As Byte, ByVal Num_cgr As Integer) As Boolean

		' Keys of this dictionary are the Parameter objects from the Parameters class and values
		' are the key arguments. The same dictionary feeds the text prefix and then goes to
		' LoadFromSql with the finished statement.
		Dim parametros As ListDictionary = New ListDictionary()
		Dim whereClause As String = ""

		parametros.Add(_ConsultaGeral.Parameters.Num_cgr, Num_cgr)
		parametros.Add(_ConsultaGeral.Parameters.IntExt_cgr, IntExt_cgr)
        
        ' CriaDeclaracaoParametros turns the dictionary into leading SQL text. The SELECT is
        ' appended after that text, so the prefix always comes first in the final statement.
        Dim sqlDeclare As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' whereClause is still empty at this point, so this line ends with WHERE followed by a
        ' space, giving the prefix plus SELECT * FROM [ConsultaGeral] WHERE. The key condition is
        ' joined on only at the LoadFromSql call.
        sqlDeclare += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereClause

        ' GetWherePrimaryKey supplies the condition text that completes the WHERE. It has to be
        ' read before the call below, which concatenates it after sqlDeclare.
        whereClause = MyBase.GetWherePrimaryKey()
        ' The result is whatever LoadFromSql reports for the combined text and the two key values.
        Return MyBase.LoadFromSql((sqlDeclare & whereClause), parametros, CommandTypeEnum.adCmdText)
        
	End Function

	'=================================================================
	'  	Public Function ColumnNamesCOM() 
	'=================================================================
	'	
    '=================================================================
    Private lq As ConsultaGeralColumnNames
	
	
    ''' <summary>
    ''' Created on the first call and reused afterwards, so every caller of this entity gets the
    ''' same ConsultaGeralColumnNames instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConsultaGeralColumnNames 
        If lq Is Nothing Then lq = New ConsultaGeralColumnNames() 
		Return lq
    End Function
	
    ''' <summary>
    ''' Reads and writes the current row's Num_cgr column. GetField receives this column's slot in
    ''' fields together with its name, and GetInteger or SetInteger handle the value. All the typed
    ''' properties below follow the same pattern.
    ''' </summary>
    Public Overridable Property Num_cgr() As Integer
		Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_cgr, _ConsultaGeral.ColumnNames.Num_cgr))
		End Get		
		
		Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_cgr, _ConsultaGeral.ColumnNames.Num_cgr), Value)
		End Set		
	End Property


    ''' <summary>
    ''' Paired with an NText parameter in Parameters, so this text is not bound by the VarChar sizes
    ''' used for the other string columns.
    ''' </summary>
    Public Overridable Property ClausulaSql_cgr() As String
		Get
            Return MyBase.GetString(MyBase.GetField(fields.ClausulaSql_cgr, _ConsultaGeral.ColumnNames.ClausulaSql_cgr))
		End Get		
		
		Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ClausulaSql_cgr, _ConsultaGeral.ColumnNames.ClausulaSql_cgr), Value)
		End Set		
	End Property


    ''' <summary>
    ''' Paired with a VarChar parameter of size 500 in Parameters.
    ''' </summary>
    Public Overridable Property Descr_cgr() As String
		Get
            Return MyBase.GetString(MyBase.GetField(fields.Descr_cgr, _ConsultaGeral.ColumnNames.Descr_cgr))
		End Get		
		
		Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descr_cgr, _ConsultaGeral.ColumnNames.Descr_cgr), Value)
		End Set		
	End Property


    ''' <summary>
    ''' A Byte holds 0 to 255, which matches the TinyInt parameter declared for this column.
    ''' </summary>
    Public Overridable Property IntExt_cgr() As Byte
		Get
            Return MyBase.GetByte(MyBase.GetField(fields.IntExt_cgr, _ConsultaGeral.ColumnNames.IntExt_cgr))
		End Get		
		
		Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.IntExt_cgr, _ConsultaGeral.ColumnNames.IntExt_cgr), Value)
		End Set		
	End Property


    ''' <summary>
    ''' Paired with a VarChar parameter of size 8 in Parameters. ValidaDadosNotNull requires it in
    ''' every info object that is saved.
    ''' </summary>
    Public Overridable Property UsrCad_cgr() As String
		Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_cgr, _ConsultaGeral.ColumnNames.UsrCad_cgr))
		End Get		
		
		Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_cgr, _ConsultaGeral.ColumnNames.UsrCad_cgr), Value)
		End Set		
	End Property


    ''' <summary>
    ''' ValidaDadosNotNull treats the midnight value it compares against as unset, because a
    ''' DateTime cannot be Nothing.
    ''' </summary>
    Public Overridable Property DataCad_cgr() As DateTime
		Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_cgr, _ConsultaGeral.ColumnNames.DataCad_cgr))
		End Get		
		
		Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_cgr, _ConsultaGeral.ColumnNames.DataCad_cgr), Value)
		End Set		
	End Property


    ''' <summary>
    ''' Paired with a VarChar parameter of size 32 in Parameters.
    ''' </summary>
    Public Overridable Property CodPastaGer_cgr() As String
		Get
            Return MyBase.GetString(MyBase.GetField(fields.CodPastaGer_cgr, _ConsultaGeral.ColumnNames.CodPastaGer_cgr))
		End Get		
		
		Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodPastaGer_cgr, _ConsultaGeral.ColumnNames.CodPastaGer_cgr), Value)
		End Set		
	End Property


    ''' <summary>
    ''' Byte column with a TinyInt parameter, like IntExt_cgr. ValidaDadosNotNull does not check it.
    ''' </summary>
    Public Overridable Property IntExtPastaGer_cgr() As Byte
		Get
            Return MyBase.GetByte(MyBase.GetField(fields.IntExtPastaGer_cgr, _ConsultaGeral.ColumnNames.IntExtPastaGer_cgr))
		End Get		
		
		Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.IntExtPastaGer_cgr, _ConsultaGeral.ColumnNames.IntExtPastaGer_cgr), Value)
		End Set		
	End Property


    ''' <summary>
    ''' Byte column with a TinyInt parameter. ValidaDadosNotNull does not check it, so it is saved
    ''' as whatever value the info object holds.
    ''' </summary>
    Public Overridable Property AtInat_cgr() As Byte
		Get
            Return MyBase.GetByte(MyBase.GetField(fields.AtInat_cgr, _ConsultaGeral.ColumnNames.AtInat_cgr))
		End Get		
		
		Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AtInat_cgr, _ConsultaGeral.ColumnNames.AtInat_cgr), Value)
		End Set		
	End Property


   	''' <summary>
   	''' String view of Num_cgr. A null column reads as an empty string, and an empty string written
   	''' here nulls the column instead of storing a value. For example, assigning "" nulls the
   	''' column, while assigning "42" passes the text to SetIntegerAsString and stores the result
   	''' through Num_cgr.
   	''' </summary>
   	Public Overridable Property s_Num_cgr() As String
		Get
            ' Null is tested first, so within this property the typed getter is never asked for a
            ' null column.
            If Me.IsColumnNull(ColumnNames.Num_cgr) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_cgr, _ConsultaGeral.ColumnNames.Num_cgr))
            End If
		End Get		
		
		Set(ByVal Value As String)
            ' Visual Basic's = treats Nothing as equal to an empty string, so assigning Nothing
            ' also nulls the column. Text made only of spaces is not empty and goes on to the
            ' conversion.
            If String.Empty = Value Then
                Me.SetColumnNull(_ConsultaGeral.ColumnNames.Num_cgr)
            Else
                ' Writing through Me.Num_cgr rather than the base setter keeps any override of the
                ' Overridable typed property in effect.
                Me.Num_cgr = MyBase.SetIntegerAsString(Value)
            End If
		End Set		
	End Property


   	''' <summary>
   	''' Same null mapping as s_Num_cgr. GetStringAsString and SetStringAsString sit between the text
   	''' and the typed property.
   	''' </summary>
   	Public Overridable Property s_ClausulaSql_cgr() As String
		Get
            If Me.IsColumnNull(ColumnNames.ClausulaSql_cgr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ClausulaSql_cgr, _ConsultaGeral.ColumnNames.ClausulaSql_cgr))
            End If
		End Get		
		
		Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ConsultaGeral.ColumnNames.ClausulaSql_cgr)
            Else
                Me.ClausulaSql_cgr = MyBase.SetStringAsString(Value)
            End If
		End Set		
	End Property


   	''' <summary>
   	''' Same null mapping as s_Num_cgr, applied to Descr_cgr.
   	''' </summary>
   	Public Overridable Property s_Descr_cgr() As String
		Get
            If Me.IsColumnNull(ColumnNames.Descr_cgr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_cgr, _ConsultaGeral.ColumnNames.Descr_cgr))
            End If
		End Get		
		
		Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ConsultaGeral.ColumnNames.Descr_cgr)
            Else
                Me.Descr_cgr = MyBase.SetStringAsString(Value)
            End If
		End Set		
	End Property


   	''' <summary>
   	''' Same null mapping. Non-empty text goes through SetByteAsString, and the result is stored
   	''' through the Byte property IntExt_cgr.
   	''' </summary>
   	Public Overridable Property s_IntExt_cgr() As String
		Get
            If Me.IsColumnNull(ColumnNames.IntExt_cgr) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.IntExt_cgr, _ConsultaGeral.ColumnNames.IntExt_cgr))
            End If
		End Get		
		
		Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ConsultaGeral.ColumnNames.IntExt_cgr)
            Else
                Me.IntExt_cgr = MyBase.SetByteAsString(Value)
            End If
		End Set		
	End Property


   	''' <summary>
   	''' Same null mapping, applied to UsrCad_cgr.
   	''' </summary>
   	Public Overridable Property s_UsrCad_cgr() As String
		Get
            If Me.IsColumnNull(ColumnNames.UsrCad_cgr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_cgr, _ConsultaGeral.ColumnNames.UsrCad_cgr))
            End If
		End Get		
		
		Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ConsultaGeral.ColumnNames.UsrCad_cgr)
            Else
                Me.UsrCad_cgr = MyBase.SetStringAsString(Value)
            End If
		End Set		
	End Property


   	''' <summary>
   	''' Empty text nulls the date column. Any other text is converted by SetDateTimeAsString, so the
   	''' accepted formats are whatever that base method accepts.
   	''' </summary>
   	Public Overridable Property s_DataCad_cgr() As String
		Get
            If Me.IsColumnNull(ColumnNames.DataCad_cgr) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_cgr, _ConsultaGeral.ColumnNames.DataCad_cgr))
            End If
		End Get		
		
		Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ConsultaGeral.ColumnNames.DataCad_cgr)
            Else
                Me.DataCad_cgr = MyBase.SetDateTimeAsString(Value)
            End If
		End Set		
	End Property


   	''' <summary>
   	''' Same null mapping, applied to CodPastaGer_cgr.
   	''' </summary>
   	Public Overridable Property s_CodPastaGer_cgr() As String
		Get
            If Me.IsColumnNull(ColumnNames.CodPastaGer_cgr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodPastaGer_cgr, _ConsultaGeral.ColumnNames.CodPastaGer_cgr))
            End If
		End Get		
		
		Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ConsultaGeral.ColumnNames.CodPastaGer_cgr)
            Else
                Me.CodPastaGer_cgr = MyBase.SetStringAsString(Value)
            End If
		End Set		
	End Property


   	''' <summary>
   	''' Same null mapping. Text goes through SetByteAsString and is then stored through the Byte
   	''' property IntExtPastaGer_cgr.
   	''' </summary>
   	Public Overridable Property s_IntExtPastaGer_cgr() As String
		Get
            If Me.IsColumnNull(ColumnNames.IntExtPastaGer_cgr) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.IntExtPastaGer_cgr, _ConsultaGeral.ColumnNames.IntExtPastaGer_cgr))
            End If
		End Get		
		
		Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ConsultaGeral.ColumnNames.IntExtPastaGer_cgr)
            Else
                Me.IntExtPastaGer_cgr = MyBase.SetByteAsString(Value)
            End If
		End Set		
	End Property


   	''' <summary>
   	''' Same null mapping. Text goes through SetByteAsString and is then stored through the Byte
   	''' property AtInat_cgr.
   	''' </summary>
   	Public Overridable Property s_AtInat_cgr() As String
		Get
            If Me.IsColumnNull(ColumnNames.AtInat_cgr) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_cgr, _ConsultaGeral.ColumnNames.AtInat_cgr))
            End If
		End Get		
		
		Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ConsultaGeral.ColumnNames.AtInat_cgr)
            Else
                Me.AtInat_cgr = MyBase.SetByteAsString(Value)
            End If
		End Set		
	End Property


	'=================================================================
	'  	Where Clause
	'=================================================================
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created once per entity and bound to Me, so conditions added through it accumulate in this
	''' entity's Query until WhereClauseReset clears them.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property
	
	'=================================================================
	'  	Aggregate Clause
	'=================================================================
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created once per entity and bound to Me. Aggregate parameters added through it stay in this
	''' entity's Query until AggregateClauseReset clears them.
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
	''' Builds a positional INSERT from the parameter list. Each parameter name without its @
	''' becomes a bracketed column, and each parameter gets one ? placeholder, so values bind in the
	''' order CreateParameters appends them.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		
		Dim strSQL As New System.Text.StringBuilder()
				
				
		Dim strValues As New System.Text.StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' CreateParameters always appends nine parameters, so neither builder below is empty when
		' its trailing comma is trimmed.
		CreateParameters(cmd)
		
		Dim p As UAUADODB.Parameter
		
		For Each p In cmd.Parameters
            ' For example, @Num_cgr becomes [Num_cgr], with a comma after it.
            strSQL.Append("[" + p.Name.Replace("@", "") + "],")
            strValues.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma. With the nine parameters, the result
		' is INSERT INTO [ConsultaGeral] ([Num_cgr],[ClausulaSql_cgr],...,[AtInat_cgr]) VALUES
		' with nine ? placeholders.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",
                                        Me.QuerySource, strSQL.ToString(0, strSQL.Length - 1),
                                        strValues.ToString(0, strValues.Length - 1))
		
		return cmd	
	End Function
	
	''' <summary>
	''' Uses the same full parameter set as the insert. The statement text comes from the base
	''' GetSQLUpdate, which is given the filled parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Must run before GetSQLUpdate, because that call builds its text from cmd.Parameters.
		CreateParameters(cmd)
		
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		return cmd				
	End Function 
	
	''' <summary>
	''' Only the two key parameters are appended, so the delete binds just Num_cgr and IntExt_cgr.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strSQL As New System.Text.StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		cmd.Parameters.Append(_ConsultaGeral.Parameters.Num_cgr)
		cmd.Parameters.Append(_ConsultaGeral.Parameters.IntExt_cgr)
		' The prefix from CriaDeclaracaoParametros starts the command text, and the DELETE is
		' appended after it, as LoadByPrimaryKey does with its SELECT.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		' The resulting text is the prefix, then DELETE FROM [ConsultaGeral] WHERE, then the
		' condition returned by GetWherePrimaryKey.
		cmd.CommandText += ("DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey())
		
		return cmd				
	End Function
	

    ''' <summary>
    ''' The order here is what GetInsertCommand's positional ? placeholders rely on, and it is also
    ''' the set GetUpdateCommand passes to the base. A new column needs an entry here, in Parameters
    ''' and in ColumnNames.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
		cmd.Parameters.Append(_ConsultaGeral.Parameters.Num_cgr)		
		cmd.Parameters.Append(_ConsultaGeral.Parameters.ClausulaSql_cgr)		
		cmd.Parameters.Append(_ConsultaGeral.Parameters.Descr_cgr)		
		cmd.Parameters.Append(_ConsultaGeral.Parameters.IntExt_cgr)		
		cmd.Parameters.Append(_ConsultaGeral.Parameters.UsrCad_cgr)		
		cmd.Parameters.Append(_ConsultaGeral.Parameters.DataCad_cgr)		
		cmd.Parameters.Append(_ConsultaGeral.Parameters.CodPastaGer_cgr)		
		cmd.Parameters.Append(_ConsultaGeral.Parameters.IntExtPastaGer_cgr)		
		cmd.Parameters.Append(_ConsultaGeral.Parameters.AtInat_cgr)		

    End Sub
	
    '=================================================================
    '  Protected Overrides Function GetPrimaryKeyFields() as String()
    '=================================================================
    '	Retorna em um array de strings os campos da chave primária
    '=================================================================
    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' IntExt_cgr comes before Num_cgr in this array. The Delete and LoadByPrimaryKey
        ' signatures take the same pair in the same order.
        Dim columnList As String() = New String() {ColumnNames.IntExt_cgr, ColumnNames.Num_cgr}

		Return columnList

    End Function
    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so the cost
    ''' grows with Index. Index &lt;= 0 lands on the first row. Index &gt;= RowCount steps
    ''' RowCount - 1 times and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim i As Integer
        ' With RowCount 5, Index 2 rewinds and makes two moves to the third row. Index 9 makes
        ' four moves, ending on row 4.
        If Index >= MyBase.RowCount Then
            ' With RowCount 0, any Index of 0 or more lands here. The loop runs from 0 to -2, so
            ' no MoveNext happens and only Rewind takes effect.
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If

    End Sub
		
    '=================================================================
    '  	Joins Proxy
    '=================================================================
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The proxy is registered with Query.SetJoins only on the first access. Later reads return the
    ''' same object, so joins listed on it stay attached to this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                ' The CType is a widening cast to the base list type that JoinsProxy inherits
                ' from.
                MyBase.Query.SetJoins(CType(_joins, DynamicQuery.ListJoinsParameter))
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Runs the not-null check and passes any exception to the caller unchanged. A bare Throw keeps
    ''' the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConsultaGeralInfo As ConsultaGeralInfo)
        Try
            ValidaDadosNotNull(objConsultaGeralInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub
	
    Private Sub ValidaDELETE(ByVal IntExt_cgr As Byte, ByVal Num_cgr As Integer)


	End Sub
    ''' <summary>
    ''' Collects every missing required field before failing, so one ExceptionValoresInvalidos names
    ''' them all instead of stopping at the first. Strings count as missing only when they are
    ''' Nothing, so an empty string passes. The Byte and Integer columns are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConsultaGeralInfo As ConsultaGeralInfo)
        Dim camposOBR As String = ""
        Try


            If objConsultaGeralInfo.ClausulaSql_cgr Is Nothing Then
                camposOBR += "ClausulaSql_cgr,"
            End If

            If objConsultaGeralInfo.Descr_cgr Is Nothing Then
                camposOBR += "Descr_cgr,"
            End If

            If objConsultaGeralInfo.UsrCad_cgr Is Nothing Then
                camposOBR += "UsrCad_cgr,"
            End If

            ' CDate converts the midnight text, and a DataCad_cgr equal to that value is reported
            ' as missing.
            If objConsultaGeralInfo.DataCad_cgr = CDate("#12:00:00 AM#") Then
                camposOBR += "DataCad_cgr,"
            End If

            If objConsultaGeralInfo.CodPastaGer_cgr Is Nothing Then
                camposOBR += "CodPastaGer_cgr,"
            End If

            ' If ClausulaSql_cgr and UsrCad_cgr are Nothing, camposOBR is
            ' "ClausulaSql_cgr,UsrCad_cgr," with its trailing comma, and that text is passed as
            ' the second argument.
            If camposOBR <> "" Then
                Throw New ExceptionValoresInvalidos("", camposOBR)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Works as an in-memory upsert. Validation runs first, then an already loaded row with the
    ''' same key is reused or a new row is added, and finally all nine columns are copied from the
    ''' info object.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConsultaGeralInfo As ConsultaGeralInfo)
        Try
            ValidaDados(objConsultaGeralInfo)

            ' With no rows loaded there is nothing to search, so a new row is added straight away.
            If MyBase.RowCount = 0 Then
                MyBase.AddNew()

            Else
                ' The code treats EOF on DefaultView after FindByPrimaryKey as "no loaded row has
                ' this IntExt_cgr and Num_cgr". Otherwise the found row stays current and is
                ' overwritten below.
                MyBase.FindByPrimaryKey(objConsultaGeralInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            End If

            ' Every column is assigned, including the key, so a found row has all its values
            ' replaced and a new row gets the key it was searched by.
            Me.Num_cgr = objConsultaGeralInfo.Num_cgr
            Me.ClausulaSql_cgr = objConsultaGeralInfo.ClausulaSql_cgr
            Me.Descr_cgr = objConsultaGeralInfo.Descr_cgr
            Me.IntExt_cgr = objConsultaGeralInfo.IntExt_cgr
            Me.UsrCad_cgr = objConsultaGeralInfo.UsrCad_cgr
            Me.DataCad_cgr = objConsultaGeralInfo.DataCad_cgr
            Me.CodPastaGer_cgr = objConsultaGeralInfo.CodPastaGer_cgr
            Me.IntExtPastaGer_cgr = objConsultaGeralInfo.IntExtPastaGer_cgr
            Me.AtInat_cgr = objConsultaGeralInfo.AtInat_cgr
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so an info object with a missing required field
    ''' fails here instead of reaching the base call.
    ''' </summary>
    Public Sub Insert(ByVal objConsultaGeralInfo As ConsultaGeralInfo)
        Try
            ValidaDados(objConsultaGeralInfo)

            MyBase.Insert(objConsultaGeralInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Validation runs before the base Alter, with the same required-field rules as Insert.
    ''' </summary>
    Public Sub Alter(ByVal objConsultaGeralInfo As ConsultaGeralInfo)
        Try
            ValidaDados(objConsultaGeralInfo)

            MyBase.Alter(objConsultaGeralInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Wraps the key pair in a ConsultaGeralInfo with only the two key fields set and passes it to
    ''' the other overload. That overload reads only those two fields itself.
    ''' </summary>
    Public Sub Delete(ByVal IntExt_cgr As Byte, ByVal Num_cgr As Integer)
        Try
            ValidaDELETE(IntExt_cgr, Num_cgr)
            Dim objConsultaGeralInfo As New ConsultaGeralInfo

            objConsultaGeralInfo.Num_cgr = Num_cgr
            objConsultaGeralInfo.IntExt_cgr = IntExt_cgr
            Delete(objConsultaGeralInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base first, then removes the same key from the loaded rows so the entity
    ''' matches without a reload.
    ''' </summary>
    Public Sub Delete(ByVal objConsultaGeralInfo As ConsultaGeralInfo)
        Dim objConsultaGeral As New ConsultaGeral()
        Try
            ValidaDELETE(objConsultaGeralInfo.IntExt_cgr, objConsultaGeralInfo.Num_cgr)

            MyBase.Delete(objConsultaGeralInfo)

            ' The local cleanup is skipped when no rows are loaded.
            If MyBase.RowCount <> 0 Then
                ' The current position and filter are saved because the search below moves the
                ' cursor. RestaurarPosicaoFiltro puts them back afterwards.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A fresh info carrying only the key is used for the search, so the argument's
                ' other values play no part in locating the row.
                Dim objConsultaGeralInfo2 = New ConsultaGeralInfo()
                objConsultaGeralInfo2.Num_cgr = objConsultaGeralInfo.Num_cgr
                objConsultaGeralInfo2.IntExt_cgr = objConsultaGeralInfo.IntExt_cgr

                MyBase.FindByPrimaryKey(objConsultaGeralInfo2)

                ' Only a found row is removed. Delete and AcceptChanges both act on the current
                ' row alone, through adAffectCurrent.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not the row was found, so the saved position and filter come
                ' back in both cases.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns a copy of the current row. Fields are copied unless the view is at BOF or EOF,
    ''' where there is no current row. In that case a new ConsultaGeralInfo with default values
    ''' is returned, never Nothing.
    ''' </summary>
    Public Function GetInfoData() As ConsultaGeralInfo
        Dim objConsultaGeralInfo As New ConsultaGeralInfo()

        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objConsultaGeralInfo.Num_cgr = Me.Num_cgr
            objConsultaGeralInfo.ClausulaSql_cgr = Me.ClausulaSql_cgr
            objConsultaGeralInfo.Descr_cgr = Me.Descr_cgr
            objConsultaGeralInfo.IntExt_cgr = Me.IntExt_cgr
            objConsultaGeralInfo.UsrCad_cgr = Me.UsrCad_cgr
            objConsultaGeralInfo.DataCad_cgr = Me.DataCad_cgr
            objConsultaGeralInfo.CodPastaGer_cgr = Me.CodPastaGer_cgr
            objConsultaGeralInfo.IntExtPastaGer_cgr = Me.IntExtPastaGer_cgr
            objConsultaGeralInfo.AtInat_cgr = Me.AtInat_cgr
        End If


        Return objConsultaGeralInfo
    End Function

	
	''' <summary>
	''' Factory for each column's ADO parameter. Every read calls CriaADODBAParameter again instead
	''' of returning a stored object, so two reads of the same property give two separate
	''' parameters.
	''' </summary>
	<ComVisible(false)> _
	Public class Parameters 
		
		Public Shared ReadOnly Property Num_cgr() As UAUADODB.Parameter
			Get
				' Fixed-size types pass size 0. Only the string types below give a length.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_cgr", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ClausulaSql_cgr() As UAUADODB.Parameter
			Get
				' 1073741823 is 2^30 − 1, the size given for this NText value.
				Return UAUADODBUtil.CriaADODBAParameter("@ClausulaSql_cgr", SqlDbType.NText, 1073741823)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_cgr() As UAUADODB.Parameter
			Get
				' Names carry an @ prefix that GetInsertCommand and AddJoinCondition strip to get
				' the column name. Each name must therefore stay @ followed by the exact column
				' name.
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_cgr", SqlDbType.VarChar, 500)
			End Get
		End Property

		Public Shared ReadOnly Property IntExt_cgr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IntExt_cgr", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_cgr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cgr", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_cgr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cgr", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodPastaGer_cgr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPastaGer_cgr", SqlDbType.VarChar, 32)
			End Get
		End Property

		Public Shared ReadOnly Property IntExtPastaGer_cgr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IntExtPastaGer_cgr", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AtInat_cgr() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_cgr", SqlDbType.TinyInt, 0)
			End Get
		End Property

    End Class
	
	#Region "ColumnNames"
	''' <summary>
	''' COM-exposed mirror of ColumnNames, which is marked ComVisible(false). Each property returns
	''' the matching constant, so the two lists must change together.
	''' </summary>
	<ComClass()> _
	Public Class ConsultaGeralColumnNames

		Public ReadOnly Property Num_cgr () As String
			Get
				Return _ConsultaGeral.ColumnNames.Num_cgr
			End Get
		End Property
		
		
		Public ReadOnly Property ClausulaSql_cgr () As String
			Get
				Return _ConsultaGeral.ColumnNames.ClausulaSql_cgr
			End Get
		End Property
		
		
		Public ReadOnly Property Descr_cgr () As String
			Get
				Return _ConsultaGeral.ColumnNames.Descr_cgr
			End Get
		End Property
		
		
		Public ReadOnly Property IntExt_cgr () As String
			Get
				Return _ConsultaGeral.ColumnNames.IntExt_cgr
			End Get
		End Property
		
		
		Public ReadOnly Property UsrCad_cgr () As String
			Get
				Return _ConsultaGeral.ColumnNames.UsrCad_cgr
			End Get
		End Property
		
		
		Public ReadOnly Property DataCad_cgr () As String
			Get
				Return _ConsultaGeral.ColumnNames.DataCad_cgr
			End Get
		End Property
		
		
		Public ReadOnly Property CodPastaGer_cgr () As String
			Get
				Return _ConsultaGeral.ColumnNames.CodPastaGer_cgr
			End Get
		End Property
		
		
		Public ReadOnly Property IntExtPastaGer_cgr () As String
			Get
				Return _ConsultaGeral.ColumnNames.IntExtPastaGer_cgr
			End Get
		End Property
		
		
		Public ReadOnly Property AtInat_cgr () As String
			Get
				Return _ConsultaGeral.ColumnNames.AtInat_cgr
			End Get
		End Property
		
    End Class
	
	<ComVisible(false)> _
	Public class ColumnNames 
		
	    ''' <summary>
	    ''' These strings are the table's column names. The typed properties, where tear-offs and
	    ''' join-condition dictionary keys all use them.
	    ''' </summary>
	    Public Const Num_cgr As string = "Num_cgr"
	    Public Const ClausulaSql_cgr As string = "ClausulaSql_cgr"
	    Public Const Descr_cgr As string = "Descr_cgr"
	    Public Const IntExt_cgr As string = "IntExt_cgr"
	    Public Const UsrCad_cgr As string = "UsrCad_cgr"
	    Public Const DataCad_cgr As string = "DataCad_cgr"
	    Public Const CodPastaGer_cgr As string = "CodPastaGer_cgr"
	    Public Const IntExtPastaGer_cgr As string = "IntExtPastaGer_cgr"
	    Public Const AtInat_cgr As string = "AtInat_cgr"

    End Class
    #End Region
	
	#Region "StringFields"

    ''' <summary>
    ''' One slot per column. Each typed property passes its slot, together with the column name, to
    ''' GetField.
    ''' </summary>
    Private Class MyFields

        Public Property Num_cgr() As UAUADODB.Field
        Public Property ClausulaSql_cgr() As UAUADODB.Field
        Public Property Descr_cgr() As UAUADODB.Field
        Public Property IntExt_cgr() As UAUADODB.Field
        Public Property UsrCad_cgr() As UAUADODB.Field
        Public Property DataCad_cgr() As UAUADODB.Field
        Public Property CodPastaGer_cgr() As UAUADODB.Field
        Public Property IntExtPastaGer_cgr() As UAUADODB.Field
        Public Property AtInat_cgr() As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Created with the entity, so every typed property of this object uses the same set of slots.
    ''' </summary>
    Private fields As MyFields = New MyFields()
	#End Region	
	
	#Region "WhereClause"
    ''' <summary>
    ''' Caches one WhereParameter per column. The first read of a property goes through TearOff,
    ''' which registers the parameter with the entity's Query, and later reads return the cached
    ''' parameter without registering it again.
    ''' </summary>
    <ComVisible(false)> _
    Public class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first use and then reused. It holds only a back reference to this clause.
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
		''' Unlike WhereClause's cached properties, every read here creates and registers a new
		''' Equal parameter, so reading the same column twice adds two conditions to the query.
		''' </summary>
		<ComVisible(false)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_cgr() As Talledex.UAU.DAL.WhereParameter
				Get
                    ' The operand starts as Equal. The returned object is the one just passed to
                    ' AddWhereParemeter.
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_cgr, Parameters.Num_cgr, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					' Registered under the entity's QuerySource, which ties the condition to this
					' table.
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ClausulaSql_cgr() As Talledex.UAU.DAL.WhereParameter
				Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ClausulaSql_cgr, Parameters.ClausulaSql_cgr, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Descr_cgr() As Talledex.UAU.DAL.WhereParameter
				Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Descr_cgr, Parameters.Descr_cgr, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property IntExt_cgr() As Talledex.UAU.DAL.WhereParameter
				Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.IntExt_cgr, Parameters.IntExt_cgr, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property UsrCad_cgr() As Talledex.UAU.DAL.WhereParameter
				Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrCad_cgr, Parameters.UsrCad_cgr, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataCad_cgr() As Talledex.UAU.DAL.WhereParameter
				Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataCad_cgr, Parameters.DataCad_cgr, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodPastaGer_cgr() As Talledex.UAU.DAL.WhereParameter
				Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodPastaGer_cgr, Parameters.CodPastaGer_cgr, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property IntExtPastaGer_cgr() As Talledex.UAU.DAL.WhereParameter
				Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.IntExtPastaGer_cgr, Parameters.IntExtPastaGer_cgr, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property AtInat_cgr() As Talledex.UAU.DAL.WhereParameter
				Get
                    Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.AtInat_cgr, Parameters.AtInat_cgr, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Reading Where.Num_cgr twice registers one parameter. After WhereClauseReset, the next
		''' read registers a new one.
		''' </summary>
		Public ReadOnly Property Num_cgr() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Num_cgr_W Is Nothing Then
					_Num_cgr_W = TearOff.Num_cgr
				End If
				Return _Num_cgr_W
			End Get
		End Property

		Public ReadOnly Property ClausulaSql_cgr() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ClausulaSql_cgr_W Is Nothing Then
					_ClausulaSql_cgr_W = TearOff.ClausulaSql_cgr
				End If
				Return _ClausulaSql_cgr_W
			End Get
		End Property

		Public ReadOnly Property Descr_cgr() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Descr_cgr_W Is Nothing Then
					_Descr_cgr_W = TearOff.Descr_cgr
				End If
				Return _Descr_cgr_W
			End Get
		End Property

		Public ReadOnly Property IntExt_cgr() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _IntExt_cgr_W Is Nothing Then
					_IntExt_cgr_W = TearOff.IntExt_cgr
				End If
				Return _IntExt_cgr_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cgr() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UsrCad_cgr_W Is Nothing Then
					_UsrCad_cgr_W = TearOff.UsrCad_cgr
				End If
				Return _UsrCad_cgr_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cgr() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataCad_cgr_W Is Nothing Then
					_DataCad_cgr_W = TearOff.DataCad_cgr
				End If
				Return _DataCad_cgr_W
			End Get
		End Property

		Public ReadOnly Property CodPastaGer_cgr() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CodPastaGer_cgr_W Is Nothing Then
					_CodPastaGer_cgr_W = TearOff.CodPastaGer_cgr
				End If
				Return _CodPastaGer_cgr_W
			End Get
		End Property

		Public ReadOnly Property IntExtPastaGer_cgr() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _IntExtPastaGer_cgr_W Is Nothing Then
					_IntExtPastaGer_cgr_W = TearOff.IntExtPastaGer_cgr
				End If
				Return _IntExtPastaGer_cgr_W
			End Get
		End Property

		Public ReadOnly Property AtInat_cgr() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _AtInat_cgr_W Is Nothing Then
					_AtInat_cgr_W = TearOff.AtInat_cgr
				End If
				Return _AtInat_cgr_W
			End Get
		End Property

		Private _Num_cgr_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ClausulaSql_cgr_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Descr_cgr_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _IntExt_cgr_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsrCad_cgr_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DataCad_cgr_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CodPastaGer_cgr_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _IntExtPastaGer_cgr_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _AtInat_cgr_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' Clears both the cached parameters and the query's where list. Clearing only one would
        ''' leave cached objects the query no longer holds, or query conditions that no property
        ''' returns.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_cgr_W = Nothing
            _ClausulaSql_cgr_W = Nothing
            _Descr_cgr_W = Nothing
            _IntExt_cgr_W = Nothing
            _UsrCad_cgr_W = Nothing
            _DataCad_cgr_W = Nothing
            _CodPastaGer_cgr_W = Nothing
            _IntExtPastaGer_cgr_W = Nothing
            _AtInat_cgr_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

		''' <summary>
		''' Typed as BusinessEntity because the clause needs only its Query and QuerySource.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter = Nothing
	End Class
	#End Region	

	#Region "AggregateClause"
    ''' <summary>
    ''' Same caching scheme as WhereClause, but for aggregate parameters. These are added with
    ''' AddAggregateParameter and take no operand or table name.
    ''' </summary>
    <ComVisible(false)> _
	Public class AggregateClause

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

		#Region "AggregateParameter TearOff's"
		<ComVisible(false)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Num_cgr() As Talledex.UAU.DAL.AggregateParameter
				Get
                    ' Every read creates and registers a new AggregateParameter. The cached
                    ' properties of AggregateClause are what prevent duplicates.
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_cgr, Parameters.Num_cgr)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ClausulaSql_cgr() As Talledex.UAU.DAL.AggregateParameter
				Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ClausulaSql_cgr, Parameters.ClausulaSql_cgr)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Descr_cgr() As Talledex.UAU.DAL.AggregateParameter
				Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Descr_cgr, Parameters.Descr_cgr)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property IntExt_cgr() As Talledex.UAU.DAL.AggregateParameter
				Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.IntExt_cgr, Parameters.IntExt_cgr)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property UsrCad_cgr() As Talledex.UAU.DAL.AggregateParameter
				Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrCad_cgr, Parameters.UsrCad_cgr)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataCad_cgr() As Talledex.UAU.DAL.AggregateParameter
				Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataCad_cgr, Parameters.DataCad_cgr)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodPastaGer_cgr() As Talledex.UAU.DAL.AggregateParameter
				Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodPastaGer_cgr, Parameters.CodPastaGer_cgr)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property IntExtPastaGer_cgr() As Talledex.UAU.DAL.AggregateParameter
				Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.IntExtPastaGer_cgr, Parameters.IntExtPastaGer_cgr)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property AtInat_cgr() As Talledex.UAU.DAL.AggregateParameter
				Get
                    Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.AtInat_cgr, Parameters.AtInat_cgr)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The cached fields end in _W, as in WhereClause, although they hold aggregate parameters.
		''' </summary>
		Public ReadOnly Property Num_cgr() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Num_cgr_W Is Nothing Then
					_Num_cgr_W = TearOff.Num_cgr
				End If
				Return _Num_cgr_W
			End Get
		End Property

		Public ReadOnly Property ClausulaSql_cgr() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _ClausulaSql_cgr_W Is Nothing Then
					_ClausulaSql_cgr_W = TearOff.ClausulaSql_cgr
				End If
				Return _ClausulaSql_cgr_W
			End Get
		End Property

		Public ReadOnly Property Descr_cgr() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Descr_cgr_W Is Nothing Then
					_Descr_cgr_W = TearOff.Descr_cgr
				End If
				Return _Descr_cgr_W
			End Get
		End Property

		Public ReadOnly Property IntExt_cgr() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _IntExt_cgr_W Is Nothing Then
					_IntExt_cgr_W = TearOff.IntExt_cgr
				End If
				Return _IntExt_cgr_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cgr() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _UsrCad_cgr_W Is Nothing Then
					_UsrCad_cgr_W = TearOff.UsrCad_cgr
				End If
				Return _UsrCad_cgr_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cgr() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DataCad_cgr_W Is Nothing Then
					_DataCad_cgr_W = TearOff.DataCad_cgr
				End If
				Return _DataCad_cgr_W
			End Get
		End Property

		Public ReadOnly Property CodPastaGer_cgr() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CodPastaGer_cgr_W Is Nothing Then
					_CodPastaGer_cgr_W = TearOff.CodPastaGer_cgr
				End If
				Return _CodPastaGer_cgr_W
			End Get
		End Property

		Public ReadOnly Property IntExtPastaGer_cgr() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _IntExtPastaGer_cgr_W Is Nothing Then
					_IntExtPastaGer_cgr_W = TearOff.IntExtPastaGer_cgr
				End If
				Return _IntExtPastaGer_cgr_W
			End Get
		End Property

		Public ReadOnly Property AtInat_cgr() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _AtInat_cgr_W Is Nothing Then
					_AtInat_cgr_W = TearOff.AtInat_cgr
				End If
				Return _AtInat_cgr_W
			End Get
		End Property

		Private _Num_cgr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _ClausulaSql_cgr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Descr_cgr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _IntExt_cgr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _UsrCad_cgr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DataCad_cgr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _CodPastaGer_cgr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _IntExtPastaGer_cgr_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _AtInat_cgr_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from the query, so the next
        ''' property read registers a fresh one.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_cgr_W = Nothing
            _ClausulaSql_cgr_W = Nothing
            _Descr_cgr_W = Nothing
            _IntExt_cgr_W = Nothing
            _UsrCad_cgr_W = Nothing
            _DataCad_cgr_W = Nothing
            _CodPastaGer_cgr_W = Nothing
            _IntExtPastaGer_cgr_W = Nothing
            _AtInat_cgr_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

		Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter = Nothing
	End Class
	#End Region	

	#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter. Conditions live in that parameter's JoinConditions dictionary,
    ''' keyed by column, so a column gets at most one condition however many wrappers are created
    ''' for the same join.
    ''' </summary>
    <ComVisible(false)> _
	Public class JoinClause

        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off receives the JoinParameter itself, not this wrapper, so it
					' works directly on the shared dictionary.
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "JoinParameter TearOff's"
		<ComVisible(false)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Num_cgr() As Talledex.UAU.DAL.JoinCondition
				Get
                    ' Looks up the column name first, so repeated reads return the existing
                    ' condition instead of adding a second one.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_cgr) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Num_cgr)
                    Else
                        ' New conditions use Equal, an empty string, False and Nothing for the
                        ' other arguments, and name ConsultaGeral as the table.
                        Dim condicao As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_cgr, _ConsultaGeral.Parameters.Num_cgr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConsultaGeral")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
			End Property

			Public ReadOnly Property ClausulaSql_cgr() As Talledex.UAU.DAL.JoinCondition
				Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ClausulaSql_cgr) Then
                        Return _clause.JoinConditions.Item(ColumnNames.ClausulaSql_cgr)
                    Else
                        Dim condicao As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.ClausulaSql_cgr, _ConsultaGeral.Parameters.ClausulaSql_cgr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConsultaGeral")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
			End Property

			Public ReadOnly Property Descr_cgr() As Talledex.UAU.DAL.JoinCondition
				Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descr_cgr) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Descr_cgr)
                    Else
                        Dim condicao As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Descr_cgr, _ConsultaGeral.Parameters.Descr_cgr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConsultaGeral")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
			End Property

			Public ReadOnly Property IntExt_cgr() As Talledex.UAU.DAL.JoinCondition
				Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.IntExt_cgr) Then
                        Return _clause.JoinConditions.Item(ColumnNames.IntExt_cgr)
                    Else
                        Dim condicao As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.IntExt_cgr, _ConsultaGeral.Parameters.IntExt_cgr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConsultaGeral")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
			End Property

			Public ReadOnly Property UsrCad_cgr() As Talledex.UAU.DAL.JoinCondition
				Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cgr) Then
                        Return _clause.JoinConditions.Item(ColumnNames.UsrCad_cgr)
                    Else
                        Dim condicao As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrCad_cgr, _ConsultaGeral.Parameters.UsrCad_cgr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConsultaGeral")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
			End Property

			Public ReadOnly Property DataCad_cgr() As Talledex.UAU.DAL.JoinCondition
				Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cgr) Then
                        Return _clause.JoinConditions.Item(ColumnNames.DataCad_cgr)
                    Else
                        Dim condicao As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataCad_cgr, _ConsultaGeral.Parameters.DataCad_cgr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConsultaGeral")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
			End Property

			Public ReadOnly Property CodPastaGer_cgr() As Talledex.UAU.DAL.JoinCondition
				Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodPastaGer_cgr) Then
                        Return _clause.JoinConditions.Item(ColumnNames.CodPastaGer_cgr)
                    Else
                        Dim condicao As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodPastaGer_cgr, _ConsultaGeral.Parameters.CodPastaGer_cgr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConsultaGeral")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
			End Property

			Public ReadOnly Property IntExtPastaGer_cgr() As Talledex.UAU.DAL.JoinCondition
				Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.IntExtPastaGer_cgr) Then
                        Return _clause.JoinConditions.Item(ColumnNames.IntExtPastaGer_cgr)
                    Else
                        Dim condicao As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.IntExtPastaGer_cgr, _ConsultaGeral.Parameters.IntExtPastaGer_cgr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConsultaGeral")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
			End Property

			Public ReadOnly Property AtInat_cgr() As Talledex.UAU.DAL.JoinCondition
				Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_cgr) Then
                        Return _clause.JoinConditions.Item(ColumnNames.AtInat_cgr)
                    Else
                        Dim condicao As Talledex.UAU.DAL.JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnNames.AtInat_cgr, _ConsultaGeral.Parameters.AtInat_cgr, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ConsultaGeral")
                        _clause.AddJoinCondition(condicao)
                        Return condicao
                    End If
                End Get
			End Property


			Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class
		#End Region	

        ''' <summary>
        ''' Forwards to the JoinParameter, so the result columns are kept there and not in this
        ''' wrapper.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)

            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            Me._joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Clears the dictionary and every cached _J field together. A cached field left set would
        ''' keep returning a condition the join no longer contains.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            Me._joinparameter.JoinConditions.Clear()
            Me._Num_cgr_J = Nothing
            Me._ClausulaSql_cgr_J = Nothing
            Me._Descr_cgr_J = Nothing
            Me._IntExt_cgr_J = Nothing
            Me._UsrCad_cgr_J = Nothing
            Me._DataCad_cgr_J = Nothing
            Me._CodPastaGer_cgr_J = Nothing
            Me._IntExtPastaGer_cgr_J = Nothing
            Me._AtInat_cgr_J = Nothing

        End Sub


		''' <summary>
		''' Caches the condition in this wrapper. Because JoinsProxy.Item builds a new wrapper on
		''' each call, the cache lasts only while the caller keeps this wrapper, whereas the
		''' dictionary persists.
		''' </summary>
		Public ReadOnly Property Num_cgr() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Num_cgr_J Is Nothing Then
					_Num_cgr_J = TearOff.Num_cgr
				End If
				Return _Num_cgr_J
			End Get
		End Property

		Public ReadOnly Property ClausulaSql_cgr() As Talledex.UAU.DAL.JoinCondition
			Get
				If _ClausulaSql_cgr_J Is Nothing Then
					_ClausulaSql_cgr_J = TearOff.ClausulaSql_cgr
				End If
				Return _ClausulaSql_cgr_J
			End Get
		End Property

		Public ReadOnly Property Descr_cgr() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Descr_cgr_J Is Nothing Then
					_Descr_cgr_J = TearOff.Descr_cgr
				End If
				Return _Descr_cgr_J
			End Get
		End Property

		Public ReadOnly Property IntExt_cgr() As Talledex.UAU.DAL.JoinCondition
			Get
				If _IntExt_cgr_J Is Nothing Then
					_IntExt_cgr_J = TearOff.IntExt_cgr
				End If
				Return _IntExt_cgr_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_cgr() As Talledex.UAU.DAL.JoinCondition
			Get
				If _UsrCad_cgr_J Is Nothing Then
					_UsrCad_cgr_J = TearOff.UsrCad_cgr
				End If
				Return _UsrCad_cgr_J
			End Get
		End Property

		Public ReadOnly Property DataCad_cgr() As Talledex.UAU.DAL.JoinCondition
			Get
				If _DataCad_cgr_J Is Nothing Then
					_DataCad_cgr_J = TearOff.DataCad_cgr
				End If
				Return _DataCad_cgr_J
			End Get
		End Property

		Public ReadOnly Property CodPastaGer_cgr() As Talledex.UAU.DAL.JoinCondition
			Get
				If _CodPastaGer_cgr_J Is Nothing Then
					_CodPastaGer_cgr_J = TearOff.CodPastaGer_cgr
				End If
				Return _CodPastaGer_cgr_J
			End Get
		End Property

		Public ReadOnly Property IntExtPastaGer_cgr() As Talledex.UAU.DAL.JoinCondition
			Get
				If _IntExtPastaGer_cgr_J Is Nothing Then
					_IntExtPastaGer_cgr_J = TearOff.IntExtPastaGer_cgr
				End If
				Return _IntExtPastaGer_cgr_J
			End Get
		End Property

		Public ReadOnly Property AtInat_cgr() As Talledex.UAU.DAL.JoinCondition
			Get
				If _AtInat_cgr_J Is Nothing Then
					_AtInat_cgr_J = TearOff.AtInat_cgr
				End If
				Return _AtInat_cgr_J
			End Get
		End Property

		Private _Num_cgr_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _ClausulaSql_cgr_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Descr_cgr_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _IntExt_cgr_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrCad_cgr_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataCad_cgr_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _CodPastaGer_cgr_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _IntExtPastaGer_cgr_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _AtInat_cgr_J As Talledex.UAU.DAL.JoinCondition = Nothing

		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter = Nothing

		''' <summary>
		''' Returns the condition for the given column, and creates it only when its key is absent.
		''' The key depends on FromJoinClause, as traced below.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand=Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

			Dim strKeyJoinCondition As String 

			' With Parameters.Num_cgr and no FromJoinClause, the key is Num_cgr, the same key the
			' tear-off uses, so both routes return one shared condition. With a FromJoinClause
			' whose alias is cg, the key is [cg].[Num_cgr].
			If FromJoinClause Is Nothing Then
				strKeyJoinCondition = ColumnParameter.Name.Replace("@", "")
			Else
				strKeyJoinCondition = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(strKeyJoinCondition) Then
				' Assigning to the function name sets the return value, and execution continues to
				' End Function.
				AddJoinCondition = Me._joinparameter.JoinConditions.Item(strKeyJoinCondition)
			Else
				' Unlike the tear-off, this passes Nothing as the last argument instead of
				' ConsultaGeral.
				AddJoinCondition = new Talledex.UAU.DAL.JoinCondition(strKeyJoinCondition, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(AddJoinCondition)
			End If

		End Function

    End Class
    #End Region

    ''' <summary>
    ''' Shadows the base Item, so callers get a JoinClause wrapper for a registered alias, or
    ''' Nothing when the alias is not in the list.
    ''' </summary>
    <ComVisible(false)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    ' A new wrapper on each call. State that must persist lives in the underlying
                    ' JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get

        End Property

    End Class


End Class
