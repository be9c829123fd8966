' Maps the EventoConsultaRetorno table onto an in-memory entity built on SqlClientEntity, with one
' typed property and one string property per column that read and write the current row. LoadAll
' and LoadByPrimaryKey fill the entity's rows, and Item moves the cursor between them.
' AddNew(info) and GetInfoData copy values between the current row and an
' EventoConsultaRetornoInfo object. Insert, Alter and Delete validate an info object before
' handing it to the base class, which gets its SQL from the overridden Get*Command methods built
' on the Parameters class. Where, Aggregate and Joins register query conditions on the entity's
' shared Query object.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SqlClient
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Column names, parameter definitions and field holders sit in the nested ColumnNames, Parameters
''' and MyFields classes. Every property and command in the outer class keys off them, so renaming a
''' column means changing all three in step.
''' </summary>
Public MustInherit Class _EventoConsultaRetorno
	Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column, handed to GetField together with the matching ColumnNames
	''' constant every time a typed property is read or written.
	''' </summary>
	Private fields As MyFields = New MyFields

	Public Sub New() 
		' QuerySource is the table name used by every SQL statement built here, and it is also the
		' source name for registered where parameters.
		Me.QuerySource = "EventoConsultaRetorno"
	End Sub

	''' <summary>
	''' Adds an empty row through the base class with no defaults. The overload that takes an info
	''' object is the one that copies values into the new row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	''' <summary>
	''' Sends no parameters. The text is a plain SELECT over QuerySource without brackets, and the
	''' Boolean result is whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim [paramArray] As ListDictionary = Nothing	 
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, [paramArray], UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The two key values go into a ListDictionary keyed by fresh Parameter objects in the same
	''' order as GetPrimaryKeyFields. CriaDeclaracaoParametros turns that dictionary into a text
	''' block placed ahead of the SELECT.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(NumRetorno_EvtCR As Integer, NumSeqEvtCon_EvtCR As Integer) As Boolean
		Dim [paramArray] As ListDictionary = New ListDictionary
		Dim sqlWhereClause As String = ""

		[paramArray].Add(Parameters.NumRetorno_EvtCR, NumRetorno_EvtCR)
		[paramArray].Add(Parameters.NumSeqEvtCon_EvtCR, NumSeqEvtCon_EvtCR)

		Dim sqlDeclaraVariaveis As String = UAUADODBUtil.CriaDeclaracaoParametros([paramArray])
		' sqlWhereClause is still empty here, so sSql ends in "WHERE " and the key predicate is
		' only filled in on the next two steps.
		Dim sSql As String = sqlDeclaraVariaveis + "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhereClause

		' The key predicate text comes from the base class and is appended after the declaration
		' block and SELECT. The declared parameter names must match what GetWherePrimaryKey emits.
		sqlWhereClause = GetWherePrimaryKey()
		sSql = sSql & sqlWhereClause

		Return MyBase.LoadFromSql(sSql, [paramArray], UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Private rv As EventoConsultaRetornoColumnNames
	''' <summary>
	''' Gives callers one instance of the name wrapper, created on first call and cached in rv, so
	''' repeated calls return the same object.
	''' </summary>
	Public Function ColumnNamesCOM() As EventoConsultaRetornoColumnNames
		If rv Is Nothing Then
			rv = New EventoConsultaRetornoColumnNames
		End If
		Return rv
	End Function

	''' <summary>
	''' The typed accessors read and write the current row through the base helpers. The s_ variants
	''' further down are the ones that treat null as an empty string.
	''' </summary>
	Public Overridable Property NumRetorno_EvtCR() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumRetorno_EvtCR, ColumnNames.NumRetorno_EvtCR))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumRetorno_EvtCR, ColumnNames.NumRetorno_EvtCR), Value)
		End Set
	End Property
	Public Overridable Property NumSeqEvtCon_EvtCR() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumSeqEvtCon_EvtCR, ColumnNames.NumSeqEvtCon_EvtCR))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumSeqEvtCon_EvtCR, ColumnNames.NumSeqEvtCon_EvtCR), Value)
		End Set
	End Property
	Public Overridable Property IDEvento_EvtCR() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.IDEvento_EvtCR, ColumnNames.IDEvento_EvtCR))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.IDEvento_EvtCR, ColumnNames.IDEvento_EvtCR), Value)
		End Set
	End Property
	Public Overridable Property ReciboEntrega_EvtCR() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ReciboEntrega_EvtCR, ColumnNames.ReciboEntrega_EvtCR))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.ReciboEntrega_EvtCR, ColumnNames.ReciboEntrega_EvtCR), Value)
		End Set
	End Property
	Public Overridable Property Download_EvtCR() As System.Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Download_EvtCR, ColumnNames.Download_EvtCR))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(fields.Download_EvtCR, ColumnNames.Download_EvtCR), Value)
		End Set
	End Property
	Public Overridable Property ArquivoDownloadXML_EvtCR() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ArquivoDownloadXML_EvtCR, ColumnNames.ArquivoDownloadXML_EvtCR))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.ArquivoDownloadXML_EvtCR, ColumnNames.ArquivoDownloadXML_EvtCR), Value)
		End Set
	End Property
	Public Overridable Property CodRespostaDownload_EvtCR() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodRespostaDownload_EvtCR, ColumnNames.CodRespostaDownload_EvtCR))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.CodRespostaDownload_EvtCR, ColumnNames.CodRespostaDownload_EvtCR), Value)
		End Set
	End Property
	Public Overridable Property DescRespostaDownload_EvtCR() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.DescRespostaDownload_EvtCR, ColumnNames.DescRespostaDownload_EvtCR))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.DescRespostaDownload_EvtCR, ColumnNames.DescRespostaDownload_EvtCR), Value)
		End Set
	End Property
	''' <summary>
	''' Read and write go through GetDateTime and SetDateTime on the current row. A null column is
	''' reported through s_DataDownload_EvtCR or IsColumnNull, not through this property.
	''' </summary>
	Public Overridable Property DataDownload_EvtCR() As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataDownload_EvtCR, ColumnNames.DataDownload_EvtCR))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataDownload_EvtCR, ColumnNames.DataDownload_EvtCR), Value)
		End Set
	End Property
	Public Overridable Property UsrDownload_EvtCR() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrDownload_EvtCR, ColumnNames.UsrDownload_EvtCR))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.UsrDownload_EvtCR, ColumnNames.UsrDownload_EvtCR), Value)
		End Set
	End Property


	''' <summary>
	''' The string accessors map database null to String.Empty in both directions. Assigning ""
	''' stores null, and assigning "42" is converted by SetIntegerAsString and then written through
	''' the typed NumRetorno_EvtCR setter.
	''' </summary>
	Public Overridable Property s_NumRetorno_EvtCR As String
		Get
			If Me.IsColumnNull(ColumnNames.NumRetorno_EvtCR) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumRetorno_EvtCR, ColumnNames.NumRetorno_EvtCR))
			End If
		End Get
		Set
			' The comparison is against String.Empty only, so a value of spaces is not treated as
			' null and goes to the conversion helper instead.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumRetorno_EvtCR)
			Else
				Me.NumRetorno_EvtCR = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumSeqEvtCon_EvtCR As String
		Get
			If Me.IsColumnNull(ColumnNames.NumSeqEvtCon_EvtCR) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSeqEvtCon_EvtCR, ColumnNames.NumSeqEvtCon_EvtCR))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumSeqEvtCon_EvtCR)
			Else
				Me.NumSeqEvtCon_EvtCR = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_IDEvento_EvtCR As String
		Get
			If Me.IsColumnNull(ColumnNames.IDEvento_EvtCR) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.IDEvento_EvtCR, ColumnNames.IDEvento_EvtCR))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.IDEvento_EvtCR)
			Else
				Me.IDEvento_EvtCR = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_ReciboEntrega_EvtCR As String
		Get
			If Me.IsColumnNull(ColumnNames.ReciboEntrega_EvtCR) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ReciboEntrega_EvtCR, ColumnNames.ReciboEntrega_EvtCR))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ReciboEntrega_EvtCR)
			Else
				Me.ReciboEntrega_EvtCR = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' For the bit column, an empty string means null. Any other text goes through
	''' SetBooleanAsString before reaching Download_EvtCR, so text that helper cannot read fails at
	''' that point.
	''' </summary>
	Public Overridable Property s_Download_EvtCR As String
		Get
			If Me.IsColumnNull(ColumnNames.Download_EvtCR) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Download_EvtCR, ColumnNames.Download_EvtCR))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Download_EvtCR)
			Else
				Me.Download_EvtCR = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_ArquivoDownloadXML_EvtCR As String
		Get
			If Me.IsColumnNull(ColumnNames.ArquivoDownloadXML_EvtCR) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ArquivoDownloadXML_EvtCR, ColumnNames.ArquivoDownloadXML_EvtCR))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ArquivoDownloadXML_EvtCR)
			Else
				Me.ArquivoDownloadXML_EvtCR = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_CodRespostaDownload_EvtCR As String
		Get
			If Me.IsColumnNull(ColumnNames.CodRespostaDownload_EvtCR) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodRespostaDownload_EvtCR, ColumnNames.CodRespostaDownload_EvtCR))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodRespostaDownload_EvtCR)
			Else
				Me.CodRespostaDownload_EvtCR = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_DescRespostaDownload_EvtCR As String
		Get
			If Me.IsColumnNull(ColumnNames.DescRespostaDownload_EvtCR) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.DescRespostaDownload_EvtCR, ColumnNames.DescRespostaDownload_EvtCR))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DescRespostaDownload_EvtCR)
			Else
				Me.DescRespostaDownload_EvtCR = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' The date round-trips as text through GetDateTimeAsString and SetDateTimeAsString, so the
	''' format used depends on those base helpers, not on this property.
	''' </summary>
	Public Overridable Property s_DataDownload_EvtCR As String
		Get
			If Me.IsColumnNull(ColumnNames.DataDownload_EvtCR) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataDownload_EvtCR, ColumnNames.DataDownload_EvtCR))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataDownload_EvtCR)
			Else
				Me.DataDownload_EvtCR = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_UsrDownload_EvtCR As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrDownload_EvtCR) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrDownload_EvtCR, ColumnNames.UsrDownload_EvtCR))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrDownload_EvtCR)
			Else
				Me.UsrDownload_EvtCR = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Created lazily and kept for the entity's lifetime, so every caller adds conditions to the
	''' same WhereClause and thus to the same Query.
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
	''' Same lazy, single-instance pattern as Where, for aggregate parameters on the shared Query.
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
	''' Builds a positional INSERT. Every parameter except the identity column becomes a bracketed
	''' column name and a "?" marker, and the generated identity is read back in the same batch.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
 
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' CreateParameters appends NumRetorno_EvtCR last. The final "?" in the SELECT after the
		' INSERT is therefore bound to it, because ADO binds "?" markers in append order.
		Me.CreateParameters(cmd)

    Dim strCols As New System.Text.StringBuilder
    Dim strVals As New System.Text.StringBuilder
    For Each param As Parameter In cmd.Parameters
      ' The identity column is left out of the column list so the database generates it. With ten
      ' parameters, nine names and nine markers are written.
      If param.Name <> Parameters.NumRetorno_EvtCR.Name Then
        strCols.Append("[")
        ' Parameter names carry an "@" prefix; stripping it turns "@IDEvento_EvtCR" into the
        ' column name IDEvento_EvtCR.
        strCols.Append(param.Name.Replace("@", ""))
        strCols.Append("],")
        strVals.Append("?,")
      End If
    Next

    Dim pk As New Parameter

    ' The key parameter is taken from the command by name and switched to output, so the
    ' SCOPE_IDENTITY value assigned in the batch comes back through it.
    pk = cmd.Parameters.Item(Parameters.NumRetorno_EvtCR.Name)
    pk.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
    ' ToString(0, Length - 1) drops the trailing comma from each list, so "[A],[B]," becomes
    ' "[A],[B]". With no parameters besides the identity this length would be -1 and the call
    ' would fail.
    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
                                " SELECT {3} = SCOPE_IDENTITY() " & _
                                " ", Me.QuerySource, strCols.ToString(0, strCols.Length - 1), strVals.ToString(0, strVals.Length - 1), "?")

		Return cmd
	
	End Function

	''' <summary>
	''' Uses the same full parameter list as the insert, identity column included. GetSQLUpdate
	''' builds the text from cmd.Parameters, so parameter order and names decide the SET and WHERE
	''' text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
 
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

    cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd
	
	End Function	
	
	''' <summary>
	''' Only the two key parameters are appended, in the order of GetPrimaryKeyFields, because the
	''' delete needs nothing but the key predicate.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
 
    Dim cmdText As New System.Text.StringBuilder
    Dim cmd As UAUADODB.Command = New UAUADODB.Command
    cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

    cmd.Parameters.Append(Parameters.NumRetorno_EvtCR)

    cmd.Parameters.Append(Parameters.NumSeqEvtCon_EvtCR)
    
    'Cria bloco de declaracao e atribuicao de valores das variaveis
    cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
    ' The DELETE is appended after the declaration block, so the variables it uses in the
    ' predicate from GetWherePrimaryKey are declared first.
    cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
		Return cmd
	
	End Function

  ''' <summary>
  ''' Appends every column parameter with the identity column last. The insert command relies on
  ''' that order to bind its trailing "?" to NumRetorno_EvtCR.
  ''' </summary>
  Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

    cmd.Parameters.Append(Parameters.NumSeqEvtCon_EvtCR)
    cmd.Parameters.Append(Parameters.IDEvento_EvtCR)
    cmd.Parameters.Append(Parameters.ReciboEntrega_EvtCR)
    cmd.Parameters.Append(Parameters.Download_EvtCR)
    cmd.Parameters.Append(Parameters.ArquivoDownloadXML_EvtCR)
    cmd.Parameters.Append(Parameters.CodRespostaDownload_EvtCR)
    cmd.Parameters.Append(Parameters.DescRespostaDownload_EvtCR)
    cmd.Parameters.Append(Parameters.DataDownload_EvtCR)
    cmd.Parameters.Append(Parameters.UsrDownload_EvtCR)

    'Carrega os identity_fields no Command
    cmd.Parameters.Append(Parameters.NumRetorno_EvtCR)
    
  End Sub

  ''' <summary>
  ''' Both names form the composite key, in the same order as the parameters built by
  ''' LoadByPrimaryKey and GetDeleteCommand.
  ''' </summary>
  Protected Overrides Function GetPrimaryKeyFields() As String()
    Return New String() {"NumRetorno_EvtCR", "NumSeqEvtCon_EvtCR"}
  End Function

  ''' <summary>
  ''' NumRetorno_EvtCR is both the identity column and the first key column, so inserts never supply
  ''' it and deletes always do.
  ''' </summary>
  Protected Overrides Function GetIdentityField() As String
    Return "NumRetorno_EvtCR"
  End Function

  ''' <summary>
  ''' Positions the cursor by walking from the first row, so reaching row n costs n MoveNext calls.
  ''' With no rows loaded, the first branch rewinds and its loop runs zero times.
  ''' </summary>
  Public Sub Item(ByVal Index As Integer)
    Dim i As Integer
    ' Any index at or beyond RowCount steps RowCount - 1 times from the first row, the same as
    ' walking to the last row. With 3 rows and Index 5 that is two MoveNext calls.
    If Index >= Me.RowCount Then
      Me.Rewind()
      For i = 0 To Me.RowCount - 2
        Me.MoveNext()
      Next
      Exit Sub
    End If
    ' Zero and negative indexes both land on the first row.
    If Index <= 0 Then
      Me.Rewind()
      Exit Sub
    End If
    ' Index k takes k steps from the first row; with Index 2 the loop runs for i = 0 and 1 and
    ' stops on the third row.
    Me.Rewind()
    For i = 0 To Index - 1
      Me.MoveNext()
    Next
  End Sub

  ''' <summary>
  ''' The proxy is created once and registered with Query.SetJoins at that moment. Joins added
  ''' through it later are seen by the query without registering again.
  ''' </summary>
  Public ReadOnly Property Joins As JoinsProxy
    Get
      If Me._joins Is Nothing Then
        Me._joins = New JoinsProxy
        Me.Query.SetJoins(Me._joins)
      End If
      Return Me._joins
    End Get
  End Property

  ''' <summary>
  ''' Runs before AddNew(info), Insert and Alter. Any exception from the null check reaches the
  ''' caller unchanged, because Throw keeps the original stack.
  ''' </summary>
  Private Sub ValidaDados(ByVal objEventoConsultaRetornoInfo As EventoConsultaRetornoInfo)

    Try

      Me.ValidaDadosNotNull(objEventoConsultaRetornoInfo)

    Catch ex As System.Exception ' Não pode tratar. 

      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Receives the two key values ahead of every delete. An exception thrown here stops both the
  ''' table removal and the in-memory removal.
  ''' </summary>
  Private Sub ValidaDELETE(ByVal NumRetorno_EvtCR As Int32, ByVal NumSeqEvtCon_EvtCR As Int32)
  End Sub


  ''' <summary>
  ''' A nonempty strErroNotNull becomes an ExceptionValoresInvalidos with an empty first argument.
  ''' The catch rethrows it unchanged to ValidaDados.
  ''' </summary>
  Private Sub ValidaDadosNotNull(ByVal objEventoConsultaRetornoInfo As EventoConsultaRetornoInfo)
    '----------------------------------------
    'Variável que vai guardar os erros de campos Null
    '----------------------------------------
    Dim strErroNotNull As String = ""
    Try

      ' Se for diferente de "" lança a exceção.
      If strErroNotNull <> "" Then Throw New ExceptionValoresInvalidos("", strErroNotNull)

    Catch ex As System.Exception ' Não pode tratar. 

      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Works like an upsert on the loaded rows. When a row with the info's key is already loaded,
  ''' that row is overwritten; otherwise a new row is added and filled.
  ''' </summary>
  Public Overloads Sub AddNew(ByVal objEventoConsultaRetornoInfo As EventoConsultaRetornoInfo)

    Try

      '-------------------------------------------------------------
      ' Valida Dados
      '-------------------------------------------------------------
      Me.ValidaDados(objEventoConsultaRetornoInfo)

    

      '-------------------------------------------------------------
      ' Inserir Novo registro 
      '-------------------------------------------------------------
      ' Busca a chave primaria no talbe se já existe
      If Me.RowCount <> 0 Then
        ' FindByPrimaryKey moves DefaultView onto the matching row. EOF afterwards means no loaded
        ' row has that key, and only then is a row added.
        Me.FindByPrimaryKey(objEventoConsultaRetornoInfo)

        'Se não existe cria novo registro 
        If Me.DefaultView.EOF Then
          MyBase.AddNew()
        End If
      Else
        'Se não possui pk, cria direito novo regiistro
        MyBase.AddNew()
      End If

			
      'ATENCAO: o valor do IDENTITY(AUTO NUMERACAO)  e gerado automaticamente na inclusao
      'NumRetorno_EvtCR

      NumSeqEvtCon_EvtCR = objEventoConsultaRetornoInfo.NumSeqEvtCon_EvtCR
      If objEventoConsultaRetornoInfo.IsColumnNull(objEventoConsultaRetornoInfo.ColumnNames().IDEvento_EvtCR) Then
        SetColumnNull(objEventoConsultaRetornoInfo.ColumnNames().IDEvento_EvtCR)
      Else
        IDEvento_EvtCR = objEventoConsultaRetornoInfo.IDEvento_EvtCR
      End If
      If objEventoConsultaRetornoInfo.IsColumnNull(objEventoConsultaRetornoInfo.ColumnNames().ReciboEntrega_EvtCR) Then
        SetColumnNull(objEventoConsultaRetornoInfo.ColumnNames().ReciboEntrega_EvtCR)
      Else
        ReciboEntrega_EvtCR = objEventoConsultaRetornoInfo.ReciboEntrega_EvtCR
      End If
      Download_EvtCR = objEventoConsultaRetornoInfo.Download_EvtCR
      If objEventoConsultaRetornoInfo.IsColumnNull(objEventoConsultaRetornoInfo.ColumnNames().ArquivoDownloadXML_EvtCR) Then
        SetColumnNull(objEventoConsultaRetornoInfo.ColumnNames().ArquivoDownloadXML_EvtCR)
      Else
        ArquivoDownloadXML_EvtCR = objEventoConsultaRetornoInfo.ArquivoDownloadXML_EvtCR
      End If
      If objEventoConsultaRetornoInfo.IsColumnNull(objEventoConsultaRetornoInfo.ColumnNames().CodRespostaDownload_EvtCR) Then
        SetColumnNull(objEventoConsultaRetornoInfo.ColumnNames().CodRespostaDownload_EvtCR)
      Else
        CodRespostaDownload_EvtCR = objEventoConsultaRetornoInfo.CodRespostaDownload_EvtCR
      End If
      If objEventoConsultaRetornoInfo.IsColumnNull(objEventoConsultaRetornoInfo.ColumnNames().DescRespostaDownload_EvtCR) Then
        SetColumnNull(objEventoConsultaRetornoInfo.ColumnNames().DescRespostaDownload_EvtCR)
      Else
        DescRespostaDownload_EvtCR = objEventoConsultaRetornoInfo.DescRespostaDownload_EvtCR
      End If
      If objEventoConsultaRetornoInfo.IsColumnNull(objEventoConsultaRetornoInfo.ColumnNames().DataDownload_EvtCR) Then
        SetColumnNull(objEventoConsultaRetornoInfo.ColumnNames().DataDownload_EvtCR)
      Else
        DataDownload_EvtCR = objEventoConsultaRetornoInfo.DataDownload_EvtCR
      End If
      If objEventoConsultaRetornoInfo.IsColumnNull(objEventoConsultaRetornoInfo.ColumnNames().UsrDownload_EvtCR) Then
        SetColumnNull(objEventoConsultaRetornoInfo.ColumnNames().UsrDownload_EvtCR)
      Else
        UsrDownload_EvtCR = objEventoConsultaRetornoInfo.UsrDownload_EvtCR
      End If
			

     
    Catch ex As System.Exception ' Não pode tratar. 

      Throw
    End Try

  End Sub

  ''' <summary>
  ''' Validates, lets the base class insert, then returns NumRetorno_EvtCR from the info object as
  ''' it stands after MyBase.Insert returns.
  ''' </summary>
  Public Function Insert(ByVal objEventoConsultaRetornoInfo As EventoConsultaRetornoInfo) As Int32

    Try
      '-------------------------------------------------------------
      ' Valida Dados
      '-------------------------------------------------------------
      ValidaDados(objEventoConsultaRetornoInfo)


      '-------------------------------------------------------------
      ' Inserir Novo registro 
      '-------------------------------------------------------------
      MyBase.Insert(objEventoConsultaRetornoInfo)

      Return objEventoConsultaRetornoInfo.NumRetorno_EvtCR

    Catch ex As System.Exception ' Não pode tratar. 

      Throw
    End Try

  End Function

  ''' <summary>
  ''' Validation happens before MyBase.Alter, so a validation failure leaves the table untouched.
  ''' </summary>
  Public Sub Alter(ByVal objEventoConsultaRetornoInfo As EventoConsultaRetornoInfo)

    Try
      '-------------------------------------------------------------
      ' Valida Dados
      '-------------------------------------------------------------
      ValidaDados(objEventoConsultaRetornoInfo)

      '-------------------------------------------------------------
      ' Alterar registro 
      '-------------------------------------------------------------
      MyBase.Alter(objEventoConsultaRetornoInfo)


    Catch ex As System.Exception ' Não pode tratar. 

      Throw
    End Try

  End Sub

  ''' <summary>
  ''' Builds an info object holding only the two key values and delegates to the overload below,
  ''' which performs the table and in-memory removal.
  ''' </summary>
  Public Sub Delete(ByVal NumRetorno_EvtCR As Int32, ByVal NumSeqEvtCon_EvtCR As Int32)
    Try

      '-------------------------------------------------------------
      ' Valida Deletar
      '-------------------------------------------------------------
      ValidaDELETE(NumRetorno_EvtCR, NumSeqEvtCon_EvtCR)


      '-------------------------------------------------------------
      ' Deleta Registro
      '-------------------------------------------------------------
      Dim objEventoConsultaRetornoInfo As New EventoConsultaRetornoInfo

      'NumRetorno_EvtCR 
      objEventoConsultaRetornoInfo.NumRetorno_EvtCR = NumRetorno_EvtCR

      'NumSeqEvtCon_EvtCR 
      objEventoConsultaRetornoInfo.NumSeqEvtCon_EvtCR = NumSeqEvtCon_EvtCR

      Me.Delete(objEventoConsultaRetornoInfo)

    Catch ex As System.Exception ' Não pode tratar. 

      Throw
    End Try
  End Sub
   
  ''' <summary>
  ''' Removes the row from the table first and then from the loaded rows. A failure in MyBase.Delete
  ''' therefore leaves the loaded rows as they were.
  ''' </summary>
  Public Sub Delete(ByVal objEventoConsultaRetornoInfo As EventoConsultaRetornoInfo)

    Dim objEventoConsultaRetorno As New EventoConsultaRetorno

    Try
      '-------------------------------------------------------------
      ' Valida Deletar
      '-------------------------------------------------------------
      Me.ValidaDELETE(objEventoConsultaRetornoInfo.NumRetorno_EvtCR, objEventoConsultaRetornoInfo.NumSeqEvtCon_EvtCR)


      '-------------------------------------------------------------
      ' Deleta Registro na tabela
      '-------------------------------------------------------------
      MyBase.Delete(objEventoConsultaRetornoInfo)


      '-------------------------------------------------------------
      ' Deleta Registro no Business
      '-------------------------------------------------------------
      If Me.RowCount <> 0 Then
        ' Saves the cursor position and view filter, because FindByPrimaryKey moves the cursor.
        ' RestaurarPosicaoFiltro must run afterwards to put both back.
        Me.ArmazenarPosicaoEFiltro()

        ' A fresh info object carries only the key columns, so the search depends on nothing but
        ' NumRetorno_EvtCR and NumSeqEvtCon_EvtCR.
        Dim objEventoConsultaRetornoInfo_Tmp As New EventoConsultaRetornoInfo
        objEventoConsultaRetornoInfo_Tmp.NumRetorno_EvtCR = objEventoConsultaRetornoInfo.NumRetorno_EvtCR 'PK
        objEventoConsultaRetornoInfo_Tmp.NumSeqEvtCon_EvtCR = objEventoConsultaRetornoInfo.NumSeqEvtCon_EvtCR 'PK
        Me.FindByPrimaryKey(objEventoConsultaRetornoInfo_Tmp)

        ' Se encontrei, remove o mesmo
        If Not Me.DefaultView.EOF Then
          ' Deletes only the current row, which FindByPrimaryKey has just placed on the match.
          ' AcceptChanges on the same row marks the removal as accepted locally, since the row is
          ' already gone from the table.
          Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
          Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
        End If

        ' Runs whether or not a loaded row matched, so the caller's position and filter are
        ' restored in both cases.
        Me.RestaurarPosicaoFiltro()
      End If
    Catch ex As System.Exception ' Não pode tratar. 

      Throw
    End Try

  End Sub


  ''' <summary>
  ''' Copies the current row into a new info object. Keys and Download_EvtCR are always copied;
  ''' nullable columns are copied only when not null, so the info keeps its own null state for them.
  ''' </summary>
  Public Function GetInfoData() As EventoConsultaRetornoInfo

    Dim objEventoConsultaRetornoInfo As New EventoConsultaRetornoInfo

    ' The condition is false when the view has no current row (BOF or EOF), and then a blank info
    ' object is returned.
    If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

      objEventoConsultaRetornoInfo.NumRetorno_EvtCR = NumRetorno_EvtCR

      objEventoConsultaRetornoInfo.NumSeqEvtCon_EvtCR = NumSeqEvtCon_EvtCR

      If Not Me.IsColumnNull(ColumnNames.IDEvento_EvtCR) Then
        objEventoConsultaRetornoInfo.IDEvento_EvtCR = IDEvento_EvtCR
      End If

      If Not Me.IsColumnNull(ColumnNames.ReciboEntrega_EvtCR) Then
        objEventoConsultaRetornoInfo.ReciboEntrega_EvtCR = ReciboEntrega_EvtCR
      End If

      objEventoConsultaRetornoInfo.Download_EvtCR = Download_EvtCR

      If Not Me.IsColumnNull(ColumnNames.ArquivoDownloadXML_EvtCR) Then
        objEventoConsultaRetornoInfo.ArquivoDownloadXML_EvtCR = ArquivoDownloadXML_EvtCR
      End If

      If Not Me.IsColumnNull(ColumnNames.CodRespostaDownload_EvtCR) Then
        objEventoConsultaRetornoInfo.CodRespostaDownload_EvtCR = CodRespostaDownload_EvtCR
      End If

      If Not Me.IsColumnNull(ColumnNames.DescRespostaDownload_EvtCR) Then
        objEventoConsultaRetornoInfo.DescRespostaDownload_EvtCR = DescRespostaDownload_EvtCR
      End If

      If Not Me.IsColumnNull(ColumnNames.DataDownload_EvtCR) Then
        objEventoConsultaRetornoInfo.DataDownload_EvtCR = DataDownload_EvtCR
      End If

      If Not Me.IsColumnNull(ColumnNames.UsrDownload_EvtCR) Then
        objEventoConsultaRetornoInfo.UsrDownload_EvtCR = UsrDownload_EvtCR
      End If

    End If
    Return objEventoConsultaRetornoInfo
  End Function


 #Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read, so every command or where clause that
	''' reads one gets its own Parameter object rather than a shared one.
	''' </summary>
	<ComVisible(False)>
	Public class Parameters 
		
		Public Shared ReadOnly Property NumRetorno_EvtCR As Parameter
			Get
				' Size 0 is passed for fixed-size types such as Int, Bit and DateTime, where the
				' type alone fixes the length.
				Return UAUADODBUtil.CriaADODBAParameter("@NumRetorno_EvtCR", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumSeqEvtCon_EvtCR As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumSeqEvtCon_EvtCR", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IDEvento_EvtCR As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IDEvento_EvtCR", SqlDbType.VarChar, 40)
			End Get
		End Property

		Public Shared ReadOnly Property ReciboEntrega_EvtCR As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ReciboEntrega_EvtCR", SqlDbType.VarChar, 40)
			End Get
		End Property

		Public Shared ReadOnly Property Download_EvtCR As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Download_EvtCR", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ArquivoDownloadXML_EvtCR As Parameter
			Get
				' The text column is declared with size 2147483647, which is Int32.MaxValue, so
				' the XML content is not cut short by the declared parameter length.
				Return UAUADODBUtil.CriaADODBAParameter("@ArquivoDownloadXML_EvtCR", SqlDbType.Text, 2147483647)
			End Get
		End Property

		Public Shared ReadOnly Property CodRespostaDownload_EvtCR As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodRespostaDownload_EvtCR", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DescRespostaDownload_EvtCR As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DescRespostaDownload_EvtCR", SqlDbType.VarChar, 1000)
			End Get
		End Property

		Public Shared ReadOnly Property DataDownload_EvtCR As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataDownload_EvtCR", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrDownload_EvtCR As Parameter
			Get
				' The user column is limited to 8 characters, and the description column above it
				' to 1000.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrDownload_EvtCR", SqlDbType.VarChar, 8)
			End Get
		End Property

	End Class
	#End Region	
	
	#Region "ColumnNames"
	''' <summary>
	''' Exposes the column names as instance properties because COM clients can reach a ComClass
	''' instance but not the Shared constants in ColumnNames. Each property returns the matching
	''' constant.
	''' </summary>
	<ComClass()> _
	Public class EventoConsultaRetornoColumnNames
		
		Public ReadOnly Property NumRetorno_EvtCR As String
			Get
				Return ColumnNames.NumRetorno_EvtCR
			End Get
		End Property
		Public ReadOnly Property NumSeqEvtCon_EvtCR As String
			Get
				Return ColumnNames.NumSeqEvtCon_EvtCR
			End Get
		End Property
		Public ReadOnly Property IDEvento_EvtCR As String
			Get
				Return ColumnNames.IDEvento_EvtCR
			End Get
		End Property
		Public ReadOnly Property ReciboEntrega_EvtCR As String
			Get
				Return ColumnNames.ReciboEntrega_EvtCR
			End Get
		End Property
		Public ReadOnly Property Download_EvtCR As String
			Get
				Return ColumnNames.Download_EvtCR
			End Get
		End Property
		Public ReadOnly Property ArquivoDownloadXML_EvtCR As String
			Get
				Return ColumnNames.ArquivoDownloadXML_EvtCR
			End Get
		End Property
		Public ReadOnly Property CodRespostaDownload_EvtCR As String
			Get
				Return ColumnNames.CodRespostaDownload_EvtCR
			End Get
		End Property
		Public ReadOnly Property DescRespostaDownload_EvtCR As String
			Get
				Return ColumnNames.DescRespostaDownload_EvtCR
			End Get
		End Property
		Public ReadOnly Property DataDownload_EvtCR As String
			Get
				Return ColumnNames.DataDownload_EvtCR
			End Get
		End Property
		Public ReadOnly Property UsrDownload_EvtCR As String
			Get
				Return ColumnNames.UsrDownload_EvtCR
			End Get
		End Property

  End Class

  ''' <summary>
  ''' The constants equal the database column names and serve as keys for GetField, IsColumnNull,
  ''' SetColumnNull and the where, aggregate and join parameters.
  ''' </summary>
  <ComVisible(False)> Public class ColumnNames 
	
		Public Const NumRetorno_EvtCR As String = "NumRetorno_EvtCR"
		Public Const NumSeqEvtCon_EvtCR As String = "NumSeqEvtCon_EvtCR"
		Public Const IDEvento_EvtCR As String = "IDEvento_EvtCR"
		Public Const ReciboEntrega_EvtCR As String = "ReciboEntrega_EvtCR"
		Public Const Download_EvtCR As String = "Download_EvtCR"
		Public Const ArquivoDownloadXML_EvtCR As String = "ArquivoDownloadXML_EvtCR"
		Public Const CodRespostaDownload_EvtCR As String = "CodRespostaDownload_EvtCR"
		Public Const DescRespostaDownload_EvtCR As String = "DescRespostaDownload_EvtCR"
		Public Const DataDownload_EvtCR As String = "DataDownload_EvtCR"
		Public Const UsrDownload_EvtCR As String = "UsrDownload_EvtCR"

	End Class
	#End Region	
	
	#Region "MyFields"
	''' <summary>
	''' Holds one Field per column, each starting as Nothing. The typed properties pass these slots
	''' to GetField on every access.
	''' </summary>
	Private class MyFields 
		Public Property NumRetorno_EvtCR As Field
		Public Property NumSeqEvtCon_EvtCR As Field
		Public Property IDEvento_EvtCR As Field
		Public Property ReciboEntrega_EvtCR As Field
		Public Property Download_EvtCR As Field
		Public Property ArquivoDownloadXML_EvtCR As Field
		Public Property CodRespostaDownload_EvtCR As Field
		Public Property DescRespostaDownload_EvtCR As Field
		Public Property DataDownload_EvtCR As Field
		Public Property UsrDownload_EvtCR As Field

	End Class
	#End Region		
	
	#Region "WhereClause"
	''' <summary>
	''' Hands out one cached WhereParameter per column. Reading Where.NumRetorno_EvtCR twice adds
	''' one condition, while reading TearOff.NumRetorno_EvtCR twice adds two, for example for a
	''' range on the same column.
	''' </summary>
	<ComVisible(False)>
	Public class WhereClause
	
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' The tear-off object is created once per clause. Its properties do the actual
		''' registration with the entity's Query.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property NumRetorno_EvtCR As WhereParameter
			Get
				If _NumRetorno_EvtCR_W Is Nothing Then
					_NumRetorno_EvtCR_W = TearOff.NumRetorno_EvtCR
				End If
				Return _NumRetorno_EvtCR_W
			End Get
		End Property

		Public ReadOnly Property NumSeqEvtCon_EvtCR As WhereParameter
			Get
				If _NumSeqEvtCon_EvtCR_W Is Nothing Then
					_NumSeqEvtCon_EvtCR_W = TearOff.NumSeqEvtCon_EvtCR
				End If
				Return _NumSeqEvtCon_EvtCR_W
			End Get
		End Property

		Public ReadOnly Property IDEvento_EvtCR As WhereParameter
			Get
				If _IDEvento_EvtCR_W Is Nothing Then
					_IDEvento_EvtCR_W = TearOff.IDEvento_EvtCR
				End If
				Return _IDEvento_EvtCR_W
			End Get
		End Property

		Public ReadOnly Property ReciboEntrega_EvtCR As WhereParameter
			Get
				If _ReciboEntrega_EvtCR_W Is Nothing Then
					_ReciboEntrega_EvtCR_W = TearOff.ReciboEntrega_EvtCR
				End If
				Return _ReciboEntrega_EvtCR_W
			End Get
		End Property

		Public ReadOnly Property Download_EvtCR As WhereParameter
			Get
				If _Download_EvtCR_W Is Nothing Then
					_Download_EvtCR_W = TearOff.Download_EvtCR
				End If
				Return _Download_EvtCR_W
			End Get
		End Property

		Public ReadOnly Property ArquivoDownloadXML_EvtCR As WhereParameter
			Get
				If _ArquivoDownloadXML_EvtCR_W Is Nothing Then
					_ArquivoDownloadXML_EvtCR_W = TearOff.ArquivoDownloadXML_EvtCR
				End If
				Return _ArquivoDownloadXML_EvtCR_W
			End Get
		End Property

		Public ReadOnly Property CodRespostaDownload_EvtCR As WhereParameter
			Get
				If _CodRespostaDownload_EvtCR_W Is Nothing Then
					_CodRespostaDownload_EvtCR_W = TearOff.CodRespostaDownload_EvtCR
				End If
				Return _CodRespostaDownload_EvtCR_W
			End Get
		End Property

		Public ReadOnly Property DescRespostaDownload_EvtCR As WhereParameter
			Get
				If _DescRespostaDownload_EvtCR_W Is Nothing Then
					_DescRespostaDownload_EvtCR_W = TearOff.DescRespostaDownload_EvtCR
				End If
				Return _DescRespostaDownload_EvtCR_W
			End Get
		End Property

		Public ReadOnly Property DataDownload_EvtCR As WhereParameter
			Get
				If _DataDownload_EvtCR_W Is Nothing Then
					_DataDownload_EvtCR_W = TearOff.DataDownload_EvtCR
				End If
				Return _DataDownload_EvtCR_W
			End Get
		End Property

		Public ReadOnly Property UsrDownload_EvtCR As WhereParameter
			Get
				If _UsrDownload_EvtCR_W Is Nothing Then
					_UsrDownload_EvtCR_W = TearOff.UsrDownload_EvtCR
				End If
				Return _UsrDownload_EvtCR_W
			End Get
		End Property

	''' <summary>
	''' Clearing the cached parameters together with FlushWhereParameters keeps the two in step. The
	''' next read of a column property then registers a new condition instead of returning one the
	''' query no longer holds.
	''' </summary>
	Public Sub WhereClauseReset()

		_NumRetorno_EvtCR_W = Nothing
		_NumSeqEvtCon_EvtCR_W = Nothing
		_IDEvento_EvtCR_W = Nothing
		_ReciboEntrega_EvtCR_W = Nothing
		_Download_EvtCR_W = Nothing
		_ArquivoDownloadXML_EvtCR_W = Nothing
		_CodRespostaDownload_EvtCR_W = Nothing
		_DescRespostaDownload_EvtCR_W = Nothing
		_DataDownload_EvtCR_W = Nothing
		_UsrDownload_EvtCR_W = Nothing

		Me._entity.Query.FlushWhereParameters()

	End Sub

	Private _NumRetorno_EvtCR_W As WhereParameter = Nothing
	Private _NumSeqEvtCon_EvtCR_W As WhereParameter = Nothing
	Private _IDEvento_EvtCR_W As WhereParameter = Nothing
	Private _ReciboEntrega_EvtCR_W As WhereParameter = Nothing
	Private _Download_EvtCR_W As WhereParameter = Nothing
	Private _ArquivoDownloadXML_EvtCR_W As WhereParameter = Nothing
	Private _CodRespostaDownload_EvtCR_W As WhereParameter = Nothing
	Private _DescRespostaDownload_EvtCR_W As WhereParameter = Nothing
	Private _DataDownload_EvtCR_W As WhereParameter = Nothing
	Private _UsrDownload_EvtCR_W As WhereParameter = Nothing
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	
	<ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Every read creates a new equality WhereParameter and registers it under QuerySource,
			''' so callers that want one condition per column should go through the cached
			''' WhereClause properties.
			''' </summary>
			Public ReadOnly Property NumRetorno_EvtCR() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRetorno_EvtCR, Parameters.NumRetorno_EvtCR, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSeqEvtCon_EvtCR() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSeqEvtCon_EvtCR, Parameters.NumSeqEvtCon_EvtCR, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IDEvento_EvtCR() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IDEvento_EvtCR, Parameters.IDEvento_EvtCR, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ReciboEntrega_EvtCR() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ReciboEntrega_EvtCR, Parameters.ReciboEntrega_EvtCR, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Download_EvtCR() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Download_EvtCR, Parameters.Download_EvtCR, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ArquivoDownloadXML_EvtCR() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ArquivoDownloadXML_EvtCR, Parameters.ArquivoDownloadXML_EvtCR, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodRespostaDownload_EvtCR() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodRespostaDownload_EvtCR, Parameters.CodRespostaDownload_EvtCR, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescRespostaDownload_EvtCR() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DescRespostaDownload_EvtCR, Parameters.DescRespostaDownload_EvtCR, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataDownload_EvtCR() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataDownload_EvtCR, Parameters.DataDownload_EvtCR, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrDownload_EvtCR() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrDownload_EvtCR, Parameters.UsrDownload_EvtCR, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	End class
	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregates. The cached properties register a column once, and the
	''' tear-off registers it again on each read.
	''' </summary>
	<ComVisible(False)>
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

		Public ReadOnly Property NumRetorno_EvtCR As AggregateParameter
			Get
				If _NumRetorno_EvtCR_W Is Nothing Then
					_NumRetorno_EvtCR_W = TearOff.NumRetorno_EvtCR
				End If
				Return _NumRetorno_EvtCR_W
			End Get
		End Property

		Public ReadOnly Property NumSeqEvtCon_EvtCR As AggregateParameter
			Get
				If _NumSeqEvtCon_EvtCR_W Is Nothing Then
					_NumSeqEvtCon_EvtCR_W = TearOff.NumSeqEvtCon_EvtCR
				End If
				Return _NumSeqEvtCon_EvtCR_W
			End Get
		End Property

		Public ReadOnly Property IDEvento_EvtCR As AggregateParameter
			Get
				If _IDEvento_EvtCR_W Is Nothing Then
					_IDEvento_EvtCR_W = TearOff.IDEvento_EvtCR
				End If
				Return _IDEvento_EvtCR_W
			End Get
		End Property

		Public ReadOnly Property ReciboEntrega_EvtCR As AggregateParameter
			Get
				If _ReciboEntrega_EvtCR_W Is Nothing Then
					_ReciboEntrega_EvtCR_W = TearOff.ReciboEntrega_EvtCR
				End If
				Return _ReciboEntrega_EvtCR_W
			End Get
		End Property

		Public ReadOnly Property Download_EvtCR As AggregateParameter
			Get
				If _Download_EvtCR_W Is Nothing Then
					_Download_EvtCR_W = TearOff.Download_EvtCR
				End If
				Return _Download_EvtCR_W
			End Get
		End Property

		Public ReadOnly Property ArquivoDownloadXML_EvtCR As AggregateParameter
			Get
				If _ArquivoDownloadXML_EvtCR_W Is Nothing Then
					_ArquivoDownloadXML_EvtCR_W = TearOff.ArquivoDownloadXML_EvtCR
				End If
				Return _ArquivoDownloadXML_EvtCR_W
			End Get
		End Property

		Public ReadOnly Property CodRespostaDownload_EvtCR As AggregateParameter
			Get
				If _CodRespostaDownload_EvtCR_W Is Nothing Then
					_CodRespostaDownload_EvtCR_W = TearOff.CodRespostaDownload_EvtCR
				End If
				Return _CodRespostaDownload_EvtCR_W
			End Get
		End Property

		Public ReadOnly Property DescRespostaDownload_EvtCR As AggregateParameter
			Get
				If _DescRespostaDownload_EvtCR_W Is Nothing Then
					_DescRespostaDownload_EvtCR_W = TearOff.DescRespostaDownload_EvtCR
				End If
				Return _DescRespostaDownload_EvtCR_W
			End Get
		End Property

		Public ReadOnly Property DataDownload_EvtCR As AggregateParameter
			Get
				If _DataDownload_EvtCR_W Is Nothing Then
					_DataDownload_EvtCR_W = TearOff.DataDownload_EvtCR
				End If
				Return _DataDownload_EvtCR_W
			End Get
		End Property

		Public ReadOnly Property UsrDownload_EvtCR As AggregateParameter
			Get
				If _UsrDownload_EvtCR_W Is Nothing Then
					_UsrDownload_EvtCR_W = TearOff.UsrDownload_EvtCR
				End If
				Return _UsrDownload_EvtCR_W
			End Get
		End Property

	''' <summary>
	''' Clears the cached aggregate parameters and flushes them from the Query, so the next property
	''' read registers a new aggregate parameter.
	''' </summary>
	Public Sub AggregateClauseReset()

		_NumRetorno_EvtCR_W = Nothing
		_NumSeqEvtCon_EvtCR_W = Nothing
		_IDEvento_EvtCR_W = Nothing
		_ReciboEntrega_EvtCR_W = Nothing
		_Download_EvtCR_W = Nothing
		_ArquivoDownloadXML_EvtCR_W = Nothing
		_CodRespostaDownload_EvtCR_W = Nothing
		_DescRespostaDownload_EvtCR_W = Nothing
		_DataDownload_EvtCR_W = Nothing
		_UsrDownload_EvtCR_W = Nothing

		Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _NumRetorno_EvtCR_W As AggregateParameter = Nothing
	Private _NumSeqEvtCon_EvtCR_W As AggregateParameter = Nothing
	Private _IDEvento_EvtCR_W As AggregateParameter = Nothing
	Private _ReciboEntrega_EvtCR_W As AggregateParameter = Nothing
	Private _Download_EvtCR_W As AggregateParameter = Nothing
	Private _ArquivoDownloadXML_EvtCR_W As AggregateParameter = Nothing
	Private _CodRespostaDownload_EvtCR_W As AggregateParameter = Nothing
	Private _DescRespostaDownload_EvtCR_W As AggregateParameter = Nothing
	Private _DataDownload_EvtCR_W As AggregateParameter = Nothing
	Private _UsrDownload_EvtCR_W As AggregateParameter = Nothing
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	
	<ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumRetorno_EvtCR() As AggregateParameter
				Get
					' Registered with AddAggregateParameter without a source name, unlike where
					' parameters, which pass QuerySource.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRetorno_EvtCR, Parameters.NumRetorno_EvtCR)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSeqEvtCon_EvtCR() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSeqEvtCon_EvtCR, Parameters.NumSeqEvtCon_EvtCR)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IDEvento_EvtCR() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IDEvento_EvtCR, Parameters.IDEvento_EvtCR)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ReciboEntrega_EvtCR() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ReciboEntrega_EvtCR, Parameters.ReciboEntrega_EvtCR)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Download_EvtCR() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Download_EvtCR, Parameters.Download_EvtCR)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ArquivoDownloadXML_EvtCR() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ArquivoDownloadXML_EvtCR, Parameters.ArquivoDownloadXML_EvtCR)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodRespostaDownload_EvtCR() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodRespostaDownload_EvtCR, Parameters.CodRespostaDownload_EvtCR)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescRespostaDownload_EvtCR() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescRespostaDownload_EvtCR, Parameters.DescRespostaDownload_EvtCR)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataDownload_EvtCR() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataDownload_EvtCR, Parameters.DataDownload_EvtCR)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrDownload_EvtCR() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrDownload_EvtCR, Parameters.UsrDownload_EvtCR)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	End class
	#End Region	
	
	#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter taken from the Joins list. Its conditions live in that
	''' JoinParameter's JoinConditions dictionary, and the fields here only cache references to
	''' them.
	''' </summary>
	<ComVisible(False)>
	Public class JoinClause
	
		Public Sub New(ByVal JParameter As JoinParameter)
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

		''' <summary>
		''' Result columns are kept on the JoinParameter, not on this wrapper, so they survive the
		''' creation of new wrappers for the same alias.
		''' </summary>
		Public sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End sub
		
		Public sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End sub
		
		''' <summary>
		''' Clears the dictionary and the cached references together. A cached field left set would
		''' point to a condition the join no longer holds.
		''' </summary>
		Protected sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumRetorno_EvtCR_J = Nothing
			Me._NumSeqEvtCon_EvtCR_J = Nothing
			Me._IDEvento_EvtCR_J = Nothing
			Me._ReciboEntrega_EvtCR_J = Nothing
			Me._Download_EvtCR_J = Nothing
			Me._ArquivoDownloadXML_EvtCR_J = Nothing
			Me._CodRespostaDownload_EvtCR_J = Nothing
			Me._DescRespostaDownload_EvtCR_J = Nothing
			Me._DataDownload_EvtCR_J = Nothing
			Me._UsrDownload_EvtCR_J = Nothing
		End sub
		
		''' <summary>
		''' Builds the key from the parameter name with "@" removed. Without a source clause the
		''' plain column name is used; with one whose alias is R it becomes
		''' "[R].[NumRetorno_EvtCR]". An existing condition with that key is returned unchanged,
		''' Operand included.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim JoinColumnName As String 
			If FromJoinClause Is Nothing Then
				JoinColumnName = ColumnParameter.Name.Replace("@","")
			Else
				JoinColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If
			Dim JC as JoinCondition
			If Me._joinparameter.JoinConditions.ContainsKey(JoinColumnName) Then
				JC = Me._joinparameter.JoinConditions(JoinColumnName)
			Else
				JC = New JoinCondition(JoinColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(JC)
			End If
			Return JC
		End Function
		
		''' <summary>
		''' The per-column properties cache what TearOff returns. TearOff also looks in the
		''' dictionary first, so a new wrapper for the same alias still finds the earlier condition.
		''' </summary>
		Public ReadOnly Property NumRetorno_EvtCR() As JoinCondition
			Get
				If _NumRetorno_EvtCR_J Is Nothing Then
					_NumRetorno_EvtCR_J = Me.TearOff.NumRetorno_EvtCR
				End If
				Return _NumRetorno_EvtCR_J
			End Get
		End Property

		Public ReadOnly Property NumSeqEvtCon_EvtCR() As JoinCondition
			Get
				If _NumSeqEvtCon_EvtCR_J Is Nothing Then
					_NumSeqEvtCon_EvtCR_J = Me.TearOff.NumSeqEvtCon_EvtCR
				End If
				Return _NumSeqEvtCon_EvtCR_J
			End Get
		End Property

		Public ReadOnly Property IDEvento_EvtCR() As JoinCondition
			Get
				If _IDEvento_EvtCR_J Is Nothing Then
					_IDEvento_EvtCR_J = Me.TearOff.IDEvento_EvtCR
				End If
				Return _IDEvento_EvtCR_J
			End Get
		End Property

		Public ReadOnly Property ReciboEntrega_EvtCR() As JoinCondition
			Get
				If _ReciboEntrega_EvtCR_J Is Nothing Then
					_ReciboEntrega_EvtCR_J = Me.TearOff.ReciboEntrega_EvtCR
				End If
				Return _ReciboEntrega_EvtCR_J
			End Get
		End Property

		Public ReadOnly Property Download_EvtCR() As JoinCondition
			Get
				If _Download_EvtCR_J Is Nothing Then
					_Download_EvtCR_J = Me.TearOff.Download_EvtCR
				End If
				Return _Download_EvtCR_J
			End Get
		End Property

		Public ReadOnly Property ArquivoDownloadXML_EvtCR() As JoinCondition
			Get
				If _ArquivoDownloadXML_EvtCR_J Is Nothing Then
					_ArquivoDownloadXML_EvtCR_J = Me.TearOff.ArquivoDownloadXML_EvtCR
				End If
				Return _ArquivoDownloadXML_EvtCR_J
			End Get
		End Property

		Public ReadOnly Property CodRespostaDownload_EvtCR() As JoinCondition
			Get
				If _CodRespostaDownload_EvtCR_J Is Nothing Then
					_CodRespostaDownload_EvtCR_J = Me.TearOff.CodRespostaDownload_EvtCR
				End If
				Return _CodRespostaDownload_EvtCR_J
			End Get
		End Property

		Public ReadOnly Property DescRespostaDownload_EvtCR() As JoinCondition
			Get
				If _DescRespostaDownload_EvtCR_J Is Nothing Then
					_DescRespostaDownload_EvtCR_J = Me.TearOff.DescRespostaDownload_EvtCR
				End If
				Return _DescRespostaDownload_EvtCR_J
			End Get
		End Property

		Public ReadOnly Property DataDownload_EvtCR() As JoinCondition
			Get
				If _DataDownload_EvtCR_J Is Nothing Then
					_DataDownload_EvtCR_J = Me.TearOff.DataDownload_EvtCR
				End If
				Return _DataDownload_EvtCR_J
			End Get
		End Property

		Public ReadOnly Property UsrDownload_EvtCR() As JoinCondition
			Get
				If _UsrDownload_EvtCR_J Is Nothing Then
					_UsrDownload_EvtCR_J = Me.TearOff.UsrDownload_EvtCR
				End If
				Return _UsrDownload_EvtCR_J
			End Get
		End Property

	Private _NumRetorno_EvtCR_J As JoinCondition = Nothing
	Private _NumSeqEvtCon_EvtCR_J As JoinCondition = Nothing
	Private _IDEvento_EvtCR_J As JoinCondition = Nothing
	Private _ReciboEntrega_EvtCR_J As JoinCondition = Nothing
	Private _Download_EvtCR_J As JoinCondition = Nothing
	Private _ArquivoDownloadXML_EvtCR_J As JoinCondition = Nothing
	Private _CodRespostaDownload_EvtCR_J As JoinCondition = Nothing
	Private _DescRespostaDownload_EvtCR_J As JoinCondition = Nothing
	Private _DataDownload_EvtCR_J As JoinCondition = Nothing
	Private _UsrDownload_EvtCR_J As JoinCondition = Nothing
	
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	
	<ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			''' <summary>
			''' Keyed by the plain column name, with "EventoConsultaRetorno" as the source. The
			''' condition is created and added only when the key is absent, so repeated reads never
			''' duplicate a join condition.
			''' </summary>
			Public ReadOnly Property NumRetorno_EvtCR() As JoinCondition
				Get				
						Dim where As JoinCondition 
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumRetorno_EvtCR) Then
							where = Me._clause.JoinConditions(ColumnNames.NumRetorno_EvtCR)
						Else
							where = New JoinCondition(ColumnNames.NumRetorno_EvtCR, Parameters.NumRetorno_EvtCR, "",WhereParameter.Operand.Equal, False, Nothing, "EventoConsultaRetorno")
							Me._clause.AddJoinCondition(where)
						End If
					Return where

				End Get
			End Property

			Public ReadOnly Property NumSeqEvtCon_EvtCR() As JoinCondition
				Get				
						Dim where As JoinCondition 
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSeqEvtCon_EvtCR) Then
							where = Me._clause.JoinConditions(ColumnNames.NumSeqEvtCon_EvtCR)
						Else
							where = New JoinCondition(ColumnNames.NumSeqEvtCon_EvtCR, Parameters.NumSeqEvtCon_EvtCR, "",WhereParameter.Operand.Equal, False, Nothing, "EventoConsultaRetorno")
							Me._clause.AddJoinCondition(where)
						End If
					Return where

				End Get
			End Property

			Public ReadOnly Property IDEvento_EvtCR() As JoinCondition
				Get				
						Dim where As JoinCondition 
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.IDEvento_EvtCR) Then
							where = Me._clause.JoinConditions(ColumnNames.IDEvento_EvtCR)
						Else
							where = New JoinCondition(ColumnNames.IDEvento_EvtCR, Parameters.IDEvento_EvtCR, "",WhereParameter.Operand.Equal, False, Nothing, "EventoConsultaRetorno")
							Me._clause.AddJoinCondition(where)
						End If
					Return where

				End Get
			End Property

			Public ReadOnly Property ReciboEntrega_EvtCR() As JoinCondition
				Get				
						Dim where As JoinCondition 
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.ReciboEntrega_EvtCR) Then
							where = Me._clause.JoinConditions(ColumnNames.ReciboEntrega_EvtCR)
						Else
							where = New JoinCondition(ColumnNames.ReciboEntrega_EvtCR, Parameters.ReciboEntrega_EvtCR, "",WhereParameter.Operand.Equal, False, Nothing, "EventoConsultaRetorno")
							Me._clause.AddJoinCondition(where)
						End If
					Return where

				End Get
			End Property

			Public ReadOnly Property Download_EvtCR() As JoinCondition
				Get				
						Dim where As JoinCondition 
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Download_EvtCR) Then
							where = Me._clause.JoinConditions(ColumnNames.Download_EvtCR)
						Else
							where = New JoinCondition(ColumnNames.Download_EvtCR, Parameters.Download_EvtCR, "",WhereParameter.Operand.Equal, False, Nothing, "EventoConsultaRetorno")
							Me._clause.AddJoinCondition(where)
						End If
					Return where

				End Get
			End Property

			Public ReadOnly Property ArquivoDownloadXML_EvtCR() As JoinCondition
				Get				
						Dim where As JoinCondition 
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.ArquivoDownloadXML_EvtCR) Then
							where = Me._clause.JoinConditions(ColumnNames.ArquivoDownloadXML_EvtCR)
						Else
							where = New JoinCondition(ColumnNames.ArquivoDownloadXML_EvtCR, Parameters.ArquivoDownloadXML_EvtCR, "",WhereParameter.Operand.Equal, False, Nothing, "EventoConsultaRetorno")
							Me._clause.AddJoinCondition(where)
						End If
					Return where

				End Get
			End Property

			Public ReadOnly Property CodRespostaDownload_EvtCR() As JoinCondition
				Get				
						Dim where As JoinCondition 
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodRespostaDownload_EvtCR) Then
							where = Me._clause.JoinConditions(ColumnNames.CodRespostaDownload_EvtCR)
						Else
							where = New JoinCondition(ColumnNames.CodRespostaDownload_EvtCR, Parameters.CodRespostaDownload_EvtCR, "",WhereParameter.Operand.Equal, False, Nothing, "EventoConsultaRetorno")
							Me._clause.AddJoinCondition(where)
						End If
					Return where

				End Get
			End Property

			Public ReadOnly Property DescRespostaDownload_EvtCR() As JoinCondition
				Get				
						Dim where As JoinCondition 
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DescRespostaDownload_EvtCR) Then
							where = Me._clause.JoinConditions(ColumnNames.DescRespostaDownload_EvtCR)
						Else
							where = New JoinCondition(ColumnNames.DescRespostaDownload_EvtCR, Parameters.DescRespostaDownload_EvtCR, "",WhereParameter.Operand.Equal, False, Nothing, "EventoConsultaRetorno")
							Me._clause.AddJoinCondition(where)
						End If
					Return where

				End Get
			End Property

			Public ReadOnly Property DataDownload_EvtCR() As JoinCondition
				Get				
						Dim where As JoinCondition 
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataDownload_EvtCR) Then
							where = Me._clause.JoinConditions(ColumnNames.DataDownload_EvtCR)
						Else
							where = New JoinCondition(ColumnNames.DataDownload_EvtCR, Parameters.DataDownload_EvtCR, "",WhereParameter.Operand.Equal, False, Nothing, "EventoConsultaRetorno")
							Me._clause.AddJoinCondition(where)
						End If
					Return where

				End Get
			End Property

			Public ReadOnly Property UsrDownload_EvtCR() As JoinCondition
				Get				
						Dim where As JoinCondition 
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrDownload_EvtCR) Then
							where = Me._clause.JoinConditions(ColumnNames.UsrDownload_EvtCR)
						Else
							where = New JoinCondition(ColumnNames.UsrDownload_EvtCR, Parameters.UsrDownload_EvtCR, "",WhereParameter.Operand.Equal, False, Nothing, "EventoConsultaRetorno")
							Me._clause.AddJoinCondition(where)
						End If
					Return where

				End Get
			End Property


			Private _clause as JoinParameter
		End Class
	End class
	#End Region	

	''' <summary>
	''' Lets callers index joins by alias. An unknown alias yields Nothing rather than an exception.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter


		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					' Returns a new JoinClause around the stored JoinParameter on every read.
					' Cached condition fields are lost between reads, but the conditions
					' themselves persist in the JoinParameter.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get			
		End Property
	End Class
	
	''' <summary>
	''' The three clause objects are created on first use by Where, Aggregate and Joins and then
	''' kept for the entity's lifetime.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing	
	
End Class
