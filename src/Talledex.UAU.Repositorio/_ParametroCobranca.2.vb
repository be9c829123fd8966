' Wraps one row-set of parameter records so each column can be read and written as text and saved
' through ADO commands. Each s_ property converts between a typed column and a string, with an
' empty string standing for a database null in both directions. CreateParameters fills a command
' with one parameter per column, and both the insert and update builders start from it, so the
' column order is defined in one place. The Where, Aggregate and Joins helpers are created on
' first access and kept in fields of the instance, so later calls reuse them. Required-field
' checks collect every missing name and then raise a single exception.
#If Not DEBUG Then
Imports System.Runtime.CompilerServices
#End If

Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB


Partial Public MustInherit Class _ParametroCobranca
	Inherits SqlClientEntity


#Region " Class Member Declarations "
#If False Then
	''' <summary>
	''' These declarations sit inside #If False and are never compiled; they record the names
	''' fields, _whereClause, _aggregateClause and _joins that the members below read and assign.
	''' </summary>
	Private fields As MyFields
	Private _whereClause As WhereClause
	Private _aggregateClause As AggregateClause
	Private _joins As JoinsProxy
#End If

	''' <summary>
	''' Text view of a Boolean column: a null column reads as an empty string, and assigning an
	''' empty string stores null rather than a value. Any other text, including a single space, goes
	''' through SetBooleanAsString before it reaches the typed CobCompartilhada_pcb property.
	''' </summary>
	Public Overridable Property s_CobCompartilhada_pcb As String
    	Get
			If (Me.IsColumnNull("CobCompartilhada_pcb")) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.CobCompartilhada_pcb, "CobCompartilhada_pcb"))
			End If
		End Get

		Set(value As String)
			' The empty check comes first, so clearing a field from a text box writes a null
			' instead of asking the converter to parse an empty string.
			If String.Empty = value Then
				Me.SetColumnNull("CobCompartilhada_pcb")
			Else
            	Me.CobCompartilhada_pcb = MyBase.SetBooleanAsString(value)
			End If
		End Set
    End Property

	''' <summary>
	''' Text view of a string column. Because the setter maps an empty string to null, reading a
	''' column that holds an empty string and assigning the result back stores null, not the empty
	''' string.
	''' </summary>
	Public Overridable Property s_Config01_pcb As String
    	Get
			If (Me.IsColumnNull("Config01_pcb")) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Config01_pcb, "Config01_pcb"))
			End If
		End Get

		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Config01_pcb")
			Else
            	Me.Config01_pcb = MyBase.SetStringAsString(value)
			End If
		End Set
    End Property

	Public Overridable Property s_Config02_pcb As String
    	Get
			If (Me.IsColumnNull("Config02_pcb")) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Config02_pcb, "Config02_pcb"))
			End If
		End Get

		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Config02_pcb")
			Else
            	Me.Config02_pcb = MyBase.SetStringAsString(value)
			End If
		End Set
    End Property

	Public Overridable Property s_Config03_pcb As String
    	Get
			If (Me.IsColumnNull("Config03_pcb")) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Config03_pcb, "Config03_pcb"))
			End If
		End Get

		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Config03_pcb")
			Else
            	Me.Config03_pcb = MyBase.SetStringAsString(value)
			End If
		End Set
    End Property

	Public Overridable Property s_Config04_pcb As String
    	Get
			If (Me.IsColumnNull("Config04_pcb")) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Config04_pcb, "Config04_pcb"))
			End If
		End Get

		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Config04_pcb")
			Else
            	Me.Config04_pcb = MyBase.SetStringAsString(value)
			End If
		End Set
    End Property

	Public Overridable Property s_Config05_pcb As String
    	Get
			If (Me.IsColumnNull("Config05_pcb")) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Config05_pcb, "Config05_pcb"))
			End If
		End Get

		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Config05_pcb")
			Else
            	Me.Config05_pcb = MyBase.SetStringAsString(value)
			End If
		End Set
    End Property

	Public Overridable Property s_Config06_pcb As String
    	Get
			If (Me.IsColumnNull("Config06_pcb")) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Config06_pcb, "Config06_pcb"))
			End If
		End Get

		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Config06_pcb")
			Else
            	Me.Config06_pcb = MyBase.SetStringAsString(value)
			End If
		End Set
    End Property

	Public Overridable Property s_Config07_pcb As String
    	Get
			If (Me.IsColumnNull("Config07_pcb")) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Config07_pcb, "Config07_pcb"))
			End If
		End Get

		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Config07_pcb")
			Else
            	Me.Config07_pcb = MyBase.SetStringAsString(value)
			End If
		End Set
    End Property

	Public Overridable Property s_Config08_pcb As String
    	Get
			If (Me.IsColumnNull("Config08_pcb")) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Config08_pcb, "Config08_pcb"))
			End If
		End Get

		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Config08_pcb")
			Else
            	Me.Config08_pcb = MyBase.SetStringAsString(value)
			End If
		End Set
    End Property

	''' <summary>
	''' Same pattern as the other Boolean columns: null reads as an empty string, and a non-empty
	''' value is converted by SetBooleanAsString.
	''' </summary>
	Public Overridable Property s_GeraArqAux_pcb As String
    	Get
			If (Me.IsColumnNull("GeraArqAux_pcb")) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.GeraArqAux_pcb, "GeraArqAux_pcb"))
			End If
		End Get

		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("GeraArqAux_pcb")
			Else
            	Me.GeraArqAux_pcb = MyBase.SetBooleanAsString(value)
			End If
		End Set
    End Property

	Public Overridable Property s_ImprimirBoleto_pcb As String
    	Get
			If (Me.IsColumnNull("ImprimirBoleto_pcb")) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ImprimirBoleto_pcb, "ImprimirBoleto_pcb"))
			End If
		End Get

		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ImprimirBoleto_pcb")
			Else
            	Me.ImprimirBoleto_pcb = MyBase.SetBooleanAsString(value)
			End If
		End Set
    End Property

	''' <summary>
	''' Text view of a byte column. Non-empty text is turned into a byte by SetByteAsString before
	''' it is stored, and an empty string clears the column to null.
	''' </summary>
	Public Overridable Property s_NumMensMbl_pcb As String
    	Get
			If (Me.IsColumnNull("NumMensMbl_pcb")) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.NumMensMbl_pcb, "NumMensMbl_pcb"))
			End If
		End Get

		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumMensMbl_pcb")
			Else
            	Me.NumMensMbl_pcb = MyBase.SetByteAsString(value)
			End If
		End Set
    End Property

	Public Overridable Property s_NumMensImpMbl_pcb As String
    	Get
			If (Me.IsColumnNull("NumMensImpMbl_pcb")) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.NumMensImpMbl_pcb, "NumMensImpMbl_pcb"))
			End If
		End Get

		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumMensImpMbl_pcb")
			Else
            	Me.NumMensImpMbl_pcb = MyBase.SetByteAsString(value)
			End If
		End Set
    End Property

	''' <summary>
	''' Text view of a short (Int16) column. Only non-empty text is converted by SetShortAsString;
	''' an empty string sets the column to null.
	''' </summary>
	Public Overridable Property s_EmpAlterRemessa_pcb As String
    	Get
			If (Me.IsColumnNull("EmpAlterRemessa_pcb")) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpAlterRemessa_pcb, "EmpAlterRemessa_pcb"))
			End If
		End Get

		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("EmpAlterRemessa_pcb")
			Else
            	Me.EmpAlterRemessa_pcb = MyBase.SetShortAsString(value)
			End If
		End Set
    End Property

	Public Overridable Property s_CedenteRemessa_pcb As String
    	Get
			If (Me.IsColumnNull("CedenteRemessa_pcb")) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CedenteRemessa_pcb, "CedenteRemessa_pcb"))
			End If
		End Get

		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("CedenteRemessa_pcb")
			Else
            	Me.CedenteRemessa_pcb = MyBase.SetStringAsString(value)
			End If
		End Set
    End Property

	''' <summary>
	''' Config09_pcb through Config12_pcb follow the string pattern of Config01_pcb to Config08_pcb,
	''' with an empty string meaning null.
	''' </summary>
	Public Overridable Property s_Config09_pcb As String
    	Get
			If (Me.IsColumnNull("Config09_pcb")) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Config09_pcb, "Config09_pcb"))
			End If
		End Get

		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Config09_pcb")
			Else
            	Me.Config09_pcb = MyBase.SetStringAsString(value)
			End If
		End Set
    End Property

	Public Overridable Property s_Config10_pcb As String
    	Get
			If (Me.IsColumnNull("Config10_pcb")) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Config10_pcb, "Config10_pcb"))
			End If
		End Get

		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Config10_pcb")
			Else
            	Me.Config10_pcb = MyBase.SetStringAsString(value)
			End If
		End Set
    End Property

	Public Overridable Property s_Config11_pcb As String
    	Get
			If (Me.IsColumnNull("Config11_pcb")) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Config11_pcb, "Config11_pcb"))
			End If
		End Get

		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Config11_pcb")
			Else
            	Me.Config11_pcb = MyBase.SetStringAsString(value)
			End If
		End Set
    End Property

	Public Overridable Property s_Config12_pcb As String
    	Get
			If (Me.IsColumnNull("Config12_pcb")) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Config12_pcb, "Config12_pcb"))
			End If
		End Get

		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Config12_pcb")
			Else
            	Me.Config12_pcb = MyBase.SetStringAsString(value)
			End If
		End Set
    End Property

	''' <summary>
	''' Boolean column with the same mapping of null to an empty string as the other Boolean
	''' wrappers.
	''' </summary>
	Public Overridable Property s_UsarIntermediarioDigital_pcb As String
    	Get
			If (Me.IsColumnNull("UsarIntermediarioDigital_pcb")) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.UsarIntermediarioDigital_pcb, "UsarIntermediarioDigital_pcb"))
			End If
		End Get

		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("UsarIntermediarioDigital_pcb")
			Else
            	Me.UsarIntermediarioDigital_pcb = MyBase.SetBooleanAsString(value)
			End If
		End Set
    End Property

	Public Overridable Property s_BoletoHibrido_pcb As String
    	Get
			If (Me.IsColumnNull("BoletoHibrido_pcb")) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.BoletoHibrido_pcb, "BoletoHibrido_pcb"))
			End If
		End Get

		Set(value As String)
			If String.Empty = value Then
				Me.SetColumnNull("BoletoHibrido_pcb")
			Else
            	Me.BoletoHibrido_pcb = MyBase.SetBooleanAsString(value)
			End If
		End Set
    End Property

	''' <summary>
	''' Built on first use with this entity as its owner and stored in _whereClause, so every later
	''' call returns the same clause object.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Lazily created like Where and cached in _aggregateClause for the life of the instance.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds a positional INSERT. Placeholders are unnamed ? marks, so values bind by the order in
	''' which CreateParameters appended them, and that same order produces the column list.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strSQLName As New StringBuilder
		Dim strSQLValue As New StringBuilder
		Dim strSql As String

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		' Column names come from the parameter names with "@" removed. For example, parameters
		' @Empresa_pcb and @Num_pcb give "[Empresa_pcb],[Num_pcb]" and "?,?".
		For Each p As UAUADODB.Parameter In cmd.Parameters
			strSQLName.Append("[")
			strSQLName.Append(p.Name.Replace("@", ""))
			strSQLName.Append("],")

			strSQLValue.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. This needs at least one parameter,
		' because an empty builder would give a length of -1; CreateParameters always appends 33.
		strSql = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQLName.ToString(0, strSQLName.Length - 1), strSQLValue.ToString(0, strSQLValue.Length - 1))

		cmd.CommandText = strSql

		Return cmd
	End Function

	''' <summary>
	''' Uses the same 33 parameters as the insert, in the same order, and lets GetSQLUpdate produce
	''' the statement text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Dim strsql As String

		CreateParameters(cmd)

		strsql = MyBase.GetSQLUpdate(cmd.Parameters)

		cmd.CommandText = strsql

		Return cmd
	End Function

	''' <summary>
	''' Builds a DELETE that binds only the two key parameters, in the same order as
	''' GetPrimaryKeyFields returns them.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sql As New StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_ParametroCobranca.Parameters.Empresa_pcb)
		cmd.Parameters.Append(_ParametroCobranca.Parameters.Num_pcb)

		' The text produced by CriaDeclaracaoParametros from the appended parameters comes first.
		' The DELETE statement is then concatenated after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' cmdEx refers to the same command object as cmd, so appending to cmdEx.CommandText
		' changes the command that is returned.
		Dim cmdEx = cmd
		cmdEx.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey

		Return cmd
	End Function

	''' <summary>
	''' The order of these calls is the column order of the INSERT and the binding order of its ?
	''' placeholders. Adding, removing or moving a column here changes both.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.Empresa_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.Num_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.Anexos_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.Descr_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.NumeroBanco_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.ContaBanco_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.AtInat_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.BancoCbc_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.TipoCobrancaCbc_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.CarteiraCbc_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.UsrCad_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.DataCad_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.CobCompartilhada_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.Config01_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.Config02_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.Config03_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.Config04_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.Config05_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.Config06_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.Config07_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.Config08_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.GeraArqAux_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.ImprimirBoleto_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.NumMensMbl_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.NumMensImpMbl_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.EmpAlterRemessa_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.CedenteRemessa_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.Config09_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.Config10_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.Config11_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.Config12_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.UsarIntermediarioDigital_pcb)
	 	cmd.Parameters.Append(_ParametroCobranca.Parameters.BoletoHibrido_pcb)
	End Sub

	''' <summary>
	''' Key columns in the order Empresa_pcb, then Num_pcb, which matches the two parameters bound
	''' by GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { "Empresa_pcb",  "Num_pcb"}
	End Function


