' Maps one database table, named by QuerySource, to an entity built on SqlClientEntity, with a
' four-column composite key (one date and three integer columns) and three more columns. Typed
' properties read and write the current row through the base class. The string-typed s_ twins map
' an empty string to a database null. The load methods and the insert, update and delete builders
' take SQL parameters from the nested Parameters class and the key predicate from
' GetWherePrimaryKey. AddNew, Insert, Alter and Delete validate Info objects and keep the loaded
' recordset in step, and nested Where, Aggregate and Join helpers register conditions lazily with
' the base Query object.
Imports System

Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports System.Data.OleDb
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Declared MustInherit, so it is used through a derived class; the object Delete overload itself
''' constructs LicFuncPerdaAqFerias.
''' </summary>
Public MustInherit Class _LicFuncPerdaAqFerias
	Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Every SQL string in this class is built from QuerySource, so it is assigned here before any
    ''' load or command can be requested.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "LicFuncPerdaAqFerias"
    End Sub

	''' <summary>
	''' Adds an empty row with no validation; the Info overload further down validates first and
	''' then fills every column.
	''' </summary>
	Public Overrides Sub AddNew()
        MyBase.AddNew

	End Sub

	Public Function LoadAll() As Boolean

		Dim listaParametros As ListDictionary = Nothing

		' The parameter list is Nothing because this statement has no placeholders to bind.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the rows that match all four key values. Parameters go into the list in NumCapRH,
	''' NumLF, NumMot, DataAnoAq order, and that list drives both the declaration text and the
	''' values passed to LoadFromSql.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(DataAnoAq_LfPAqF As System.DateTime, NumCapRH_LfPAqF As System.Int32, NumLF_LfPAqF As System.Int16, NumMot_LfPAqF As System.Int32) As Boolean

		Dim listaParametros As ListDictionary = New ListDictionary()
		Dim wParam As String = ""
		listaParametros.Add(_LicFuncPerdaAqFerias.Parameters.NumCapRH_LfPAqF, NumCapRH_LfPAqF)
		listaParametros.Add(_LicFuncPerdaAqFerias.Parameters.NumLF_LfPAqF, NumLF_LfPAqF)
		listaParametros.Add(_LicFuncPerdaAqFerias.Parameters.NumMot_LfPAqF, NumMot_LfPAqF)
		listaParametros.Add(_LicFuncPerdaAqFerias.Parameters.DataAnoAq_LfPAqF, DataAnoAq_LfPAqF)
		' The declaration prefix built from the list sits at the start of the text, ahead of the
		' SELECT.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		' wParam is still empty at this point, so the text so far ends in "WHERE "; the key
		' predicate is joined on in the LoadFromSql call below.
		strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wParam
		' GetWherePrimaryKey supplies the key predicate text, which must come after the
		' declarations and the SELECT.
		wParam = Me.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSQL + wParam, listaParametros, CommandTypeEnum.adCmdText)

	End Function

    ''' <summary>
    ''' Created on the first call and reused after that, so every caller of ColumnNamesCOM on one
    ''' entity gets the same object.
    ''' </summary>
    Private _columnNamesCOM As LicFuncPerdaAqFeriasColumnNames
	Public Function ColumnNamesCOM() As LicFuncPerdaAqFeriasColumnNames

		If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New LicFuncPerdaAqFeriasColumnNames
		End If
		Return _columnNamesCOM

	End Function

	''' <summary>
	''' Each typed property passes its cached Field slot from fields, together with the column name,
	''' to GetField. It then converts through the matching base getter or setter. The same pattern
	''' repeats for all seven columns.
	''' </summary>
	Public Overridable Property NumCapRH_LfPAqF As Integer 

		Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCapRH_LfPAqF, ColumnNames.NumCapRH_LfPAqF))
		End Get
		Set (Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumCapRH_LfPAqF, ColumnNames.NumCapRH_LfPAqF), Value)
		End Set
	End Property
	Public Overridable Property NumLF_LfPAqF As Short 

		Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.NumLF_LfPAqF, ColumnNames.NumLF_LfPAqF))
		End Get
		Set (Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.NumLF_LfPAqF, ColumnNames.NumLF_LfPAqF), Value)
		End Set
	End Property
	Public Overridable Property NumMot_LfPAqF As Integer 

		Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumMot_LfPAqF, ColumnNames.NumMot_LfPAqF))
		End Get
		Set (Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumMot_LfPAqF, ColumnNames.NumMot_LfPAqF), Value)
		End Set
	End Property
	Public Overridable Property DataAnoAq_LfPAqF As System.DateTime 

		Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAnoAq_LfPAqF, ColumnNames.DataAnoAq_LfPAqF))
		End Get
		Set (Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAnoAq_LfPAqF, ColumnNames.DataAnoAq_LfPAqF), Value)
		End Set
	End Property
	Public Overridable Property DtBaseFeriasAnt_LfPAqF As System.DateTime 

		Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtBaseFeriasAnt_LfPAqF, ColumnNames.DtBaseFeriasAnt_LfPAqF))
		End Get
		Set (Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtBaseFeriasAnt_LfPAqF, ColumnNames.DtBaseFeriasAnt_LfPAqF), Value)
		End Set
	End Property
	Public Overridable Property DataCad_LfPAqF As System.DateTime 

		Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_LfPAqF, ColumnNames.DataCad_LfPAqF))
		End Get
		Set (Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_LfPAqF, ColumnNames.DataCad_LfPAqF), Value)
		End Set
	End Property
	Public Overridable Property UsrCad_LfPAqF As System.String 
		Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_LfPAqF, ColumnNames.UsrCad_LfPAqF))

		End Get
		Set (Value As System.String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_LfPAqF, ColumnNames.UsrCad_LfPAqF), Value)

		End Set
	End Property


    ''' <summary>
    ''' String twin of the typed property. A null column reads back as an empty string, and
    ''' assigning an empty string sets the column to null rather than parsing it. Any other text is
    ''' parsed by SetIntegerAsString and stored through NumCapRH_LfPAqF, so it takes the same field
    ''' path as the typed setter. The six s_ properties below follow the same rule.
    ''' </summary>
    Public Overridable Property s_NumCapRH_LfPAqF As String
		Get
            ' The null check runs first, so the converter is only reached for a column that holds
            ' a value.
            If IsColumnNull(ColumnNames.NumCapRH_LfPAqF) Then
				Return String.Empty
			Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCapRH_LfPAqF, ColumnNames.NumCapRH_LfPAqF))
			End If
		End Get
		Set (Value As String)
			If String.Empty = value
                Me.SetColumnNull(ColumnNames.NumCapRH_LfPAqF)
			Else
                Me.NumCapRH_LfPAqF = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
    Public Overridable Property s_NumLF_LfPAqF As String
		Get
            If IsColumnNull(ColumnNames.NumLF_LfPAqF) Then
				Return String.Empty
			Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumLF_LfPAqF, ColumnNames.NumLF_LfPAqF))
			End If
		End Get
		Set (Value As String)
			If String.Empty = value
                Me.SetColumnNull(ColumnNames.NumLF_LfPAqF)
			Else
                Me.NumLF_LfPAqF = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
    Public Overridable Property s_NumMot_LfPAqF As String
		Get
            If IsColumnNull(ColumnNames.NumMot_LfPAqF) Then
				Return String.Empty
			Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumMot_LfPAqF, ColumnNames.NumMot_LfPAqF))
			End If
		End Get
		Set (Value As String)
			If String.Empty = value
                Me.SetColumnNull(ColumnNames.NumMot_LfPAqF)
			Else
                Me.NumMot_LfPAqF = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
    Public Overridable Property s_DataAnoAq_LfPAqF As String
		Get
            If IsColumnNull(ColumnNames.DataAnoAq_LfPAqF) Then
				Return String.Empty
			Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAnoAq_LfPAqF, ColumnNames.DataAnoAq_LfPAqF))
			End If
		End Get
		Set (Value As String)
			If String.Empty = value
                Me.SetColumnNull(ColumnNames.DataAnoAq_LfPAqF)
			Else
                Me.DataAnoAq_LfPAqF = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
    Public Overridable Property s_DtBaseFeriasAnt_LfPAqF As String
		Get
            If IsColumnNull(ColumnNames.DtBaseFeriasAnt_LfPAqF) Then
				Return String.Empty
			Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtBaseFeriasAnt_LfPAqF, ColumnNames.DtBaseFeriasAnt_LfPAqF))
			End If
		End Get
		Set (Value As String)
			If String.Empty = value
                Me.SetColumnNull(ColumnNames.DtBaseFeriasAnt_LfPAqF)
			Else
                Me.DtBaseFeriasAnt_LfPAqF = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
    Public Overridable Property s_DataCad_LfPAqF As String
		Get
            If IsColumnNull(ColumnNames.DataCad_LfPAqF) Then
				Return String.Empty
			Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_LfPAqF, ColumnNames.DataCad_LfPAqF))
			End If
		End Get
		Set (Value As String)
			If String.Empty = value
                Me.SetColumnNull(ColumnNames.DataCad_LfPAqF)
			Else
                Me.DataCad_LfPAqF = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
    ''' <summary>
    ''' For this string column an empty string can never be stored through the twin: it always
    ''' becomes null, so text round-trips only when it is non-empty.
    ''' </summary>
    Public Overridable Property s_UsrCad_LfPAqF As String
		Get
            If IsColumnNull(ColumnNames.UsrCad_LfPAqF) Then
				Return String.Empty
			Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_LfPAqF, ColumnNames.UsrCad_LfPAqF))
			End If
		End Get
		Set (Value As String)
			If String.Empty = value
                Me.SetColumnNull(ColumnNames.UsrCad_LfPAqF)
			Else
                Me.UsrCad_LfPAqF = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


    ''' <summary>
    ''' Built on first access and kept for the life of the entity. WhereClauseReset clears the
    ''' parameters this object caches, but the clause object itself stays.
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
    ''' Same lazy, per-entity creation as Where, for aggregate parameters; AggregateClauseReset
    ''' clears its caches without replacing this object.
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
	''' Builds a parameterized INSERT over all seven columns. Column names come from the parameter
	''' names with "@" removed, and each column gets a positional "?" placeholder, so the column
	''' order follows the append order in CreateParameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

	    Dim cmd As Command = New CommandClass()

        Dim p As Parameter
        Dim pName As StringBuilder = New StringBuilder()
        Dim pNameParam As StringBuilder = New StringBuilder()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)

		
		' For the first parameter, "@NumCapRH_LfPAqF", this appends "[NumCapRH_LfPAqF]," to one
		' builder and "?," to the other; after seven passes both builders end in a comma.
		For Each p In cmd.Parameters
            pName.Append("[")
			pName.Append(p.Name.Replace("@", ""))
			pName.Append("],")
			pNameParam.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. CreateParameters always appends seven
		' parameters, so neither builder is empty and the length passed never goes negative. The
		' result reads INSERT INTO [table] ([NumCapRH_LfPAqF],...,[UsrCad_LfPAqF]) VALUES
		' (?,?,?,?,?,?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                                            Me.QuerySource, pName.ToString(0, pName.Length - 1), pNameParam.ToString(0, pNameParam.Length - 1))
		
		Return cmd
	
	End Function	

	''' <summary>
	''' Builds the UPDATE command from all seven parameters.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
    	Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)


		' GetSQLUpdate derives the statement text from the parameter collection, so it must run
		' after CreateParameters has filled it.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function	
	
	''' <summary>
	''' Builds the DELETE with only the four key parameters. CriaDeclaracaoParametros starts
	''' CommandText with a declaration prefix for them, and the DELETE with its key predicate is
	''' then appended with +=. Swapping these two assignments would overwrite the statement.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim cmd As Command = New CommandClass()
		Cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_LicFuncPerdaAqFerias.Parameters.NumCapRH_LfPAqF)
		cmd.Parameters.Append(_LicFuncPerdaAqFerias.Parameters.NumLF_LfPAqF)
		cmd.Parameters.Append(_LicFuncPerdaAqFerias.Parameters.NumMot_LfPAqF)
		cmd.Parameters.Append(_LicFuncPerdaAqFerias.Parameters.DataAnoAq_LfPAqF)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText +=	"DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
	
		Return cmd
	
	End Function	

	''' <summary>
	''' Shared by the insert and update builders. The append order (the four key columns first, then
	''' the other three) fixes both the INSERT column list and the position of each "?" placeholder.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)
		
		cmd.Parameters.Append(_LicFuncPerdaAqFerias.Parameters.NumCapRH_LfPAqF)
		cmd.Parameters.Append(_LicFuncPerdaAqFerias.Parameters.NumLF_LfPAqF)
		cmd.Parameters.Append(_LicFuncPerdaAqFerias.Parameters.NumMot_LfPAqF)
		cmd.Parameters.Append(_LicFuncPerdaAqFerias.Parameters.DataAnoAq_LfPAqF)
		cmd.Parameters.Append(_LicFuncPerdaAqFerias.Parameters.DtBaseFeriasAnt_LfPAqF)
		cmd.Parameters.Append(_LicFuncPerdaAqFerias.Parameters.DataCad_LfPAqF)
		cmd.Parameters.Append(_LicFuncPerdaAqFerias.Parameters.UsrCad_LfPAqF)
	
	End Sub
	
	''' <summary>
	''' Names the four key columns for the base class. They are the same columns bound by
	''' LoadByPrimaryKey and the delete command, listed here with DataAnoAq_LfPAqF first.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
   		Return New String(){"DataAnoAq_LfPAqF", "NumCapRH_LfPAqF", "NumLF_LfPAqF", "NumMot_LfPAqF"}
    End Function

	''' <summary>
	''' Positions the cursor on the zero-based row Index by stepping forward from the start. An
	''' index at or beyond RowCount steps through all RowCount rows and ends on the last row. Zero
	''' or a negative index stays on the first row. For example, Index 2 calls MoveNext twice and
	''' lands on the third row.
	''' </summary>
	Public Sub Item(Index As Int32)

		' The loop below runs MoveNext RowCount - 1 times.
		If index >= RowCount
		
			Rewind()

			For i As Integer = 0 To RowCount - 2

				MoveNext()

			Next
			
			Return
		
		End If
	
		If index <= 0
		
			Rewind()
			
			Return
			
		End If
		
		Rewind()

		For i As Integer = 0 To Index - 1

			MoveNext()

		Next
	
	
	End Sub

    ''' <summary>
    ''' The proxy is created and handed to Query.SetJoins together on first read, and _joins is
    ''' never reset here, so the query receives it only once per entity.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy

        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Registering right after creation means any join added through the proxy is
                ' already visible to the query.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property


	''' <summary>
	''' Single validation entry point for AddNew, Insert and Alter; it delegates to
	''' ValidaDadosNotNull. The bare Throw in each Catch in this class rethrows the same exception
	''' and keeps its original stack trace.
	''' </summary>
	Private Sub ValidaDados(objLicFuncPerdaAqFeriasInfo As LicFuncPerdaAqFeriasInfo)
		try 
		 
		ValidaDadosNotNull(objLicFuncPerdaAqFeriasInfo)
		
		Catch Exc as Exception
			Throw
		End Try
	End Sub

    Private Sub ValidaDELETE(DataAnoAq_LfPAqF As System.DateTime, NumCapRH_LfPAqF As System.Int32, NumLF_LfPAqF As System.Int16, NumMot_LfPAqF As System.Int32)
    End Sub
    	
    ''' <summary>
    ''' Gathers the name of each missing required value into one comma-separated list and throws
    ''' only once at the end, so a single call reports every missing field. The integer key columns
    ''' are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objLicFuncPerdaAqFeriasInfo As LicFuncPerdaAqFeriasInfo)
		Dim PropriedadesInvalidas As String = ""

		Try
		
			' Each of the three date columns counts as missing when it equals the value CDate
			' produces from this literal.
			If objLicFuncPerdaAqFeriasInfo.DataAnoAq_LfPAqF = CDate("#12:00:00 AM#")
                PropriedadesInvalidas &= "DataAnoAq_LfPAqF,"
			End If
			
			If objLicFuncPerdaAqFeriasInfo.DtBaseFeriasAnt_LfPAqF = CDate("#12:00:00 AM#")
                PropriedadesInvalidas &= "DtBaseFeriasAnt_LfPAqF,"
			End If
			
			If objLicFuncPerdaAqFeriasInfo.DataCad_LfPAqF = CDate("#12:00:00 AM#")
                PropriedadesInvalidas &= "DataCad_LfPAqF,"
			End If
			
			' UsrCad_LfPAqF counts as missing only when it is Nothing, so an empty string passes
			' this check.
			If objLicFuncPerdaAqFeriasInfo.UsrCad_LfPAqF Is Nothing
                PropriedadesInvalidas &= "UsrCad_LfPAqF,"
			End If
			
			' Example: with DataCad_LfPAqF unset and UsrCad_LfPAqF Nothing, the list is
			' "DataCad_LfPAqF,UsrCad_LfPAqF,", trailing comma kept, and that string goes to
			' ExceptionValoresInvalidos.
			If PropriedadesInvalidas <> "" Then
            	Throw New ExceptionValoresInvalidos("", PropriedadesInvalidas)
			End If
			
		Catch Exc as Exception
			Throw
		End Try
	End Sub	
	
    ''' <summary>
    ''' After validation, either adds a row to the loaded recordset or writes over an existing one.
    ''' With zero rows loaded no search happens and a row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objLicFuncPerdaAqFeriasInfo As LicFuncPerdaAqFeriasInfo)
		Try 
			
			ValidaDados(objLicFuncPerdaAqFeriasInfo)

			' When rows are loaded, FindByPrimaryKey searches them for the Info object's key
			' before anything is written.
			If Not Me.RowCount = 0 Then
            	Me.FindByPrimaryKey(objLicFuncPerdaAqFeriasInfo)
			
				' EOF after the search means no row carries this key, so only then is a new row
				' added. Otherwise the assignments below write to whatever row the search left
				' current.
				If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
			Else
                MyBase.AddNew()
            End If

        ' All seven columns are copied, key included, so on a found row the key is rewritten with
        ' the same values that located it.
        Me.NumCapRH_LfPAqF = objLicFuncPerdaAqFeriasInfo.NumCapRH_LfPAqF
        Me.NumLF_LfPAqF = objLicFuncPerdaAqFeriasInfo.NumLF_LfPAqF
        Me.NumMot_LfPAqF = objLicFuncPerdaAqFeriasInfo.NumMot_LfPAqF
        Me.DataAnoAq_LfPAqF = objLicFuncPerdaAqFeriasInfo.DataAnoAq_LfPAqF
        Me.DtBaseFeriasAnt_LfPAqF = objLicFuncPerdaAqFeriasInfo.DtBaseFeriasAnt_LfPAqF
        Me.DataCad_LfPAqF = objLicFuncPerdaAqFeriasInfo.DataCad_LfPAqF
        Me.UsrCad_LfPAqF = objLicFuncPerdaAqFeriasInfo.UsrCad_LfPAqF
        
        Catch Exc as Exception
			Throw
		End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so an object with missing required values stops here
    ''' with ExceptionValoresInvalidos.
    ''' </summary>
    Public Sub Insert(objLicFuncPerdaAqFeriasInfo As LicFuncPerdaAqFeriasInfo)
		Try

			ValidaDados(objLicFuncPerdaAqFeriasInfo)			
			
			MyBase.Insert(objLicFuncPerdaAqFeriasInfo)
			
		Catch Exc as Exception
			Throw
		End Try
	End Sub

    ''' <summary>
    ''' Same order as Insert: validate first, then hand the object to the base Alter.
    ''' </summary>
    Public Sub Alter(objLicFuncPerdaAqFeriasInfo As LicFuncPerdaAqFeriasInfo)
		Try
			ValidaDados(objLicFuncPerdaAqFeriasInfo)
			MyBase.Alter(objLicFuncPerdaAqFeriasInfo)
		Catch Exc as Exception
			Throw
		End Try
	End Sub

    ''' <summary>
    ''' Convenience overload. It fills a new Info object with only the four key values and hands it
    ''' to the object overload; the other fields keep their defaults.
    ''' </summary>
    Public Sub Delete(DataAnoAq_LfPAqF As System.DateTime, NumCapRH_LfPAqF As System.Int32, NumLF_LfPAqF As System.Int16, NumMot_LfPAqF As System.Int32)
        Try
            ValidaDELETE(DataAnoAq_LfPAqF, NumCapRH_LfPAqF, NumLF_LfPAqF, NumMot_LfPAqF)
            Dim obj As LicFuncPerdaAqFeriasInfo = New LicFuncPerdaAqFeriasInfo()
            obj.NumCapRH_LfPAqF = NumCapRH_LfPAqF
            obj.NumLF_LfPAqF = NumLF_LfPAqF
            obj.NumMot_LfPAqF = NumMot_LfPAqF
            obj.DataAnoAq_LfPAqF = DataAnoAq_LfPAqF
            Me.Delete(obj)

        Catch Exc as Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first, then removes the same row from the loaded recordset so
    ''' the in-memory rows match.
    ''' </summary>
    Public Sub Delete(objLicFuncPerdaAqFeriasInfo As LicFuncPerdaAqFeriasInfo)
		Dim CurrLicFuncPerdaAqFerias As LicFuncPerdaAqFerias
		CurrLicFuncPerdaAqFerias = new LicFuncPerdaAqFerias()
		Try
		
			ValidaDELETE(objLicFuncPerdaAqFeriasInfo.DataAnoAq_LfPAqF, objLicFuncPerdaAqFeriasInfo.NumCapRH_LfPAqF, objLicFuncPerdaAqFeriasInfo.NumLF_LfPAqF, objLicFuncPerdaAqFeriasInfo.NumMot_LfPAqF)
			
			MyBase.Delete(objLicFuncPerdaAqFeriasInfo)
			
			' With no rows loaded there is nothing to remove locally, so only the base delete
			' runs.
			If Not Me.RowCount = 0
		
                ' Position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' restored at the end. The caller's view therefore comes back as it was, apart
                ' from the removed row.
                Me.ArmazenarPosicaoEFiltro
	
                ' A separate key-only Info object is used for the search.
                Dim objLicFuncPerdaAqFerias As LicFuncPerdaAqFeriasInfo = New LicFuncPerdaAqFeriasInfo()
                objLicFuncPerdaAqFerias.NumCapRH_LfPAqF = objLicFuncPerdaAqFeriasInfo.NumCapRH_LfPAqF
                objLicFuncPerdaAqFerias.NumLF_LfPAqF = objLicFuncPerdaAqFeriasInfo.NumLF_LfPAqF
                objLicFuncPerdaAqFerias.NumMot_LfPAqF = objLicFuncPerdaAqFeriasInfo.NumMot_LfPAqF
                objLicFuncPerdaAqFerias.DataAnoAq_LfPAqF = objLicFuncPerdaAqFeriasInfo.DataAnoAq_LfPAqF

                Me.FindByPrimaryKey(objLicFuncPerdaAqFerias)
	
                ' EOF means the key is not among the loaded rows, for example because it was never
                ' loaded, and then nothing is removed locally. Otherwise the current record is
                ' deleted and AcceptChanges is applied to that same record.
                If Not CType(Me.DefaultView, RecordsetClass).EOF
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro

            End If
        	
        Catch Exc as Exception
			Throw
		End Try
	End Sub

    ''' <summary>
    ''' Copies the seven columns of the current row into a new Info object, the reverse of what the
    ''' AddNew overload does.
    ''' </summary>
    Public Function GetInfoData() As LicFuncPerdaAqFeriasInfo
    	Dim objLicFuncPerdaAqFeriasInfo As LicFuncPerdaAqFeriasInfo
    	objLicFuncPerdaAqFeriasInfo = new LicFuncPerdaAqFeriasInfo()

    	' Fields are copied only when there is a current row, that is, when the view is at
    	' neither BOF nor EOF. With no current row, the returned object keeps its default
    	' values, and callers get an object rather than Nothing.
    	If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF
	    
            objLicFuncPerdaAqFeriasInfo.NumCapRH_LfPAqF = Me.NumCapRH_LfPAqF
            objLicFuncPerdaAqFeriasInfo.NumLF_LfPAqF = Me.NumLF_LfPAqF
            objLicFuncPerdaAqFeriasInfo.NumMot_LfPAqF = Me.NumMot_LfPAqF
            objLicFuncPerdaAqFeriasInfo.DataAnoAq_LfPAqF = Me.DataAnoAq_LfPAqF
            objLicFuncPerdaAqFeriasInfo.DtBaseFeriasAnt_LfPAqF = Me.DtBaseFeriasAnt_LfPAqF
            objLicFuncPerdaAqFeriasInfo.DataCad_LfPAqF = Me.DataCad_LfPAqF
            objLicFuncPerdaAqFeriasInfo.UsrCad_LfPAqF = Me.UsrCad_LfPAqF
	End If
		
    	Return objLicFuncPerdaAqFeriasInfo
    End Function

	''' <summary>
	''' Every read of a property here calls CriaADODBAParameter with the "@"-prefixed name, the SQL
	''' type and a size. Size 0 is passed for the integer and date types and 8 for the VarChar user
	''' column. The INSERT builder and JoinClause.AddJoinCondition strip the "@" to get the bare
	''' column name.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters
		 Public Shared ReadOnly Property NumCapRH_LfPAqF As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_LfPAqF", SqlDbType.Int, 0)
			End Get
		End Property
		 Public Shared ReadOnly Property NumLF_LfPAqF As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumLF_LfPAqF", SqlDbType.SmallInt, 0)
			End Get
		End Property
		 Public Shared ReadOnly Property NumMot_LfPAqF As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumMot_LfPAqF", SqlDbType.Int, 0)
			End Get
		End Property
		 Public Shared ReadOnly Property DataAnoAq_LfPAqF As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAnoAq_LfPAqF", SqlDbType.DateTime, 0)
			End Get
		End Property
		 Public Shared ReadOnly Property DtBaseFeriasAnt_LfPAqF As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtBaseFeriasAnt_LfPAqF", SqlDbType.DateTime, 0)
			End Get
		End Property
		 Public Shared ReadOnly Property DataCad_LfPAqF As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_LfPAqF", SqlDbType.DateTime, 0)
			End Get
		End Property
		 Public Shared ReadOnly Property UsrCad_LfPAqF As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_LfPAqF", SqlDbType.VarChar, 8)
			End Get
		End Property
	End Class

    ''' <summary>
    ''' COM-exposed mirror of ColumnNames: each property returns the matching constant. This gives
    ''' COM clients the column names, since ColumnNames itself is marked ComVisible(False).
    ''' </summary>
    <Microsoft.VisualBasic.ComClass>
    Public Class LicFuncPerdaAqFeriasColumnNames

        Public Sub New () 

        End Sub

        Public ReadOnly Property NumCapRH_LfPAqF As System.String
			Get
                Return ColumnNames.NumCapRH_LfPAqF
			End Get
		End Property

        Public ReadOnly Property NumLF_LfPAqF As System.String
			Get
                Return ColumnNames.NumLF_LfPAqF
			End Get
		End Property

        Public ReadOnly Property NumMot_LfPAqF As System.String
			Get
                Return ColumnNames.NumMot_LfPAqF
			End Get
		End Property

        Public ReadOnly Property DataAnoAq_LfPAqF As System.String
			Get
                Return ColumnNames.DataAnoAq_LfPAqF
			End Get
		End Property

        Public ReadOnly Property DtBaseFeriasAnt_LfPAqF As System.String
			Get
                Return ColumnNames.DtBaseFeriasAnt_LfPAqF
			End Get
		End Property

        Public ReadOnly Property DataCad_LfPAqF As System.String
			Get
                Return ColumnNames.DataCad_LfPAqF
			End Get
		End Property

        Public ReadOnly Property UsrCad_LfPAqF As System.String
			Get
                Return ColumnNames.UsrCad_LfPAqF
			End Get
		End Property
    End Class

	''' <summary>
	''' Column-name constants used as keys by the typed properties, the null checks and the where,
	''' aggregate and join helpers; each value equals its member name.
	''' </summary>
	<ComVisible(False)>
    Public Class ColumnNames
        Public Const NumCapRH_LfPAqF As String = "NumCapRH_LfPAqF"
        Public Const NumLF_LfPAqF As String = "NumLF_LfPAqF"
        Public Const NumMot_LfPAqF As String = "NumMot_LfPAqF"
        Public Const DataAnoAq_LfPAqF As String = "DataAnoAq_LfPAqF"
        Public Const DtBaseFeriasAnt_LfPAqF As String = "DtBaseFeriasAnt_LfPAqF"
        Public Const DataCad_LfPAqF As String = "DataCad_LfPAqF"
        Public Const UsrCad_LfPAqF As String = "UsrCad_LfPAqF"
    End Class

    ''' <summary>
    ''' Holds one Field slot per column, which the typed properties pass to GetField along with the
    ''' column name.
    ''' </summary>
    Private Class MyFields
        Public Property NumCapRH_LfPAqF As UAUADODB.Field
        Public Property NumLF_LfPAqF As UAUADODB.Field
        Public Property NumMot_LfPAqF As UAUADODB.Field
        Public Property DataAnoAq_LfPAqF As UAUADODB.Field
        Public Property DtBaseFeriasAnt_LfPAqF As UAUADODB.Field
        Public Property DataCad_LfPAqF As UAUADODB.Field
        Public Property UsrCad_LfPAqF As UAUADODB.Field

    End Class

    ''' <summary>
    ''' Each entity instance gets its own MyFields when it is constructed, so field slots are not
    ''' shared between instances.
    ''' </summary>
    Private fields As MyFields = new MyFields()

    <ComVisible(False)>	
    Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)

			Me._entity = entity

		End Sub

        Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' The tear-off is created once and shared by all the column properties of this clause.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then

					_tearOff = new TearOffWhereParameter(Me)

				End If

				Return _tearOff
			End Get
		End Property

        Private _NumCapRH_LfPAqF_W As WhereParameter = Nothing
		Public ReadOnly Property NumCapRH_LfPAqF() As WhereParameter
			Get
				If _NumCapRH_LfPAqF_W Is Nothing Then
					_NumCapRH_LfPAqF_W = TearOff.NumCapRH_LfPAqF
				End If
				Return _NumCapRH_LfPAqF_W
			End Get
		End Property
		Private _NumLF_LfPAqF_W As WhereParameter = Nothing
		Public ReadOnly Property NumLF_LfPAqF() As WhereParameter
			Get
				If _NumLF_LfPAqF_W Is Nothing Then
					_NumLF_LfPAqF_W = TearOff.NumLF_LfPAqF
				End If
				Return _NumLF_LfPAqF_W
			End Get
		End Property
		Private _NumMot_LfPAqF_W As WhereParameter = Nothing
		Public ReadOnly Property NumMot_LfPAqF() As WhereParameter
			Get
				If _NumMot_LfPAqF_W Is Nothing Then
					_NumMot_LfPAqF_W = TearOff.NumMot_LfPAqF
				End If
				Return _NumMot_LfPAqF_W
			End Get
		End Property
		Private _DataAnoAq_LfPAqF_W As WhereParameter = Nothing
		Public ReadOnly Property DataAnoAq_LfPAqF() As WhereParameter
			Get
				If _DataAnoAq_LfPAqF_W Is Nothing Then
					_DataAnoAq_LfPAqF_W = TearOff.DataAnoAq_LfPAqF
				End If
				Return _DataAnoAq_LfPAqF_W
			End Get
		End Property
		Private _DtBaseFeriasAnt_LfPAqF_W As WhereParameter = Nothing
		Public ReadOnly Property DtBaseFeriasAnt_LfPAqF() As WhereParameter
			Get
				If _DtBaseFeriasAnt_LfPAqF_W Is Nothing Then
					_DtBaseFeriasAnt_LfPAqF_W = TearOff.DtBaseFeriasAnt_LfPAqF
				End If
				Return _DtBaseFeriasAnt_LfPAqF_W
			End Get
		End Property
		Private _DataCad_LfPAqF_W As WhereParameter = Nothing
		Public ReadOnly Property DataCad_LfPAqF() As WhereParameter
			Get
				If _DataCad_LfPAqF_W Is Nothing Then
					_DataCad_LfPAqF_W = TearOff.DataCad_LfPAqF
				End If
				Return _DataCad_LfPAqF_W
			End Get
		End Property
		Private _UsrCad_LfPAqF_W As WhereParameter = Nothing
		Public ReadOnly Property UsrCad_LfPAqF() As WhereParameter
			Get
				If _UsrCad_LfPAqF_W Is Nothing Then
					_UsrCad_LfPAqF_W = TearOff.UsrCad_LfPAqF
				End If
				Return _UsrCad_LfPAqF_W
			End Get
		End Property

		Private _entity	 As BusinessEntity

        ''' <summary>
        ''' Drops every cached parameter and flushes the Query's where parameters, so the next read
        ''' of a column property registers a fresh condition. If only the query were flushed, the
        ''' cached objects would still be returned without being registered again.
        ''' </summary>
        Public Sub WhereClauseReset()

		
            _NumCapRH_LfPAqF_W = Nothing
			_NumLF_LfPAqF_W = Nothing
			_NumMot_LfPAqF_W = Nothing
			_DataAnoAq_LfPAqF_W = Nothing
			_DtBaseFeriasAnt_LfPAqF_W = Nothing
			_DataCad_LfPAqF_W = Nothing
			_UsrCad_LfPAqF_W = Nothing


			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumCapRH_LfPAqF() As WhereParameter
				Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_LfPAqF, Parameters.NumCapRH_LfPAqF, WhereParameter.Operand.Equal)
					' The condition is registered under the entity's QuerySource, which ties it to
					' this table.
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumLF_LfPAqF() As WhereParameter
				Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLF_LfPAqF, Parameters.NumLF_LfPAqF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMot_LfPAqF() As WhereParameter
				Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMot_LfPAqF, Parameters.NumMot_LfPAqF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAnoAq_LfPAqF() As WhereParameter
				Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAnoAq_LfPAqF, Parameters.DataAnoAq_LfPAqF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtBaseFeriasAnt_LfPAqF() As WhereParameter
				Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtBaseFeriasAnt_LfPAqF, Parameters.DtBaseFeriasAnt_LfPAqF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_LfPAqF() As WhereParameter
				Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_LfPAqF, Parameters.DataCad_LfPAqF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_LfPAqF() As WhereParameter
				Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_LfPAqF, Parameters.UsrCad_LfPAqF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	End Class

	<ComVisible(False)>
	Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)

            Me._entity = entity

        End Sub

        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then

                    _tearOff = new TearOffAggregateParameter(Me)

                End If

                Return _tearOff
            End Get
        End Property

        Private _NumCapRH_LfPAqF_W As AggregateParameter = Nothing
        Public ReadOnly Property NumCapRH_LfPAqF() As AggregateParameter
            Get
                If _NumCapRH_LfPAqF_W Is Nothing Then
                    _NumCapRH_LfPAqF_W = TearOff.NumCapRH_LfPAqF
                End If
                Return _NumCapRH_LfPAqF_W
            End Get
        End Property

		Private _NumLF_LfPAqF_W As AggregateParameter = Nothing
        Public ReadOnly Property NumLF_LfPAqF() As AggregateParameter
            Get
                If _NumLF_LfPAqF_W Is Nothing Then
                    _NumLF_LfPAqF_W = TearOff.NumLF_LfPAqF
                End If
                Return _NumLF_LfPAqF_W
            End Get
        End Property

		Private _NumMot_LfPAqF_W As AggregateParameter = Nothing
        Public ReadOnly Property NumMot_LfPAqF() As AggregateParameter
            Get
                If _NumMot_LfPAqF_W Is Nothing Then
                    _NumMot_LfPAqF_W = TearOff.NumMot_LfPAqF
                End If
                Return _NumMot_LfPAqF_W
            End Get
        End Property

		Private _DataAnoAq_LfPAqF_W As AggregateParameter = Nothing
        Public ReadOnly Property DataAnoAq_LfPAqF() As AggregateParameter
            Get
                If _DataAnoAq_LfPAqF_W Is Nothing Then
                    _DataAnoAq_LfPAqF_W = TearOff.DataAnoAq_LfPAqF
                End If
                Return _DataAnoAq_LfPAqF_W
            End Get
        End Property

		Private _DtBaseFeriasAnt_LfPAqF_W As AggregateParameter = Nothing
        Public ReadOnly Property DtBaseFeriasAnt_LfPAqF() As AggregateParameter
            Get
                If _DtBaseFeriasAnt_LfPAqF_W Is Nothing Then
                    _DtBaseFeriasAnt_LfPAqF_W = TearOff.DtBaseFeriasAnt_LfPAqF
                End If
                Return _DtBaseFeriasAnt_LfPAqF_W
            End Get
        End Property

		Private _DataCad_LfPAqF_W As AggregateParameter = Nothing
        Public ReadOnly Property DataCad_LfPAqF() As AggregateParameter
            Get
                If _DataCad_LfPAqF_W Is Nothing Then
                    _DataCad_LfPAqF_W = TearOff.DataCad_LfPAqF
                End If
                Return _DataCad_LfPAqF_W
            End Get
        End Property

		Private _UsrCad_LfPAqF_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrCad_LfPAqF() As AggregateParameter
            Get
                If _UsrCad_LfPAqF_W Is Nothing Then
                    _UsrCad_LfPAqF_W = TearOff.UsrCad_LfPAqF
                End If
                Return _UsrCad_LfPAqF_W
            End Get
        End Property

		Private _entity	 As BusinessEntity

		''' <summary>
		''' Clears the local caches and flushes the Query's aggregate parameters together, for the
		''' same reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

            _NumCapRH_LfPAqF_W = Nothing
			_NumLF_LfPAqF_W = Nothing
			_NumMot_LfPAqF_W = Nothing
			_DataAnoAq_LfPAqF_W = Nothing
			_DtBaseFeriasAnt_LfPAqF_W = Nothing
			_DataCad_LfPAqF_W = Nothing
			_UsrCad_LfPAqF_W = Nothing


			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		<ComVisible(False)>	
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property NumCapRH_LfPAqF() As AggregateParameter
				Get

                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_LfPAqF, Parameters.NumCapRH_LfPAqF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumLF_LfPAqF() As AggregateParameter
				Get

                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLF_LfPAqF, Parameters.NumLF_LfPAqF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMot_LfPAqF() As AggregateParameter
				Get

                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMot_LfPAqF, Parameters.NumMot_LfPAqF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAnoAq_LfPAqF() As AggregateParameter
				Get

                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAnoAq_LfPAqF, Parameters.DataAnoAq_LfPAqF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtBaseFeriasAnt_LfPAqF() As AggregateParameter
				Get

                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtBaseFeriasAnt_LfPAqF, Parameters.DtBaseFeriasAnt_LfPAqF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_LfPAqF() As AggregateParameter
				Get

                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_LfPAqF, Parameters.DataCad_LfPAqF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_LfPAqF() As AggregateParameter
				Get

                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_LfPAqF, Parameters.UsrCad_LfPAqF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	End Class

	
	<ComVisible(False)> _
	Public Class JoinClause
	
		Public Sub New( JParameter As JoinParameter)

			Me._joinparameter = JParameter
		End Sub

		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' Created once per JoinClause and bound to the same JoinParameter that this clause wraps.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
			if _tearOff Is Nothing then

				_tearOff = new TearOffJoinParameter(_joinparameter)

			end if

			return _tearOff
			End Get
		End Property
			Private _NumCapRH_LfPAqF_J As JoinCondition = Nothing
			Public ReadOnly Property NumCapRH_LfPAqF() As JoinCondition
			Get
				If _NumCapRH_LfPAqF_J Is Nothing Then
					_NumCapRH_LfPAqF_J = TearOff.NumCapRH_LfPAqF
				End If
				Return _NumCapRH_LfPAqF_J
			End Get
		End Property
		Private _NumLF_LfPAqF_J As JoinCondition = Nothing
			Public ReadOnly Property NumLF_LfPAqF() As JoinCondition
			Get
				If _NumLF_LfPAqF_J Is Nothing Then
					_NumLF_LfPAqF_J = TearOff.NumLF_LfPAqF
				End If
				Return _NumLF_LfPAqF_J
			End Get
		End Property
		Private _NumMot_LfPAqF_J As JoinCondition = Nothing
			Public ReadOnly Property NumMot_LfPAqF() As JoinCondition
			Get
				If _NumMot_LfPAqF_J Is Nothing Then
					_NumMot_LfPAqF_J = TearOff.NumMot_LfPAqF
				End If
				Return _NumMot_LfPAqF_J
			End Get
		End Property
		Private _DataAnoAq_LfPAqF_J As JoinCondition = Nothing
			Public ReadOnly Property DataAnoAq_LfPAqF() As JoinCondition
			Get
				If _DataAnoAq_LfPAqF_J Is Nothing Then
					_DataAnoAq_LfPAqF_J = TearOff.DataAnoAq_LfPAqF
				End If
				Return _DataAnoAq_LfPAqF_J
			End Get
		End Property
		Private _DtBaseFeriasAnt_LfPAqF_J As JoinCondition = Nothing
			Public ReadOnly Property DtBaseFeriasAnt_LfPAqF() As JoinCondition
			Get
				If _DtBaseFeriasAnt_LfPAqF_J Is Nothing Then
					_DtBaseFeriasAnt_LfPAqF_J = TearOff.DtBaseFeriasAnt_LfPAqF
				End If
				Return _DtBaseFeriasAnt_LfPAqF_J
			End Get
		End Property
		Private _DataCad_LfPAqF_J As JoinCondition = Nothing
			Public ReadOnly Property DataCad_LfPAqF() As JoinCondition
			Get
				If _DataCad_LfPAqF_J Is Nothing Then
					_DataCad_LfPAqF_J = TearOff.DataCad_LfPAqF
				End If
				Return _DataCad_LfPAqF_J
			End Get
		End Property
		Private _UsrCad_LfPAqF_J As JoinCondition = Nothing
			Public ReadOnly Property UsrCad_LfPAqF() As JoinCondition
			Get
				If _UsrCad_LfPAqF_J Is Nothing Then
					_UsrCad_LfPAqF_J = TearOff.UsrCad_LfPAqF
				End If
				Return _UsrCad_LfPAqF_J
			End Get
		End Property



		Private _joinparameter as JoinParameter

		''' <summary>
		''' Result columns are added to and cleared on the wrapped JoinParameter, not on this
		''' wrapper, so they last even though JoinsProxy returns a new wrapper on each lookup.
		''' </summary>
		Public Sub AddResultColumn( ColumnName As String )
			_joinparameter.AddResultColumnFromJoinedTable( ColumnName )
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the JoinParameter's conditions and the local caches together. Clearing only the
		''' dictionary would leave the caches returning conditions it no longer holds.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumCapRH_LfPAqF_J = Nothing
			_NumLF_LfPAqF_J = Nothing
			_NumMot_LfPAqF_J = Nothing
			_DataAnoAq_LfPAqF_J = Nothing
			_DtBaseFeriasAnt_LfPAqF_J = Nothing
			_DataCad_LfPAqF_J = Nothing
			_UsrCad_LfPAqF_J = Nothing
		End Sub

		''' <summary>
		''' Adds a condition keyed by column text, or returns the one already stored under that key.
		''' The name comes from ColumnParameter with "@" removed. When FromJoinClause is given, the
		''' name is qualified with that clause's joined alias.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition 

			Dim ColName As String

			If FromJoinClause Is Nothing Then
				ColName = ColumnParameter.Name.Replace("@", "")
			Else
				' Example: alias "F" and parameter "@NumMot_LfPAqF" give the key
				' "[F].[NumMot_LfPAqF]"; with no FromJoinClause the key is just "NumMot_LfPAqF".
				ColName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim joincondition As JoinCondition
			' When the key already exists, the stored condition comes back unchanged and the
			' Operand argument is ignored; Operand applies only to a newly created condition.
			If _joinparameter.JoinConditions.ContainsKey(ColName) Then
				joincondition = _joinparameter.JoinConditions(ColName)
			Else
				joincondition = New JoinCondition(ColName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(joincondition)
			End If

			Return joincondition

		End Function

		<ComVisible(False)> _
		Public Class TearOffJoinParameter
			Public Sub New( clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumCapRH_LfPAqF() As JoinCondition
				Get

                    Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumCapRH_LfPAqF") Then
						where = _clause.JoinConditions("NumCapRH_LfPAqF")
					Else
                        where = New JoinCondition(ColumnNames.NumCapRH_LfPAqF, Parameters.NumCapRH_LfPAqF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFuncPerdaAqFerias")
                        _clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumLF_LfPAqF() As JoinCondition
				Get

                    Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumLF_LfPAqF") Then
						where = _clause.JoinConditions("NumLF_LfPAqF")
					Else
                        where = New JoinCondition(ColumnNames.NumLF_LfPAqF, Parameters.NumLF_LfPAqF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFuncPerdaAqFerias")
                        _clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumMot_LfPAqF() As JoinCondition
				Get

                    Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumMot_LfPAqF") Then
						where = _clause.JoinConditions("NumMot_LfPAqF")
					Else
                        where = New JoinCondition(ColumnNames.NumMot_LfPAqF, Parameters.NumMot_LfPAqF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFuncPerdaAqFerias")
                        _clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataAnoAq_LfPAqF() As JoinCondition
				Get

                    Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataAnoAq_LfPAqF") Then
						where = _clause.JoinConditions("DataAnoAq_LfPAqF")
					Else
                        where = New JoinCondition(ColumnNames.DataAnoAq_LfPAqF, Parameters.DataAnoAq_LfPAqF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFuncPerdaAqFerias")
                        _clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DtBaseFeriasAnt_LfPAqF() As JoinCondition
				Get

                    Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DtBaseFeriasAnt_LfPAqF") Then
						where = _clause.JoinConditions("DtBaseFeriasAnt_LfPAqF")
					Else
                        where = New JoinCondition(ColumnNames.DtBaseFeriasAnt_LfPAqF, Parameters.DtBaseFeriasAnt_LfPAqF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFuncPerdaAqFerias")
                        _clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_LfPAqF() As JoinCondition
				Get

                    Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataCad_LfPAqF") Then
						where = _clause.JoinConditions("DataCad_LfPAqF")
					Else
                        where = New JoinCondition(ColumnNames.DataCad_LfPAqF, Parameters.DataCad_LfPAqF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFuncPerdaAqFerias")
                        _clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_LfPAqF() As JoinCondition
				Get

                    Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("UsrCad_LfPAqF") Then
						where = _clause.JoinConditions("UsrCad_LfPAqF")
					Else
                        where = New JoinCondition(ColumnNames.UsrCad_LfPAqF, Parameters.UsrCad_LfPAqF, "", WhereParameter.Operand.Equal, False, Nothing, "LicFuncPerdaAqFerias")
                        _clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
	End Class


	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause around the stored JoinParameter each time the alias is found,
		''' and Nothing for an unknown alias, so callers must check for Nothing. A JoinClause's
		''' cached conditions last only as long as the caller keeps that wrapper.
		''' </summary>
		Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause

			Get

				If Me.Contains(JoinedAlias) Then

					Return New JoinClause(MyBase.Item(JoinedAlias))

				Else

					Return Nothing

				End If

			End Get

		End Property


	End Class

End Class
