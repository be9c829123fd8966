' Maps rows of the SecuritizacaoParcelaVenda table onto an ADO-backed SqlClientEntity. Typed and
' string properties read and write the current row's columns. Load, insert, update and delete
' commands are built as parameterised SQL text from one shared set of parameter definitions.
' Num_parven is both primary key and identity, so inserts leave it out and read it back through
' SCOPE_IDENTITY, and deletes filter on it alone. The info-object methods check required columns
' before calling the base Insert, Alter and Delete, and Delete also drops the matching loaded row;
' the nested Where, Aggregate and Join classes register conditions with the entity's Query on the
' first read of a column property, until their reset or clear method runs.
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Text
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Public MustInherit Class _SecuritizacaoParcelaVenda
	Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource is the table name that every command here interpolates: LoadAll,
		' LoadByPrimaryKey, the insert and delete text, and the table argument of each Where
		' tear-off. Changing it retargets all of them together.
		Me.QuerySource = "SecuritizacaoParcelaVenda"
	End Sub

       ''' <summary>
       ''' Parameter definitions shared by the commands and by the where, aggregate and join
       ''' conditions. Each name is its column name with a leading @, and GetInsertCommand relies on
       ''' this when it strips the @ to build its column list. Width is 0 for the numeric and date
       ''' types and the declared length for each varchar.
       ''' </summary>
       <ComVisible(False)>
       Public Class Parameters

           ''' <summary>
           ''' Nothing is stored in this class: every read of a property calls CriaADODBAParameter
           ''' again with the same name, type and width.
           ''' </summary>
           Public Shared ReadOnly Property Num_parven As UAUADODB.Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@Num_parven", SqlDbType.Int, 0)
               End Get
           End Property

           Public Shared ReadOnly Property NumSec_parven As UAUADODB.Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@NumSec_parven", SqlDbType.Int, 0)
               End Get
           End Property

           Public Shared ReadOnly Property Empresa_parven As UAUADODB.Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@Empresa_parven", SqlDbType.SmallInt, 0)
               End Get
           End Property

           Public Shared ReadOnly Property Obra_parven As UAUADODB.Parameter
               Get
                   ' Obra_parven is a varchar of width 5; TipoParc_parven takes 3 and
                   ' UsrCad_parver 8, and every command built from these parameters carries these
                   ' widths.
                   Return UAUADODBUtil.CriaADODBAParameter("@Obra_parven", SqlDbType.VarChar, 5)
               End Get
           End Property

           Public Shared ReadOnly Property NumVend_parven As UAUADODB.Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@NumVend_parven", SqlDbType.Int, 0)
               End Get
           End Property

           Public Shared ReadOnly Property TipoParc_parven As UAUADODB.Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@TipoParc_parven", SqlDbType.VarChar, 3)
               End Get
           End Property

           Public Shared ReadOnly Property NumParc_parven As UAUADODB.Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@NumParc_parven", SqlDbType.Int, 0)
               End Get
           End Property

           Public Shared ReadOnly Property NumParcGer_parven As UAUADODB.Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_parven", SqlDbType.Int, 0)
               End Get
           End Property

           Public Shared ReadOnly Property UsrCad_parver As UAUADODB.Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_parver", SqlDbType.VarChar, 8)
               End Get
           End Property

           Public Shared ReadOnly Property DataCad_parven As UAUADODB.Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@DataCad_parven", SqlDbType.DateTime, 0)
               End Get
           End Property

       End Class

	''' <summary>
	''' Appends a row with no columns set. The overload taking an info object checks its data first,
	''' then decides whether to reuse a loaded row before filling it.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

		Dim listaParametros As ListDictionary = Nothing

		' The parameter list stays Nothing and the text is a bare SELECT * over QuerySource with
		' no filter, so every row of the table is loaded.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Builds the text in three steps. CriaDeclaracaoParametros turns the one-entry parameter list
	''' into declaration text, a SELECT ending in WHERE is appended, and the base primary-key
	''' condition is joined on only in the final LoadFromSql call.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( ByVal Num_parven As Int32) As Boolean

		Dim listaParametros As ListDictionary = New ListDictionary()
		Dim _WhereString As String = ""
		
		listaParametros.Add(Parameters.Num_parven, Num_parven)

		Dim sqlString As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		' _WhereString is still empty here, so this text ends at WHERE. Moving the
		' GetWherePrimaryKey assignment above this line would put the condition into the text
		' twice.
		sqlString = sqlString & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _WhereString

		_WhereString = MyBase.GetWherePrimaryKey()
	
		Return MyBase.LoadFromSql(sqlString & _WhereString, listaParametros, CommandTypeEnum.adCmdText)

	End Function

       ''' <summary>
       ''' Holds the instance that ColumnNamesCOM hands out. It is created on the first call and
       ''' reused afterwards, so every caller on this entity gets the same object.
       ''' </summary>
       Dim aql As SecuritizacaoParcelaVendaColumnNames
       Public Function ColumnNamesCOM() As SecuritizacaoParcelaVendaColumnNames
           If aql Is Nothing Then
               aql = New SecuritizacaoParcelaVendaColumnNames
           End If
           Return aql
       End Function

	''' <summary>
	''' One Field slot per column; each typed property below passes its slot and the column name to
	''' GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' Each typed accessor reaches the current row through GetField and then the base helper for
	''' its type. The Int32 columns use GetInteger/SetInteger, Empresa_parven uses the short pair,
	''' the varchars use the string pair and DataCad_parven uses the DateTime pair.
	''' </summary>
	Public Overridable Property Num_parven As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_parven, "Num_parven"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Num_parven, "Num_parven"), Value)
		End Set
	End Property

	
	Public Overridable Property NumSec_parven As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumSec_parven, "NumSec_parven"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumSec_parven, "NumSec_parven"), Value)
		End Set
	End Property

	
	Public Overridable Property Empresa_parven As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_parven, "Empresa_parven"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_parven, "Empresa_parven"), Value)
		End Set
	End Property

	
	Public Overridable Property Obra_parven As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_parven, "Obra_parven"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_parven, "Obra_parven"), Value)
		End Set
	End Property

	
	Public Overridable Property NumVend_parven As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_parven, "NumVend_parven"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumVend_parven, "NumVend_parven"), Value)
		End Set
	End Property

	
	Public Overridable Property TipoParc_parven As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TipoParc_parven, "TipoParc_parven"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.TipoParc_parven, "TipoParc_parven"), Value)
		End Set
	End Property

	
	Public Overridable Property NumParc_parven As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_parven, "NumParc_parven"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumParc_parven, "NumParc_parven"), Value)
		End Set
	End Property

	
	Public Overridable Property NumParcGer_parven As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_parven, "NumParcGer_parven"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_parven, "NumParcGer_parven"), Value)
		End Set
	End Property

	
	Public Overridable Property UsrCad_parver As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_parver, "UsrCad_parver"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_parver, "UsrCad_parver"), Value)
		End Set
	End Property

	
	Public Overridable Property DataCad_parven As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_parven, "DataCad_parven"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_parven, "DataCad_parven"), Value)
		End Set
	End Property

	
	''' <summary>
	''' String views of the same columns. A null column reads as String.Empty. Assigning
	''' String.Empty sets the column to null instead of converting it, and because VB string
	''' equality treats Nothing as equal to String.Empty, assigning Nothing also nulls it. Any other
	''' text is converted by the base *AsString helper and stored through the typed property.
	''' </summary>
	Public Overridable Property s_Num_parven() As String
		Get
			If Me.IsColumnNull("Num_parven") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_parven, "Num_parven"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Num_parven")
			Else
				Me.Num_parven = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	
	Public Overridable Property s_NumSec_parven() As String
		Get
			If Me.IsColumnNull("NumSec_parven") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSec_parven, "NumSec_parven"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumSec_parven")
			Else
				Me.NumSec_parven = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	
	''' <summary>
	''' Empresa_parven is the only Int16 column, so its text form goes through GetShortAsString and
	''' SetShortAsString instead of the integer pair.
	''' </summary>
	Public Overridable Property s_Empresa_parven() As String
		Get
			If Me.IsColumnNull("Empresa_parven") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_parven, "Empresa_parven"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Empresa_parven")
			Else
				Me.Empresa_parven = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	
	''' <summary>
	''' Through these string views a varchar column can never hold an empty string, because empty
	''' input becomes null. A caller that needs a stored empty value must assign Obra_parven
	''' directly.
	''' </summary>
	Public Overridable Property s_Obra_parven() As String
		Get
			If Me.IsColumnNull("Obra_parven") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_parven, "Obra_parven"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Obra_parven")
			Else
				Me.Obra_parven = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	
	Public Overridable Property s_NumVend_parven() As String
		Get
			If Me.IsColumnNull("NumVend_parven") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_parven, "NumVend_parven"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumVend_parven")
			Else
				Me.NumVend_parven = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	
	Public Overridable Property s_TipoParc_parven() As String
		Get
			If Me.IsColumnNull("TipoParc_parven") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoParc_parven, "TipoParc_parven"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoParc_parven")
			Else
				Me.TipoParc_parven = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	
	Public Overridable Property s_NumParc_parven() As String
		Get
			If Me.IsColumnNull("NumParc_parven") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_parven, "NumParc_parven"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumParc_parven")
			Else
				Me.NumParc_parven = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	
	Public Overridable Property s_NumParcGer_parven() As String
		Get
			If Me.IsColumnNull("NumParcGer_parven") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGer_parven, "NumParcGer_parven"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumParcGer_parven")
			Else
				Me.NumParcGer_parven = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	
	Public Overridable Property s_UsrCad_parver() As String
		Get
			If Me.IsColumnNull("UsrCad_parver") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_parver, "UsrCad_parver"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrCad_parver")
			Else
				Me.UsrCad_parver = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	
	''' <summary>
	''' DataCad_parven's text is formatted and parsed by the base DateTime string helpers; empty
	''' input nulls the column, as for the other columns.
	''' </summary>
	Public Overridable Property s_DataCad_parven() As String
		Get
			If Me.IsColumnNull("DataCad_parven") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_parven, "DataCad_parven"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataCad_parven")
			Else
				Me.DataCad_parven = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' Created on the first read of Where and kept for the entity's lifetime, so the conditions
	''' cached inside it survive between reads until WhereClauseReset.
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
	''' Created on the first read of Aggregate and kept afterwards, so cached aggregate parameters
	''' persist until AggregateClauseReset.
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
	''' Builds INSERT text with ADO positional ? placeholders. CreateParameters appends ten
	''' parameters with Num_parven last. The loop lists the other nine as columns with one ? each,
	''' and the trailing SELECT ? = SCOPE_IDENTITY() takes the tenth, which is switched to output.
	''' The text reads INSERT INTO [SecuritizacaoParcelaVenda] ([NumSec_parven],…,[DataCad_parven])
	''' VALUES (?,…,?) followed by the SELECT.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
	
		Dim strInsertSP As StringBuilder = New StringBuilder()
		Dim strValuesSP As StringBuilder = New StringBuilder()
	
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)


		' Placeholders bind by position. The column order therefore follows the parameter order,
		' and Num_parven must remain the last parameter so that the final ? lands on it.
		For Each p As UAUADODB.Parameter In cmd.Parameters
			If p.Name <> Parameters.Num_parven.Name Then
	
				strInsertSP.Append("[")
				' The column name is the parameter name with @ removed, so each parameter name
				' must match its column exactly.
				strInsertSP.Append(p.Name.Replace("@", ""))
				strInsertSP.Append("],")
				strValuesSP.Append("?,")
	
			End If
		Next
		
		Dim param As UAUADODB.Parameter = New UAUADODB.ParameterClass()
		' Num_parven is the identity column, so its value is not inserted. Marking it output lets
		' the SCOPE_IDENTITY result return through that same parameter, which is found by name,
		' not position.
		cmd.Parameters.Item(Parameters.Num_parven.Name).Direction = ParameterDirectionEnum.adParamOutput
		
		' ToString(0, Length - 1) drops the trailing comma from both lists. The nine data
		' parameters are always present, so neither list is ever empty when it is trimmed.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
			" SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, strInsertSP.ToString(0, strInsertSP.Length - 1), strValuesSP.ToString(0, strValuesSP.Length - 1), "?")
		
		Return cmd
	  
	End Function	

	''' <summary>
	''' Uses the same ten parameters as the insert, Num_parven included, and leaves the SQL text to
	''' the base GetSQLUpdate, which receives the whole collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	
	End Function	
	
	''' <summary>
	''' Only the key parameter is appended. CriaDeclaracaoParametros writes declaration text for it,
	''' and the DELETE appended after that filters with the base primary-key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim strDeleteSP As New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		cmd.Parameters.Append(Parameters.Num_parven)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd
	
	End Function	

	''' <summary>
	''' Single place that fixes the parameter order for insert and update. The data columns come
	''' first and Num_parven is appended last, which the trailing ? of GetInsertCommand depends on.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command) 
		cmd.Parameters.Append(Parameters.NumSec_parven)
		cmd.Parameters.Append(Parameters.Empresa_parven)
		cmd.Parameters.Append(Parameters.Obra_parven)
		cmd.Parameters.Append(Parameters.NumVend_parven)
		cmd.Parameters.Append(Parameters.TipoParc_parven)
		cmd.Parameters.Append(Parameters.NumParc_parven)
		cmd.Parameters.Append(Parameters.NumParcGer_parven)
		cmd.Parameters.Append(Parameters.UsrCad_parver)
		cmd.Parameters.Append(Parameters.DataCad_parven)
		cmd.Parameters.Append(Parameters.Num_parven)
	
	End Sub	


	''' <summary>
	''' Num_parven is both the only key column and the identity column. The insert leaves it out,
	''' and the delete and key lookups filter on it alone.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(){"Num_parven"}
	End Function
	
	Protected Overrides Function GetIdentityField() As String
		Return "Num_parven"
	End Function
	
	Public Sub Item(ByVal Index As Integer)

		' An Index at or past RowCount rewinds and then moves RowCount - 1 times, ending on
		' the last row. For example, with RowCount 3 and Index 5 there are two moves. A zero
		' or negative Index stays on the first row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			' Otherwise the cursor moves Index times from the first row, so Index 2 lands on the
			' third row; positions count from zero.
			Me.Rewind()
			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
		
	End Sub

       ''' <summary>
       ''' Created on the first read and registered once with Query.SetJoins, so the joins added
       ''' through this proxy are the ones the query uses. Later reads return the same proxy without
       ''' registering it again.
       ''' </summary>
       Private _joins As JoinsProxy = Nothing
       Public ReadOnly Property Joins() As JoinsProxy
           Get

               If _joins Is Nothing Then
                   _joins = New JoinsProxy
                   Me.Query.SetJoins(_joins)
               End If

               Return _joins

           End Get
       End Property

	''' <summary>
       '''  Valida os dados, gerando acao em tela.
	''' </summary>
	''' <param name="objSecuritizacaoParcelaVendaInfo">SecuritizacaoParcelaVendaInfo - Validação de regras para a classe correspondente</param>
	''' <remarks>SecuritizacaoParcelaVenda</remarks>
	Private Sub ValidaDados(ByVal objSecuritizacaoParcelaVendaInfo as SecuritizacaoParcelaVendaInfo)

		' Validation consists only of the required-column check, and any exception it raises
		' reaches the caller unchanged.
		Try
			ValidaDadosNotNull(objSecuritizacaoParcelaVendaInfo)
		Catch ex As Exception
			'estou jogando nivamente pois futuramente poderei redefinir acoes ao encontrar erros.
			Throw
		End Try
		
	End Sub

	''' <summary>
	''' Valida antes das operações de DELETE
	''' </summary>
	''' <param name="Num_parven">Parâmetro com a Primary Key</param>
	''' <remarks>SecuritizacaoParcelaVenda</remarks>
	Private Sub ValidaDELETE(ByVal Num_parven as Int32)
	End Sub

	''' <summary>
	'''  Valida campos que não podem ser vazios.
	''' </summary>
	''' <param name="objSecuritizacaoParcelaVendaInfo">SecuritizacaoParcelaVendaInfo - Validação de regras para a classe correspondente</param>
	''' <remarks>SecuritizacaoParcelaVenda</remarks>
	''' <exclude/>
	Private Sub ValidaDadosNotNull(ByVal objSecuritizacaoParcelaVendaInfo As SecuritizacaoParcelaVendaInfo)

		' Collects the names of missing required columns, each followed by a comma. With
		' Obra_parven and UsrCad_parver both Nothing, the text ends as
		' "Obra_parven,UsrCad_parver,", and that text, trailing comma included, is the second
		' argument of the exception.
		Dim colunasnulas As String = ""

		Try
			' For the strings, only Nothing counts as missing, so an empty string passes. The
			' numeric columns are not checked at all.
			If objSecuritizacaoParcelaVendaInfo.Obra_parven Is Nothing Then colunasnulas = colunasnulas & "Obra_parven,"
			If objSecuritizacaoParcelaVendaInfo.TipoParc_parven Is Nothing Then colunasnulas = colunasnulas & "TipoParc_parven,"
			If objSecuritizacaoParcelaVendaInfo.UsrCad_parver Is Nothing Then colunasnulas = colunasnulas & "UsrCad_parver,"
			' A DateTime cannot be Nothing, so the date counts as missing when it equals the value
			' CDate produces from this time-only text.
			If objSecuritizacaoParcelaVendaInfo.DataCad_parven = CDate("#12:00:00 AM#") Then colunasnulas = colunasnulas & "DataCad_parven,"
			If colunasnulas <> "" Then Throw New ExceptionValoresInvalidos("", colunasnulas)
		Catch ex As Exception
			'estou jogando nivamente pois futuramente poderei redefinir acoes ao encontrar erros.
			Throw
		End Try

	End Sub

	Public Overloads Sub AddNew(byval objSecuritizacaoParcelaVendaInfo As SecuritizacaoParcelaVendaInfo) 

		Try

			ValidaDados(objSecuritizacaoParcelaVendaInfo)

			' When rows are already loaded, the row whose key matches the info is looked up first.
			' If it is found, its columns are overwritten in place; a row is appended only when
			' the lookup ends at EOF. With no rows loaded there is nothing to search, so a row is
			' always appended.
			If Me.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objSecuritizacaoParcelaVendaInfo)
				If Me.DefaultView.EOF Then MyBase.AddNew()
			Else
				MyBase.AddNew()
			End If

			' Num_parven is not copied. A row found by the lookup keeps the key it was found by,
			' and an appended row's key is left to the identity column.
			Me.NumSec_parven = objSecuritizacaoParcelaVendaInfo.NumSec_parven
			Me.Empresa_parven = objSecuritizacaoParcelaVendaInfo.Empresa_parven
			Me.Obra_parven = objSecuritizacaoParcelaVendaInfo.Obra_parven
			Me.NumVend_parven = objSecuritizacaoParcelaVendaInfo.NumVend_parven
			Me.TipoParc_parven = objSecuritizacaoParcelaVendaInfo.TipoParc_parven
			Me.NumParc_parven = objSecuritizacaoParcelaVendaInfo.NumParc_parven
			Me.NumParcGer_parven = objSecuritizacaoParcelaVendaInfo.NumParcGer_parven
			Me.UsrCad_parver = objSecuritizacaoParcelaVendaInfo.UsrCad_parver
			Me.DataCad_parven = objSecuritizacaoParcelaVendaInfo.DataCad_parven

		Catch ex As Exception
			'estou jogando nivamente pois futuramente poderei redefinir acoes ao encontrar erros.
			Throw
		End Try

	End Sub	

	Public Function Insert(Byval objSecuritizacaoParcelaVendaInfo As SecuritizacaoParcelaVendaInfo) As Int32

		Try

			ValidaDados(objSecuritizacaoParcelaVendaInfo)

			' The check runs before the base Insert, so an info that fails it never reaches the
			' database. The return value is whatever Num_parven the info object holds after the
			' base Insert returns.
			MyBase.Insert(objSecuritizacaoParcelaVendaInfo)

			Return objSecuritizacaoParcelaVendaInfo.Num_parven
			
		Catch ex As Exception

			'estou jogando nivamente pois futuramente poderei redefinir acoes ao encontrar erros.
			Throw

		End Try

	End Function	

	Public Sub Alter(ByVal objSecuritizacaoParcelaVendaInfo As SecuritizacaoParcelaVendaInfo)

		Try

			ValidaDados(objSecuritizacaoParcelaVendaInfo)
			
			' Same required-column check as Insert, then the base Alter receives the whole info
			' object; Num_parven itself is not checked.
			MyBase.Alter(objSecuritizacaoParcelaVendaInfo)

		Catch ex As Exception

			'estou jogando nivamente pois futuramente poderei redefinir acoes ao encontrar erros.
			Throw
		End Try

	End Sub	

	Public Sub Delete(ByVal Num_parven As Int32) 

		Try

			ValidaDELETE(Num_parven)
		
			' Only the key is set here, and the other fields keep their defaults. The overload
			' below does not run the required-column check, so a bare key is enough for it.
			Dim info As SecuritizacaoParcelaVendaInfo = New SecuritizacaoParcelaVendaInfo()
		
			info.Num_parven = Num_parven
	
			Delete(info)

		Catch ex as Exception
			'estou jogando nivamente pois futuramente poderei redefinir acoes ao encontrar erros.
			Throw
		End Try

	End Sub

	Public Sub Delete(Byval objSecuritizacaoParcelaVendaInfo As SecuritizacaoParcelaVendaInfo) 

		Dim s As SecuritizacaoParcelaVenda = New SecuritizacaoParcelaVenda()	

		Try

			ValidaDELETE(objSecuritizacaoParcelaVendaInfo.Num_parven)
		
			' The base delete runs first. The loaded rows are touched only afterwards, and only
			' when some are loaded.
			MyBase.Delete(objSecuritizacaoParcelaVendaInfo)
	
			If Me.RowCount <> 0 Then
				' Position and filter are saved before FindByPrimaryKey repositions the view and
				' are restored at the end, so the caller's current row is kept around the local
				' removal.
				MyBase.ArmazenarPosicaoEFiltro()
		
				' The lookup receives a separate info that carries only Num_parven, so none of the
				' caller's other field values take part in it.
				Dim infoLocal As SecuritizacaoParcelaVendaInfo = New SecuritizacaoParcelaVendaInfo()
				infoLocal.Num_parven = objSecuritizacaoParcelaVendaInfo.Num_parven
		
				MyBase.FindByPrimaryKey(infoLocal)
			
				If Not Me.DefaultView.EOF Then 
					' Removes the loaded row with that key and accepts the change, so the loaded
					' rows agree with the delete already sent. If no loaded row has the key,
					' nothing local changes.
					Me.DefaultView.Delete() 
					Me.AcceptChanges()
				End If
		
				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex as Exception
			'estou jogando nivamente pois futuramente poderei redefinir acoes ao encontrar erros.
			Throw
		End Try

	End Sub

	Public Function GetInfoData() As SecuritizacaoParcelaVendaInfo

		' With no current row (EOF or BOF), the info comes back with every field at its default:
		' Nothing strings, zero numbers and a default DateTime. The required-column check would
		' reject such an info if it were passed back to Insert or Alter.
		Dim info As SecuritizacaoParcelaVendaInfo = New SecuritizacaoParcelaVendaInfo()

		'Existe dados a retornar
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF then
			info.Num_parven = Me.Num_parven
			info.NumSec_parven = Me.NumSec_parven
			info.Empresa_parven = Me.Empresa_parven
			info.Obra_parven = Me.Obra_parven
			info.NumVend_parven = Me.NumVend_parven
			info.TipoParc_parven = Me.TipoParc_parven
			info.NumParc_parven = Me.NumParc_parven
			info.NumParcGer_parven = Me.NumParcGer_parven
			info.UsrCad_parver = Me.UsrCad_parver
			info.DataCad_parven = Me.DataCad_parven
		End If

		Return info
	
	End Function


       ''' <summary>
       ''' COM-exposed mirror of ColumnNames. Each property returns the matching constant, so
       ''' ColumnNamesCOM and ColumnNames always give the same strings.
       ''' </summary>
       <ComClass()>
       Public Class SecuritizacaoParcelaVendaColumnNames

           Public ReadOnly Property Num_parven() As String
		Get
			Return ColumnNames.Num_parven
		End Get
		End Property
		
           Public ReadOnly Property NumSec_parven() As String
		Get
			Return ColumnNames.NumSec_parven
		End Get
		End Property
		
           Public ReadOnly Property Empresa_parven() As String
		Get
			Return ColumnNames.Empresa_parven
		End Get
		End Property
		
           Public ReadOnly Property Obra_parven() As String
		Get
			Return ColumnNames.Obra_parven
		End Get
		End Property
		
           Public ReadOnly Property NumVend_parven() As String
		Get
			Return ColumnNames.NumVend_parven
		End Get
		End Property
		
           Public ReadOnly Property TipoParc_parven() As String
		Get
			Return ColumnNames.TipoParc_parven
		End Get
		End Property
		
           Public ReadOnly Property NumParc_parven() As String
		Get
			Return ColumnNames.NumParc_parven
		End Get
		End Property
		
           Public ReadOnly Property NumParcGer_parven() As String
		Get
			Return ColumnNames.NumParcGer_parven
		End Get
		End Property
		
           Public ReadOnly Property UsrCad_parver() As String
		Get
			Return ColumnNames.UsrCad_parver
		End Get
		End Property
		
           Public ReadOnly Property DataCad_parven() As String
		Get
			Return ColumnNames.DataCad_parven
		End Get
		End Property
		
	End Class

   ''' <summary>
   ''' Column-name constants used as the column argument of every Where, Aggregate and Join
   ''' condition below. Each equals the matching parameter name without its @.
   ''' </summary>
   <ComVisible(False)>
	Public Class ColumnNames
	
		Public Const Num_parven As string = "Num_parven"
		Public Const NumSec_parven As string = "NumSec_parven"
		Public Const Empresa_parven As string = "Empresa_parven"
		Public Const Obra_parven As string = "Obra_parven"
		Public Const NumVend_parven As string = "NumVend_parven"
		Public Const TipoParc_parven As string = "TipoParc_parven"
		Public Const NumParc_parven As string = "NumParc_parven"
		Public Const NumParcGer_parven As string = "NumParcGer_parven"
		Public Const UsrCad_parver As string = "UsrCad_parver"
		Public Const DataCad_parven As string = "DataCad_parven"
		
	End Class

	''' <summary>
	''' Holds one Field reference per column. Only the typed properties use it, each through
	''' GetField with that column's name.
	''' </summary>
	Private Class MyFields
	
           Public Property Num_parven As UAUADODB.Field
           Public Property NumSec_parven As UAUADODB.Field
           Public Property Empresa_parven As UAUADODB.Field
           Public Property Obra_parven As UAUADODB.Field
           Public Property NumVend_parven As UAUADODB.Field
           Public Property TipoParc_parven As UAUADODB.Field
           Public Property NumParc_parven As UAUADODB.Field
           Public Property NumParcGer_parven As UAUADODB.Field
           Public Property UsrCad_parver As UAUADODB.Field
           Public Property DataCad_parven As UAUADODB.Field
	End Class

   ''' <summary>
   ''' Equality filters on single columns for the entity's query. Each column property returns a
   ''' WhereParameter cached here. The first read builds it through TearOff, which also registers it
   ''' with the query, so later reads return the same registered object and add nothing.
   ''' </summary>
   <ComVisible(False)>
   Public Class WhereClause

       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub

       ''' <summary>
       ''' The tear-off is created once per clause and reaches the query through this clause's
       ''' entity.
       ''' </summary>
       Public ReadOnly Property TearOff As TearOffWhereParameter
           Get
               If _tearOff Is Nothing Then
                   _tearOff = new TearOffWhereParameter(Me)
               End If

               Return _tearOff
           End Get
       End Property

       Public ReadOnly Property Num_parven() As WhereParameter
           Get
		    If _Num_parven_W Is Nothing Then
			    _Num_parven_W = TearOff.Num_parven
		    End If
		    Return _Num_parven_W
	    End Get
       End Property

       Public ReadOnly Property NumSec_parven() As WhereParameter
           Get
		    If _NumSec_parven_W Is Nothing Then
			    _NumSec_parven_W = TearOff.NumSec_parven
		    End If
		    Return _NumSec_parven_W
	    End Get
       End Property

       Public ReadOnly Property Empresa_parven() As WhereParameter
           Get
		    If _Empresa_parven_W Is Nothing Then
			    _Empresa_parven_W = TearOff.Empresa_parven
		    End If
		    Return _Empresa_parven_W
	    End Get
       End Property

       Public ReadOnly Property Obra_parven() As WhereParameter
           Get
		    If _Obra_parven_W Is Nothing Then
			    _Obra_parven_W = TearOff.Obra_parven
		    End If
		    Return _Obra_parven_W
	    End Get
       End Property

       Public ReadOnly Property NumVend_parven() As WhereParameter
           Get
		    If _NumVend_parven_W Is Nothing Then
			    _NumVend_parven_W = TearOff.NumVend_parven
		    End If
		    Return _NumVend_parven_W
	    End Get
       End Property

       Public ReadOnly Property TipoParc_parven() As WhereParameter
           Get
		    If _TipoParc_parven_W Is Nothing Then
			    _TipoParc_parven_W = TearOff.TipoParc_parven
		    End If
		    Return _TipoParc_parven_W
	    End Get
       End Property

       Public ReadOnly Property NumParc_parven() As WhereParameter
           Get
		    If _NumParc_parven_W Is Nothing Then
			    _NumParc_parven_W = TearOff.NumParc_parven
		    End If
		    Return _NumParc_parven_W
	    End Get
       End Property

       Public ReadOnly Property NumParcGer_parven() As WhereParameter
           Get
		    If _NumParcGer_parven_W Is Nothing Then
			    _NumParcGer_parven_W = TearOff.NumParcGer_parven
		    End If
		    Return _NumParcGer_parven_W
	    End Get
       End Property

       Public ReadOnly Property UsrCad_parver() As WhereParameter
           Get
		    If _UsrCad_parver_W Is Nothing Then
			    _UsrCad_parver_W = TearOff.UsrCad_parver
		    End If
		    Return _UsrCad_parver_W
	    End Get
       End Property

       Public ReadOnly Property DataCad_parven() As WhereParameter
           Get
		    If _DataCad_parven_W Is Nothing Then
			    _DataCad_parven_W = TearOff.DataCad_parven
		    End If
		    Return _DataCad_parven_W
	    End Get
       End Property

   ''' <summary>
   ''' Caches filled by the column properties. A set value means that column's condition is already
   ''' registered with the query.
   ''' </summary>
   Private _Num_parven_W As WhereParameter = Nothing
   Private _NumSec_parven_W As WhereParameter = Nothing
   Private _Empresa_parven_W As WhereParameter = Nothing
   Private _Obra_parven_W As WhereParameter = Nothing
   Private _NumVend_parven_W As WhereParameter = Nothing
   Private _TipoParc_parven_W As WhereParameter = Nothing
   Private _NumParc_parven_W As WhereParameter = Nothing
   Private _NumParcGer_parven_W As WhereParameter = Nothing
   Private _UsrCad_parver_W As WhereParameter = Nothing
   Private _DataCad_parven_W As WhereParameter = Nothing

     ''' <summary>
     ''' Clears every cached condition, then flushes the query's where parameters, so both sides
     ''' start empty together. Clearing only the caches would leave old conditions in the query.
     ''' Flushing only the query would leave the properties returning conditions it no longer holds.
     ''' </summary>
     Public Sub WhereClauseReset()

	_Num_parven_W = Nothing
   _NumSec_parven_W = Nothing
   _Empresa_parven_W = Nothing
   _Obra_parven_W = Nothing
   _NumVend_parven_W = Nothing
   _TipoParc_parven_W = Nothing
   _NumParc_parven_W = Nothing
   _NumParcGer_parven_W = Nothing
   _UsrCad_parver_W = Nothing
   _DataCad_parven_W = Nothing
       Me._entity.Query.FlushWhereParameters()

     End Sub
   
     ''' <summary>
     ''' The tear-off reads this through _clause._entity to reach both the query and QuerySource.
     ''' </summary>
     Private _entity As BusinessEntity
     Private _tearOff As TearOffWhereParameter

   ''' <summary>
   ''' Uncached factory: every property read builds a new Equal condition on its column and adds it
   ''' to the query. Reading Obra_parven here twice adds two conditions, while reading
   ''' WhereClause.Obra_parven twice adds one.
   ''' </summary>
   <ComVisible(False)>
	Public Class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	

       Public ReadOnly Property Num_parven() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_parven, Parameters.Num_parven, WhereParameter.Operand.Equal)
               ' The condition is registered under the entity's QuerySource, which ties it to this
               ' table's name in the query.
               Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property NumSec_parven() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSec_parven, Parameters.NumSec_parven, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property Empresa_parven() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_parven, Parameters.Empresa_parven, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property Obra_parven() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_parven, Parameters.Obra_parven, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property NumVend_parven() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_parven, Parameters.NumVend_parven, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property TipoParc_parven() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoParc_parven, Parameters.TipoParc_parven, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property NumParc_parven() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_parven, Parameters.NumParc_parven, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property NumParcGer_parven() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_parven, Parameters.NumParcGer_parven, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property UsrCad_parver() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_parver, Parameters.UsrCad_parver, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
               Return where
           End Get
       End Property

       Public ReadOnly Property DataCad_parven() As WhereParameter
           Get
               Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_parven, Parameters.DataCad_parven, WhereParameter.Operand.Equal)
               Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
               Return where
           End Get
       End Property


		Private _clause as WhereClause
	End Class
	
End Class

   ''' <summary>
   ''' Same caching pattern as WhereClause, for aggregate parameters. The first read of a column
   ''' property registers it with the query, and later reads return the cached one until
   ''' AggregateClauseReset.
   ''' </summary>
   <ComVisible(False)>
   Public Class AggregateClause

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

       Public ReadOnly Property Num_parven() As AggregateParameter
           Get
		    If _Num_parven_W Is Nothing Then
			    _Num_parven_W = TearOff.Num_parven
		    End If
		    Return _Num_parven_W
	    End Get
       End Property

       Public ReadOnly Property NumSec_parven() As AggregateParameter
           Get
		    If _NumSec_parven_W Is Nothing Then
			    _NumSec_parven_W = TearOff.NumSec_parven
		    End If
		    Return _NumSec_parven_W
	    End Get
       End Property

       Public ReadOnly Property Empresa_parven() As AggregateParameter
           Get
		    If _Empresa_parven_W Is Nothing Then
			    _Empresa_parven_W = TearOff.Empresa_parven
		    End If
		    Return _Empresa_parven_W
	    End Get
       End Property

       Public ReadOnly Property Obra_parven() As AggregateParameter
           Get
		    If _Obra_parven_W Is Nothing Then
			    _Obra_parven_W = TearOff.Obra_parven
		    End If
		    Return _Obra_parven_W
	    End Get
       End Property

       Public ReadOnly Property NumVend_parven() As AggregateParameter
           Get
		    If _NumVend_parven_W Is Nothing Then
			    _NumVend_parven_W = TearOff.NumVend_parven
		    End If
		    Return _NumVend_parven_W
	    End Get
       End Property

       Public ReadOnly Property TipoParc_parven() As AggregateParameter
           Get
		    If _TipoParc_parven_W Is Nothing Then
			    _TipoParc_parven_W = TearOff.TipoParc_parven
		    End If
		    Return _TipoParc_parven_W
	    End Get
       End Property

       Public ReadOnly Property NumParc_parven() As AggregateParameter
           Get
		    If _NumParc_parven_W Is Nothing Then
			    _NumParc_parven_W = TearOff.NumParc_parven
		    End If
		    Return _NumParc_parven_W
	    End Get
       End Property

       Public ReadOnly Property NumParcGer_parven() As AggregateParameter
           Get
		    If _NumParcGer_parven_W Is Nothing Then
			    _NumParcGer_parven_W = TearOff.NumParcGer_parven
		    End If
		    Return _NumParcGer_parven_W
	    End Get
       End Property

       Public ReadOnly Property UsrCad_parver() As AggregateParameter
           Get
		    If _UsrCad_parver_W Is Nothing Then
			    _UsrCad_parver_W = TearOff.UsrCad_parver
		    End If
		    Return _UsrCad_parver_W
	    End Get
       End Property

       Public ReadOnly Property DataCad_parven() As AggregateParameter
           Get
		    If _DataCad_parven_W Is Nothing Then
			    _DataCad_parven_W = TearOff.DataCad_parven
		    End If
		    Return _DataCad_parven_W
	    End Get
       End Property

   ''' <summary>
   ''' A set cache means that column's aggregate parameter is already in the query.
   ''' </summary>
   Private _Num_parven_W As AggregateParameter = Nothing
   Private _NumSec_parven_W As AggregateParameter = Nothing
   Private _Empresa_parven_W As AggregateParameter = Nothing
   Private _Obra_parven_W As AggregateParameter = Nothing
   Private _NumVend_parven_W As AggregateParameter = Nothing
   Private _TipoParc_parven_W As AggregateParameter = Nothing
   Private _NumParc_parven_W As AggregateParameter = Nothing
   Private _NumParcGer_parven_W As AggregateParameter = Nothing
   Private _UsrCad_parver_W As AggregateParameter = Nothing
   Private _DataCad_parven_W As AggregateParameter = Nothing

     ''' <summary>
     ''' Clears the caches and flushes the query's aggregate parameters together, so the properties
     ''' and the query never disagree about what is registered.
     ''' </summary>
     Public Sub AggregateClauseReset()

    _Num_parven_W = Nothing
   _NumSec_parven_W = Nothing
   _Empresa_parven_W = Nothing
   _Obra_parven_W = Nothing
   _NumVend_parven_W = Nothing
   _TipoParc_parven_W = Nothing
   _NumParc_parven_W = Nothing
   _NumParcGer_parven_W = Nothing
   _UsrCad_parver_W = Nothing
   _DataCad_parven_W = Nothing
           Me._entity.Query.FlushAggregateParameters()

     End Sub
   
     Private _entity As BusinessEntity
     Private _tearOff As TearOffAggregateParameter
     
   ''' <summary>
   ''' Each read creates and registers a new aggregate parameter. Unlike the where tear-off, no
   ''' table name is passed to the query.
   ''' </summary>
   <ComVisible(False)>
	Public class TearOffAggregateParameter

		Public Sub New(ByVal clause as AggregateClause)
			Me._clause = clause
		End Sub
	
       Public ReadOnly Property Num_parven() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_parven, Parameters.Num_parven)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property NumSec_parven() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSec_parven, Parameters.NumSec_parven)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property Empresa_parven() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_parven, Parameters.Empresa_parven)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property Obra_parven() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_parven, Parameters.Obra_parven)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property NumVend_parven() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_parven, Parameters.NumVend_parven)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property TipoParc_parven() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoParc_parven, Parameters.TipoParc_parven)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property NumParc_parven() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_parven, Parameters.NumParc_parven)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property NumParcGer_parven() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGer_parven, Parameters.NumParcGer_parven)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property UsrCad_parver() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_parver, Parameters.UsrCad_parver)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property

       Public ReadOnly Property DataCad_parven() As AggregateParameter
           Get
               Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_parven, Parameters.DataCad_parven)
               Me._clause._entity.Query.AddAggregateParameter(where)
               Return where
           End Get
       End Property


		Private _clause as AggregateClause
	End Class
	
End Class

   ''' <summary>
   ''' Wraps one JoinParameter from the entity's joins. Conditions live in its JoinConditions
   ''' dictionary keyed by column text. The properties here cache what the tear-off returns, and the
   ''' tear-off reuses any condition already in the dictionary instead of adding a second one.
   ''' </summary>
   <ComVisible(False)>
   Public Class JoinClause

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
	''' Result columns are passed straight to the JoinParameter; nothing about them is kept here.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub
	
	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' Clears the dictionary and the cached conditions together, so a later property read creates a
	''' fresh condition instead of returning one no longer in the dictionary.
	''' </summary>
	Protected Sub ClearJoinConditions()
		Me._joinparameter.JoinConditions.Clear()
		Me._Num_parven_J = Nothing
		Me._NumSec_parven_J = Nothing
		Me._Empresa_parven_J = Nothing
		Me._Obra_parven_J = Nothing
		Me._NumVend_parven_J = Nothing
		Me._TipoParc_parven_J = Nothing
		Me._NumParc_parven_J = Nothing
		Me._NumParcGer_parven_J = Nothing
		Me._UsrCad_parver_J = Nothing
		Me._DataCad_parven_J = Nothing
	End Sub
	
	''' <summary>
	''' The key is the bare column name when FromJoinClause is Nothing, and otherwise the column
	''' qualified by that clause's alias: for Parameters.Obra_parven and alias V it is
	''' [V].[Obra_parven]. A condition already stored under that key is returned as is, so Operand
	''' applies only when the condition is first created.
	''' </summary>
	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause,ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		Dim col As String
		If FromJoinClause Is Nothing Then
	
			' The bare form equals the ColumnNames constant, so this path and the tear-off
			' properties share one condition for an unqualified column.
			col = ColumnParameter.Name.Replace("@", "")
			
		Else

			col = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
			
		End If

		Dim jp As JoinCondition

		' A duplicate request returns the stored condition, so the dictionary never holds two
		' conditions for the same key.
		If Me._joinparameter.JoinConditions.ContainsKey(col) Then
			jp = Me._joinparameter.JoinConditions(col)
		Else
			jp = New JoinCondition(col, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(jp)
		End If

		Return jp

	End Function

       ''' <summary>
       ''' Caches the condition the tear-off creates or fetches, so repeated reads on this clause
       ''' object return the same instance.
       ''' </summary>
       Public ReadOnly Property Num_parven() As JoinCondition
           Get
               If _Num_parven_J Is Nothing Then                    
                   _Num_parven_J = TearOff.Num_parven
               End If
               Return _Num_parven_J
           End Get
       End Property

       Public ReadOnly Property NumSec_parven() As JoinCondition
           Get
               If _NumSec_parven_J Is Nothing Then                    
                   _NumSec_parven_J = TearOff.NumSec_parven
               End If
               Return _NumSec_parven_J
           End Get
       End Property

       Public ReadOnly Property Empresa_parven() As JoinCondition
           Get
               If _Empresa_parven_J Is Nothing Then                    
                   _Empresa_parven_J = TearOff.Empresa_parven
               End If
               Return _Empresa_parven_J
           End Get
       End Property

       Public ReadOnly Property Obra_parven() As JoinCondition
           Get
               If _Obra_parven_J Is Nothing Then                    
                   _Obra_parven_J = TearOff.Obra_parven
               End If
               Return _Obra_parven_J
           End Get
       End Property

       Public ReadOnly Property NumVend_parven() As JoinCondition
           Get
               If _NumVend_parven_J Is Nothing Then                    
                   _NumVend_parven_J = TearOff.NumVend_parven
               End If
               Return _NumVend_parven_J
           End Get
       End Property

       Public ReadOnly Property TipoParc_parven() As JoinCondition
           Get
               If _TipoParc_parven_J Is Nothing Then                    
                   _TipoParc_parven_J = TearOff.TipoParc_parven
               End If
               Return _TipoParc_parven_J
           End Get
       End Property

       Public ReadOnly Property NumParc_parven() As JoinCondition
           Get
               If _NumParc_parven_J Is Nothing Then                    
                   _NumParc_parven_J = TearOff.NumParc_parven
               End If
               Return _NumParc_parven_J
           End Get
       End Property

       Public ReadOnly Property NumParcGer_parven() As JoinCondition
           Get
               If _NumParcGer_parven_J Is Nothing Then                    
                   _NumParcGer_parven_J = TearOff.NumParcGer_parven
               End If
               Return _NumParcGer_parven_J
           End Get
       End Property

       Public ReadOnly Property UsrCad_parver() As JoinCondition
           Get
               If _UsrCad_parver_J Is Nothing Then                    
                   _UsrCad_parver_J = TearOff.UsrCad_parver
               End If
               Return _UsrCad_parver_J
           End Get
       End Property

       Public ReadOnly Property DataCad_parven() As JoinCondition
           Get
               If _DataCad_parven_J Is Nothing Then                    
                   _DataCad_parven_J = TearOff.DataCad_parven
               End If
               Return _DataCad_parven_J
           End Get
       End Property

   Private _Num_parven_J As JoinCondition = Nothing
   Private _NumSec_parven_J As JoinCondition = Nothing
   Private _Empresa_parven_J As JoinCondition = Nothing
   Private _Obra_parven_J As JoinCondition = Nothing
   Private _NumVend_parven_J As JoinCondition = Nothing
   Private _TipoParc_parven_J As JoinCondition = Nothing
   Private _NumParc_parven_J As JoinCondition = Nothing
   Private _NumParcGer_parven_J As JoinCondition = Nothing
   Private _UsrCad_parver_J As JoinCondition = Nothing
   Private _DataCad_parven_J As JoinCondition = Nothing


	''' <summary>
	''' The wrapped parameter comes from the joins list. Conditions added through this clause stay
	''' in it after the clause object is discarded.
	''' </summary>
	private _joinparameter As JoinParameter
	private _tearOff As TearOffJoinParameter
	
   ''' <summary>
   ''' Looks up each column's condition by its ColumnNames key and creates it only when missing,
   ''' with Equal as operand and the table name as the last argument. Repeated reads therefore
   ''' return the same condition, unlike the where tear-off.
   ''' </summary>
   <ComVisible(False)>
	Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	

       Public ReadOnly Property Num_parven() As JoinCondition
           Get
		    Dim where As JoinCondition
				' A condition added earlier under the same bare column name, including one made by
				' AddJoinCondition with no FromJoinClause, is returned instead of a new one.
				If _clause.JoinConditions.ContainsKey(ColumnNames.Num_parven) Then
			where = _clause.JoinConditions(ColumnNames.Num_parven)
				Else
					where = New JoinCondition(ColumnNames.Num_parven, Parameters.Num_parven, "", WhereParameter.Operand.Equal, False, nothing, "SecuritizacaoParcelaVenda")
						_clause.AddJoinCondition(where)
				End If
		    Return where
	    End Get
       End Property    
       
       Public ReadOnly Property NumSec_parven() As JoinCondition
           Get
		    Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumSec_parven) Then
			where = _clause.JoinConditions(ColumnNames.NumSec_parven)
				Else
					where = New JoinCondition(ColumnNames.NumSec_parven, Parameters.NumSec_parven, "", WhereParameter.Operand.Equal, False, nothing, "SecuritizacaoParcelaVenda")
						_clause.AddJoinCondition(where)
				End If
		    Return where
	    End Get
       End Property    
       
       Public ReadOnly Property Empresa_parven() As JoinCondition
           Get
		    Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_parven) Then
			where = _clause.JoinConditions(ColumnNames.Empresa_parven)
				Else
					where = New JoinCondition(ColumnNames.Empresa_parven, Parameters.Empresa_parven, "", WhereParameter.Operand.Equal, False, nothing, "SecuritizacaoParcelaVenda")
						_clause.AddJoinCondition(where)
				End If
		    Return where
	    End Get
       End Property    
       
       Public ReadOnly Property Obra_parven() As JoinCondition
           Get
		    Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_parven) Then
			where = _clause.JoinConditions(ColumnNames.Obra_parven)
				Else
					where = New JoinCondition(ColumnNames.Obra_parven, Parameters.Obra_parven, "", WhereParameter.Operand.Equal, False, nothing, "SecuritizacaoParcelaVenda")
						_clause.AddJoinCondition(where)
				End If
		    Return where
	    End Get
       End Property    
       
       Public ReadOnly Property NumVend_parven() As JoinCondition
           Get
		    Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumVend_parven) Then
			where = _clause.JoinConditions(ColumnNames.NumVend_parven)
				Else
					where = New JoinCondition(ColumnNames.NumVend_parven, Parameters.NumVend_parven, "", WhereParameter.Operand.Equal, False, nothing, "SecuritizacaoParcelaVenda")
						_clause.AddJoinCondition(where)
				End If
		    Return where
	    End Get
       End Property    
       
       Public ReadOnly Property TipoParc_parven() As JoinCondition
           Get
		    Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.TipoParc_parven) Then
			where = _clause.JoinConditions(ColumnNames.TipoParc_parven)
				Else
					where = New JoinCondition(ColumnNames.TipoParc_parven, Parameters.TipoParc_parven, "", WhereParameter.Operand.Equal, False, nothing, "SecuritizacaoParcelaVenda")
						_clause.AddJoinCondition(where)
				End If
		    Return where
	    End Get
       End Property    
       
       Public ReadOnly Property NumParc_parven() As JoinCondition
           Get
		    Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumParc_parven) Then
			where = _clause.JoinConditions(ColumnNames.NumParc_parven)
				Else
					where = New JoinCondition(ColumnNames.NumParc_parven, Parameters.NumParc_parven, "", WhereParameter.Operand.Equal, False, nothing, "SecuritizacaoParcelaVenda")
						_clause.AddJoinCondition(where)
				End If
		    Return where
	    End Get
       End Property    
       
       Public ReadOnly Property NumParcGer_parven() As JoinCondition
           Get
		    Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumParcGer_parven) Then
			where = _clause.JoinConditions(ColumnNames.NumParcGer_parven)
				Else
					where = New JoinCondition(ColumnNames.NumParcGer_parven, Parameters.NumParcGer_parven, "", WhereParameter.Operand.Equal, False, nothing, "SecuritizacaoParcelaVenda")
						_clause.AddJoinCondition(where)
				End If
		    Return where
	    End Get
       End Property    
       
       Public ReadOnly Property UsrCad_parver() As JoinCondition
           Get
		    Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_parver) Then
			where = _clause.JoinConditions(ColumnNames.UsrCad_parver)
				Else
					where = New JoinCondition(ColumnNames.UsrCad_parver, Parameters.UsrCad_parver, "", WhereParameter.Operand.Equal, False, nothing, "SecuritizacaoParcelaVenda")
						_clause.AddJoinCondition(where)
				End If
		    Return where
	    End Get
       End Property    
       
       Public ReadOnly Property DataCad_parven() As JoinCondition
           Get
		    Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_parven) Then
			where = _clause.JoinConditions(ColumnNames.DataCad_parven)
				Else
					where = New JoinCondition(ColumnNames.DataCad_parven, Parameters.DataCad_parven, "", WhereParameter.Operand.Equal, False, nothing, "SecuritizacaoParcelaVenda")
						_clause.AddJoinCondition(where)
				End If
		    Return where
	    End Get
       End Property    
       
		Private _clause as JoinParameter
	End Class
	
End Class

   ''' <summary>
   ''' Alias-keyed join list; the Joins property registers it with the entity's query.
   ''' </summary>
   <ComVisible(False)>
Public Class JoinsProxy : Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

	''' <summary>
	''' Returns Nothing for an unknown alias. For a known alias, a new JoinClause is built on every
	''' read, so its cached properties start empty each time. Conditions reached through them still
	''' persist, because they are stored in the underlying JoinParameter.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			If MyBase.Contains(JoinedAlias) Then
				Return New JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If
		End Get
	End Property
End Class

End Class