#End Region

#Region " Navigation "
	''' <summary>
	''' Positions the cursor on a zero-based row by rewinding and stepping forward. Index 2 rewinds
	''' and calls MoveNext twice. An Index of zero or less stays on the first row. An Index at or
	''' past RowCount steps forward RowCount - 1 times.
	''' </summary>
	Public Sub Item(Index As Integer)

		' With RowCount 0 any Index of zero or more lands here. The loop 0 To -2 then runs no
		' times, so the cursor is only rewound.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' Running 0 To RowCount - 2 gives RowCount - 1 moves. With 5 rows this means 4 moves,
			' ending on the last row, index 4.
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
		    ' Running 0 To Index - 1 makes Index moves from the first row. Index 3 moves 0→1→2→3.
		    For i As Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If

	End Sub 

#End Region		

#Region " Load foreign table"

	''' <summary>
	''' The first access creates the proxy and registers it with Query before returning it. Joins
	''' added to the proxy later are therefore seen by the query. The DirectCast requires the proxy
	''' to be a DynamicQuery.ListJoinsParameter.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(DirectCast(_joins, DynamicQuery.ListJoinsParameter))
			End If
			Return _joins
		End Get
	End Property


#End Region

#Region "Valida Dados"
	''' <summary>
	''' Runs the not-null checks. The bare Throw in the Catch rethrows the same exception with its
	''' stack trace intact, so callers receive ExceptionValoresInvalidos unchanged.
	''' </summary>
	Private Sub ValidaDados(objParametroCobrancaInfo As ParametroCobrancaInfo)
		Try
			ValidaDadosNotNull(objParametroCobrancaInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Returns immediately without checking either key value.
	''' </summary>
	Private Sub ValidaDELETE(Empresa_pcb As Int16, Num_pcb As Int32)
		Return
	End Sub

	''' <summary>
	''' Gathers the name of every missing required field into one comma-separated string, so a
	''' single exception reports all of them. If Descr_pcb and UsrCad_pcb are both Nothing, the
	''' message is "Descr_pcb,UsrCad_pcb," with the trailing comma kept.
	''' </summary>
	Private Sub ValidaDadosNotNull(objParametroCobrancaInfo As ParametroCobrancaInfo)
		Dim strMensagem As String = ""
		Try
			If objParametroCobrancaInfo.Descr_pcb Is Nothing Then
				strMensagem = strMensagem & "Descr_pcb,"
			End If
			If objParametroCobrancaInfo.ContaBanco_pcb Is Nothing Then
				strMensagem = strMensagem & "ContaBanco_pcb,"
			End If
			If objParametroCobrancaInfo.UsrCad_pcb Is Nothing Then
				strMensagem = strMensagem & "UsrCad_pcb,"
			End If
			If objParametroCobrancaInfo.DataCad_pcb = "#12:00:00 AM#" Then
				strMensagem = strMensagem & "DataCad_pcb,"
			End If

			' Throws only when at least one name was collected; the list of names is passed as the
			' second argument of ExceptionValoresInvalidos.
			If Not strMensagem = "" Then
				Throw New ExceptionValoresInvalidos("", strMensagem)
			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub

#End Region


End Class
