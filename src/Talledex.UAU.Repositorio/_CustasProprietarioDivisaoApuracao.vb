' Maps one database table, named by QuerySource, to an entity built on SqlClientEntity, with a
' typed property and a string property for each column. Loads run through LoadFromSql with SQL
' text built from QuerySource. Inserts, updates and deletes are built as ADO commands from the
' shared Parameters set, which CreateParameters appends in a fixed order. Num_cpda is both the
' primary key and the identity, so it is left out of the INSERT column list and read back through
' an output parameter. Where, Aggregate and Joins are created on first access and then reused.
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports UAUADODB

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _CustasProprietarioDivisaoApuracao
	Inherits SqlClientEntity

		Public Sub New() 
			' Every load and command builder below reads QuerySource, so this table name must be
			' in place before any SQL is produced.
			Me.QuerySource = "CustasProprietarioDivisaoApuracao"
		End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
    
		Dim parms As ListDictionary = Nothing
		' No parameters are passed, so this is a plain SELECT over the whole table; the Boolean is
		' whatever LoadFromSql returns.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parms, CommandTypeEnum.adCmdText)
		
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Num_cpda As Integer) As Boolean

		Dim parms As ListDictionary = New ListDictionary()
		Dim whereParameter As String = String.Empty
		
		' Num_cpda is the only parameter, so the declaration prefix built from parms covers
		' exactly the key that GetWherePrimaryKey filters on.
		parms.Add(_CustasProprietarioDivisaoApuracao.Parameters.Num_cpda, Num_cpda)

		Dim parmsPrefix As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

		' whereParameter is still empty here, so sql ends at "WHERE "; the key condition is filled
		' in on the next line and appended in the LoadFromSql call. The final text is the prefix,
		' the SELECT and that condition, in that order.
		Dim sql As String = parmsPrefix & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereParameter
		whereParameter = GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql & whereParameter, parms, CommandTypeEnum.adCmdText)
		
	End Function


	Public Function ColumnNamesCOM() As CustasProprietarioDivisaoApuracaoColumnNames
		' A Static local in an instance method has one copy per instance, so each entity builds
		' its column-name object on the first call and returns the same one afterwards.
		Static colNames As CustasProprietarioDivisaoApuracaoColumnNames
		If colNames Is Nothing Then
			colNames = New CustasProprietarioDivisaoApuracaoColumnNames()
		End If
		
		Return colNames
	End Function

	Public Overridable Property Num_cpda As Integer
		Get
			' Each typed property hands its slot in fields and the column name to GetField, then
			' reads or writes the value through the base accessor for that column's type.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_cpda, "Num_cpda"))
		End Get
		Set (ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_cpda, "Num_cpda"), Value)
		End Set
	End Property

	Public Overridable Property Empresa_cpda As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_cpda, "Empresa_cpda"))
		End Get
		Set (ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_cpda, "Empresa_cpda"), Value)
		End Set
	End Property

	Public Overridable Property Obra_cpda As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_cpda, "Obra_cpda"))
		End Get
		Set (ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_cpda, "Obra_cpda"), Value)
		End Set
	End Property

	Public Overridable Property NumVenda_cpda As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVenda_cpda, "NumVenda_cpda"))
		End Get
		Set (ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumVenda_cpda, "NumVenda_cpda"), Value)
		End Set
	End Property

	Public Overridable Property CodPesProprietario_cpda As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPesProprietario_cpda, "CodPesProprietario_cpda"))
		End Get
		Set (ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.CodPesProprietario_cpda, "CodPesProprietario_cpda"), Value)
		End Set
	End Property

	Public Overridable Property DataRecebimento_cpda As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataRecebimento_cpda, "DataRecebimento_cpda"))
		End Get
		Set (ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataRecebimento_cpda, "DataRecebimento_cpda"), Value)
		End Set
	End Property

	Public Overridable Property ValBaseImpostoTotal_cpda As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValBaseImpostoTotal_cpda, "ValBaseImpostoTotal_cpda"))
		End Get
		Set (ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValBaseImpostoTotal_cpda, "ValBaseImpostoTotal_cpda"), Value)
		End Set
	End Property

	Public Overridable Property ValImpostoRetidoTotal_cpda As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValImpostoRetidoTotal_cpda, "ValImpostoRetidoTotal_cpda"))
		End Get
		Set (ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValImpostoRetidoTotal_cpda, "ValImpostoRetidoTotal_cpda"), Value)
		End Set
	End Property

	Public Overridable Property EmpresaNf_cpda As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaNf_cpda, "EmpresaNf_cpda"))
		End Get
		Set (ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaNf_cpda, "EmpresaNf_cpda"), Value)
		End Set
	End Property

	Public Overridable Property NumNf_cpda As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumNf_cpda, "NumNf_cpda"))
		End Get
		Set (ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumNf_cpda, "NumNf_cpda"), Value)
		End Set
	End Property

	Public Overridable Property NumRepasseRpp_cpda As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumRepasseRpp_cpda, "NumRepasseRpp_cpda"))
		End Get
		Set (ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumRepasseRpp_cpda, "NumRepasseRpp_cpda"), Value)
		End Set
	End Property


	Public Overridable Property s_Num_cpda As String
		Get
		
			' A null column reads as an empty string, so callers get "" instead of a typed
			' default.
			If IsColumnNull("Num_cpda") Then
				Return String.Empty
			End If

			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_cpda, "Num_cpda"))

		End Get
		Set
		
			' Only an exact empty string becomes a column null. Any other text, including "0" or
			' whitespace, is converted by SetIntegerAsString and stored through the typed Num_cpda
			' setter.
			If String.Empty = value Then
				Me.SetColumnNull("Num_cpda")
			Else
				Num_cpda = MyBase.SetIntegerAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_Empresa_cpda As String
		Get
		
			If IsColumnNull("Empresa_cpda") Then
				Return String.Empty
			End If

			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_cpda, "Empresa_cpda"))

		End Get
		Set
		
			If String.Empty = value Then
				Me.SetColumnNull("Empresa_cpda")
			Else
				Empresa_cpda = MyBase.SetShortAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_Obra_cpda As String
		Get
		
			' Same null-to-empty mapping as the other s_ properties. For this String column, a
			' stored empty value and a null both read back as "".
			If IsColumnNull("Obra_cpda") Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_cpda, "Obra_cpda"))

		End Get
		Set
		
			If String.Empty = value Then
				Me.SetColumnNull("Obra_cpda")
			Else
				Obra_cpda = MyBase.SetStringAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_NumVenda_cpda As String
		Get
		
			If IsColumnNull("NumVenda_cpda") Then
				Return String.Empty
			End If

			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumVenda_cpda, "NumVenda_cpda"))

		End Get
		Set
		
			If String.Empty = value Then
				Me.SetColumnNull("NumVenda_cpda")
			Else
				NumVenda_cpda = MyBase.SetIntegerAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_CodPesProprietario_cpda As String
		Get
		
			If IsColumnNull("CodPesProprietario_cpda") Then
				Return String.Empty
			End If

			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPesProprietario_cpda, "CodPesProprietario_cpda"))

		End Get
		Set
		
			If String.Empty = value Then
				Me.SetColumnNull("CodPesProprietario_cpda")
			Else
				CodPesProprietario_cpda = MyBase.SetIntegerAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_DataRecebimento_cpda As String
		Get
		
			' The date-to-text format is decided by GetDateTimeAsString in the base class, and the
			' setter parses with SetDateTimeAsString; the two should stay compatible for values to
			' round-trip.
			If IsColumnNull("DataRecebimento_cpda") Then
				Return String.Empty
			End If

			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataRecebimento_cpda, "DataRecebimento_cpda"))

		End Get
		Set
		
			If String.Empty = value Then
				Me.SetColumnNull("DataRecebimento_cpda")
			Else
				DataRecebimento_cpda = MyBase.SetDateTimeAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_ValBaseImpostoTotal_cpda As String
		Get
		
			If IsColumnNull("ValBaseImpostoTotal_cpda") Then
				Return String.Empty
			End If

			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValBaseImpostoTotal_cpda, "ValBaseImpostoTotal_cpda"))

		End Get
		Set
		
			If String.Empty = value Then
				Me.SetColumnNull("ValBaseImpostoTotal_cpda")
			Else
				ValBaseImpostoTotal_cpda = MyBase.SetDoubleAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_ValImpostoRetidoTotal_cpda As String
		Get
		
			If IsColumnNull("ValImpostoRetidoTotal_cpda") Then
				Return String.Empty
			End If

			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValImpostoRetidoTotal_cpda, "ValImpostoRetidoTotal_cpda"))

		End Get
		Set
		
			If String.Empty = value Then
				Me.SetColumnNull("ValImpostoRetidoTotal_cpda")
			Else
				ValImpostoRetidoTotal_cpda = MyBase.SetDoubleAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_EmpresaNf_cpda As String
		Get
		
			If IsColumnNull("EmpresaNf_cpda") Then
				Return String.Empty
			End If

			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaNf_cpda, "EmpresaNf_cpda"))

		End Get
		Set
		
			If String.Empty = value Then
				Me.SetColumnNull("EmpresaNf_cpda")
			Else
				EmpresaNf_cpda = MyBase.SetShortAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_NumNf_cpda As String
		Get
		
			If IsColumnNull("NumNf_cpda") Then
				Return String.Empty
			End If

			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumNf_cpda, "NumNf_cpda"))

		End Get
		Set
		
			If String.Empty = value Then
				Me.SetColumnNull("NumNf_cpda")
			Else
				NumNf_cpda = MyBase.SetIntegerAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_NumRepasseRpp_cpda As String
		Get
		
			If IsColumnNull("NumRepasseRpp_cpda") Then
				Return String.Empty
			End If

			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumRepasseRpp_cpda, "NumRepasseRpp_cpda"))

		End Get
		Set
		
			If String.Empty = value Then
				Me.SetColumnNull("NumRepasseRpp_cpda")
			Else
				NumRepasseRpp_cpda = MyBase.SetIntegerAsString(value)
			End If

		End Set
	End Property


	''' <summary>
	''' Holds the per-column slots that every typed property passes to GetField together with the
	''' column name.
	''' </summary>
	Private fields As New MyFields()
	Private _whereClause As WhereClause = Nothing
	
	Public ReadOnly Property Where() As WhereClause
		Get
			' Created on first access with this entity as owner, so all filter calls on one
			' instance build up the same WhereClause.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			
			Return _whereClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
	
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' Created lazily in the same way as Where, and kept for later calls on this instance.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			
			Return _aggregateClause
		End Get
	End Property
	
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()

		Dim strBufferFields As New System.Text.StringBuilder()
		Dim strBufferValues As New System.Text.StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' The full parameter set is appended first; the loop then decides which parameters become
		' INSERT columns.
		CreateParameters(cmd)
		For Each p As Parameter In cmd.Parameters
			' The identity column Num_cpda is skipped because the database assigns it; it comes
			' back through the SELECT at the end of the command.
			If p.Name <> _CustasProprietarioDivisaoApuracao.Parameters.Num_cpda.Name Then
					strBufferFields.Append("[")
					' Column names are the parameter names with any "@" removed, so each parameter
					' name must match its column name.
					strBufferFields.Append(p.Name.Replace("@", ""))
					strBufferFields.Append("],")
					' Each placeholder is positional. With the ten non-key parameters this gives
					' ten "?" in the same order as the columns.
					strBufferValues.Append("?,")
			End If
		Next

	Dim pOut As Parameter
		
		pOut = New ParameterClass()
		pOut = cmd.Parameters(_CustasProprietarioDivisaoApuracao.Parameters.Num_cpda.Name)
		' Marked as output so the value assigned by the trailing SELECT is returned to the caller
		' after the insert.
		pOut.Direction = ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) drops the trailing comma from each list; for example "[A],[B],"
		' becomes "[A],[B]". The last "?" binds to Num_cpda because CreateParameters appends it
		' after all the value parameters.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
						" SELECT {3} = SCOPE_IDENTITY()  ", _
						New Object(){Me.QuerySource, strBufferFields.ToString(0, strBufferFields.Length - 1), strBufferValues.ToString(0, strBufferValues.Length - 1), "?"}) 

		Return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As Command
		
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		
		' GetSQLUpdate receives the full list, key included, and builds the statement text from
		' it.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As Command
		Dim sb As New System.Text.StringBuilder()
		
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' Only the key parameter is appended, so the declaration prefix and the WHERE condition
		' cover just Num_cpda.
		cmd.Parameters.Append(_CustasProprietarioDivisaoApuracao.Parameters.Num_cpda)
		
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The DELETE is appended after the declaration prefix, so the declared parameter precedes
		' its use in the WHERE condition.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
		
		Return cmd
	End Function

	''' <summary>
	''' The append order matters because the INSERT binds "?" placeholders by position. Value
	''' columns come first and Num_cpda comes last, matching the trailing identity placeholder.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)
	
		cmd.Parameters.Append(_CustasProprietarioDivisaoApuracao.Parameters.Empresa_cpda)
		cmd.Parameters.Append(_CustasProprietarioDivisaoApuracao.Parameters.Obra_cpda)
		cmd.Parameters.Append(_CustasProprietarioDivisaoApuracao.Parameters.NumVenda_cpda)
		cmd.Parameters.Append(_CustasProprietarioDivisaoApuracao.Parameters.CodPesProprietario_cpda)
		cmd.Parameters.Append(_CustasProprietarioDivisaoApuracao.Parameters.DataRecebimento_cpda)
		cmd.Parameters.Append(_CustasProprietarioDivisaoApuracao.Parameters.ValBaseImpostoTotal_cpda)
		cmd.Parameters.Append(_CustasProprietarioDivisaoApuracao.Parameters.ValImpostoRetidoTotal_cpda)
		cmd.Parameters.Append(_CustasProprietarioDivisaoApuracao.Parameters.EmpresaNf_cpda)
		cmd.Parameters.Append(_CustasProprietarioDivisaoApuracao.Parameters.NumNf_cpda)
		cmd.Parameters.Append(_CustasProprietarioDivisaoApuracao.Parameters.NumRepasseRpp_cpda)
		' Must stay last: moving it would misalign the positional placeholders in
		' GetInsertCommand.
		cmd.Parameters.Append(_CustasProprietarioDivisaoApuracao.Parameters.Num_cpda)
	End Sub		

	
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Num_cpda alone forms the key used by LoadByPrimaryKey, GetDeleteCommand and
		' GetWherePrimaryKey.
		Return New String(){_CustasProprietarioDivisaoApuracao.ColumnNames.Num_cpda}
	End Function
	
	Protected Overrides Function GetIdentityField() As String
		' The same column is reported as the identity, matching the SCOPE_IDENTITY read-back in
		' GetInsertCommand.
		Return _CustasProprietarioDivisaoApuracao.ColumnNames.Num_cpda
	End Function			

	''' <summary>
	''' Positions the cursor by a zero-based index by rewinding and stepping forward, so the cost
	''' grows with Index. An Index of 0 or less gives the first row. An Index of RowCount or more
	''' steps RowCount - 1 times and ends on the last row; for example, RowCount 3 and Index 5
	''' make two moves.
	''' </summary>
	Public Sub Item(Index as Integer)
		Dim i as Integer
		If Index >= Me.RowCount Then
			MyBase.Rewind()
			' With RowCount 0, any Index of 0 or more takes this branch; the loop runs from 0 to
			' -2, so it does nothing and only the rewind happens.
			For i = 0 To Me.RowCount - 2
				MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			' Index moves forward from the first row; for example, Index 2 makes two moves and
			' lands on the third row.
			For i = 0 To Index - 1
				MoveNext()
			Next
		End If
	End Sub
		
		
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' The proxy is registered with the query only once, when it is created, so later
				' calls return the already-attached instance.
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property


'_CustasProprietarioDivisaoApuracao (.vb) - Termina
End Class

'END (.vb )
