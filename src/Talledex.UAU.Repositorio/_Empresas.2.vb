' Wraps the company table row in a data-access entity built on SqlClientEntity. It exposes string
' views of typed columns, where an empty string maps to a null column. It also offers Where,
' Aggregate and Joins helpers, created lazily and kept for the life of the object.
' CreateParameters builds one ordered parameter list that drives both the insert and update SQL,
' while delete binds only the single key column named by GetPrimaryKeyFields. Item moves the row
' cursor to an index, and the validation routines check the required fields of an EmpresasInfo
' before it is used.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Partial Public MustInherit Class _Empresas
	Inherits SqlClientEntity

#Region "String Properties"
	''' <summary>
	''' Every s_ property follows the same pattern. A null column reads back as an empty string, and
	''' any other value goes through the base converter that matches the column's type. Setting an
	''' empty string calls SetColumnNull instead of converting, so a value of "" can never be
	''' written through these properties, not even for text columns. Setting "" and then reading the
	''' property again returns "".
	''' </summary>
	Public Overridable Property s_IpiIsenta_emp() As String
		Get
			If MyBase.IsColumnNull("IpiIsenta_emp") Then
				Return String.Empty
			Else
				' The column is read as a byte and converted to text, so the setter hands
				' non-empty input to SetByteAsString. Whether that conversion accepts the input is
				' decided by the base class, not here.
				Return MyBase.GetByteAsString(MyBase.GetField(fields.IpiIsenta_emp, "IpiIsenta_emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("IpiIsenta_emp")
			Else
				' The setter writes through the typed IpiIsenta_emp property rather than the raw
				' field, so any logic in that property also runs on this path.
				IpiIsenta_emp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_AtInat_emp() As String
		Get
			If MyBase.IsColumnNull("AtInat_emp") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_emp, "AtInat_emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("AtInat_emp")
			Else
				AtInat_emp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodEmPresaNet_emp() As String
		Get
			If MyBase.IsColumnNull("CodEmPresaNet_emp") Then
				Return String.Empty
			Else
				' Text columns pass through GetStringAsString and SetStringAsString unchanged in
				' kind, unlike the byte, integer, boolean and date columns in this region.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodEmPresaNet_emp, "CodEmPresaNet_emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodEmPresaNet_emp")
			Else
				CodEmPresaNet_emp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_Emp() As String
		Get
			If MyBase.IsColumnNull("Anexos_Emp") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Emp, "Anexos_Emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Anexos_Emp")
			Else
				Anexos_Emp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_InscrMunic_emp() As String
		Get
			If MyBase.IsColumnNull("InscrMunic_emp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.InscrMunic_emp, "InscrMunic_emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("InscrMunic_emp")
			Else
				InscrMunic_emp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaFolha_emp() As String
		Get
			If MyBase.IsColumnNull("EmpresaFolha_emp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.EmpresaFolha_emp, "EmpresaFolha_emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("EmpresaFolha_emp")
			Else
				EmpresaFolha_emp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCid_emp() As String
		Get
			If MyBase.IsColumnNull("NumCid_emp") Then
				Return String.Empty
			Else
				' Integer columns use the Integer converters. Non-empty text is handed to
				' SetIntegerAsString, which turns it into the number stored in NumCid_emp.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCid_emp, "NumCid_emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumCid_emp")
			Else
				NumCid_emp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Email_emp() As String
		Get
			If MyBase.IsColumnNull("Email_emp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Email_emp, "Email_emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Email_emp")
			Else
				Email_emp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoInsc_emp() As String
		Get
			If MyBase.IsColumnNull("TipoInsc_emp") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoInsc_emp, "TipoInsc_emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoInsc_emp")
			Else
				TipoInsc_emp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumEnd_emp() As String
		Get
			If MyBase.IsColumnNull("NumEnd_emp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.NumEnd_emp, "NumEnd_emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumEnd_emp")
			Else
				NumEnd_emp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_OptSimples_emp() As String
		Get
			If MyBase.IsColumnNull("OptSimples_emp") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.OptSimples_emp, "OptSimples_emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("OptSimples_emp")
			Else
				OptSimples_emp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_QtdeSocio_Emp() As String
		Get
			If MyBase.IsColumnNull("QtdeSocio_Emp") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.QtdeSocio_Emp, "QtdeSocio_Emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("QtdeSocio_Emp")
			Else
				QtdeSocio_Emp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DDDFone_Emp() As String
		Get
			If MyBase.IsColumnNull("DDDFone_Emp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.DDDFone_Emp, "DDDFone_Emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DDDFone_Emp")
			Else
				DDDFone_Emp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DDDFax_Emp() As String
		Get
			If MyBase.IsColumnNull("DDDFax_Emp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.DDDFax_Emp, "DDDFax_Emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DDDFax_Emp")
			Else
				DDDFax_Emp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_IncetivadorCultural_emp() As String
		Get
			If MyBase.IsColumnNull("IncetivadorCultural_emp") Then
				Return String.Empty
			Else
				' This is the only boolean column. A non-null value is rendered by
				' GetBooleanAsString, and non-empty input is parsed by SetBooleanAsString.
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.IncetivadorCultural_emp, "IncetivadorCultural_emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("IncetivadorCultural_emp")
			Else
				IncetivadorCultural_emp = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodIdxCorrPat_Emp() As String
		Get
			If MyBase.IsColumnNull("CodIdxCorrPat_Emp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIdxCorrPat_Emp, "CodIdxCorrPat_Emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodIdxCorrPat_Emp")
			Else
				CodIdxCorrPat_Emp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodIdxIndPat_Emp() As String
		Get
			If MyBase.IsColumnNull("CodIdxIndPat_Emp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIdxIndPat_Emp, "CodIdxIndPat_Emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodIdxIndPat_Emp")
			Else
				CodIdxIndPat_Emp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataSimples_emp() As String
		Get
			If MyBase.IsColumnNull("DataSimples_emp") Then
				Return String.Empty
			Else
				' This is the only date column. Its text form depends on GetDateTimeAsString, and
				' the setter relies on SetDateTimeAsString accepting the same form when the value
				' is written back.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataSimples_emp, "DataSimples_emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataSimples_emp")
			Else
				DataSimples_emp = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_InsNIRE_emp() As String
		Get
			If MyBase.IsColumnNull("InsNIRE_emp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.InsNIRE_emp, "InsNIRE_emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("InsNIRE_emp")
			Else
				InsNIRE_emp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_InsSuframa_emp() As String
		Get
			If MyBase.IsColumnNull("InsSuframa_emp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.InsSuframa_emp, "InsSuframa_emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("InsSuframa_emp")
			Else
				InsSuframa_emp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumBrr_emp() As String
		Get
			If MyBase.IsColumnNull("NumBrr_emp") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumBrr_emp, "NumBrr_emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumBrr_emp")
			Else
				NumBrr_emp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumLogr_emp() As String
		Get
			If MyBase.IsColumnNull("NumLogr_emp") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumLogr_emp, "NumLogr_emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumLogr_emp")
			Else
				NumLogr_emp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodPesEmpresa_emp() As String
		Get
			If MyBase.IsColumnNull("CodPesEmpresa_emp") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPesEmpresa_emp, "CodPesEmpresa_emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodPesEmpresa_emp")
			Else
				CodPesEmpresa_emp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodGrupo_emp() As String
		Get
			If MyBase.IsColumnNull("CodGrupo_emp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodGrupo_emp, "CodGrupo_emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodGrupo_emp")
			Else
				CodGrupo_emp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NomeFantasia_emp() As String
		Get
			If MyBase.IsColumnNull("NomeFantasia_emp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.NomeFantasia_emp, "NomeFantasia_emp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NomeFantasia_emp")
			Else
				NomeFantasia_emp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
#End Region

#Region "Where Clause"
	Public ReadOnly Property Where() As WhereClause
		Get
			' The clause is built on first access and then reused. Conditions added through Where
			' on one call are still present on the next call for the same entity.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property
#End Region

#Region "Aggregate Clause"
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' The aggregate clause is created once per entity in the same way, so every later
			' access returns the same instance.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property
#End Region

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		
		' The insert is built as plain command text with positional "?" markers. ADODB binds these
		' by order, not by name.
		Dim cmd As Command = new CommandClass
		
		Dim strSQL As New StringBuilder
		Dim strParams As New StringBuilder
		
		

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' Column names and placeholders are both taken from the same CreateParameters list in a
		' single pass. Because of this, the column list and the placeholder list always have the
		' same length and the same order.
		CreateParameters(cmd)
		Dim p As Parameter
		For Each p In cmd.Parameters
			
			strSQL.Append("[")
			' Any "@" is stripped from a parameter name to get the column name. For example,
			' "@Desc_emp" becomes "[Desc_emp]".
			strSQL.Append(p.Name.Replace("@", ""))
			strSQL.Append("],")
			strParams.Append("?,")
			
		Next
		' The trailing comma is removed from each list. With parameters @Codigo_emp and @Desc_emp,
		' the result is INSERT INTO [source] ([Codigo_emp],[Desc_emp]) VALUES (?,?).
		' CreateParameters always appends parameters, so both builders are non-empty when they are
		' trimmed.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQL.ToString(0, strSQL.Length - 1), strParams.ToString(0, strParams.Length - 1))
		Return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
		
		Dim cmd As Command  = New CommandClass	 
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' The update reuses the full parameter list from the insert, and the base GetSQLUpdate
		' writes the SQL text from that collection.
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strSQL As New StringBuilder
		Dim cmd As Command = New CommandClass	 
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Only the key parameter is attached, which matches the single field returned by
		' GetPrimaryKeyFields.
		cmd.Parameters.Append(Parameters.Codigo_emp)
		
		' The text returned by CriaDeclaracaoParametros for the command's parameters comes first.
		' The DELETE statement is then appended to it, so both go out as one command text.
		cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		' The WHERE condition comes from the base GetWherePrimaryKey, which is the same key used
		' to bind Codigo_emp above.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey
			
		
		
		Return cmd
	End Function

	''' <summary>
	''' The order of these 37 appends fixes the column order of the INSERT and the order in which
	''' its "?" markers are bound. Codigo_emp always comes first. A column added here appears in
	''' both the insert and update SQL, with no other edits needed.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)
		
			
		cmd.Parameters.Append(Parameters.Codigo_emp)
		cmd.Parameters.Append(Parameters.Desc_emp)
		cmd.Parameters.Append(Parameters.CGC_emp)
		cmd.Parameters.Append(Parameters.IE_emp)
		cmd.Parameters.Append(Parameters.Endereco_emp)
		cmd.Parameters.Append(Parameters.Setor_emp)
		cmd.Parameters.Append(Parameters.Cidade_emp)
		cmd.Parameters.Append(Parameters.UF_emp)
		cmd.Parameters.Append(Parameters.CEP_emp)
		cmd.Parameters.Append(Parameters.Fone_emp)
		cmd.Parameters.Append(Parameters.Fax_emp)
		cmd.Parameters.Append(Parameters.RedIcms_emp)
		cmd.Parameters.Append(Parameters.IpiIsenta_emp)
		cmd.Parameters.Append(Parameters.AtInat_emp)
		cmd.Parameters.Append(Parameters.CodEmPresaNet_emp)
		cmd.Parameters.Append(Parameters.Anexos_Emp)
		cmd.Parameters.Append(Parameters.InscrMunic_emp)
		cmd.Parameters.Append(Parameters.EmpresaFolha_emp)
		cmd.Parameters.Append(Parameters.NumCid_emp)
		cmd.Parameters.Append(Parameters.Email_emp)
		cmd.Parameters.Append(Parameters.TipoInsc_emp)
		cmd.Parameters.Append(Parameters.NumEnd_emp)
		cmd.Parameters.Append(Parameters.OptSimples_emp)
		cmd.Parameters.Append(Parameters.QtdeSocio_Emp)
		cmd.Parameters.Append(Parameters.DDDFone_Emp)
		cmd.Parameters.Append(Parameters.DDDFax_Emp)
		cmd.Parameters.Append(Parameters.IncetivadorCultural_emp)
		cmd.Parameters.Append(Parameters.CodIdxCorrPat_Emp)
		cmd.Parameters.Append(Parameters.CodIdxIndPat_Emp)
		cmd.Parameters.Append(Parameters.DataSimples_emp)
		cmd.Parameters.Append(Parameters.InsNIRE_emp)
		cmd.Parameters.Append(Parameters.InsSuframa_emp)
		cmd.Parameters.Append(Parameters.NumBrr_emp)
		cmd.Parameters.Append(Parameters.NumLogr_emp)
		cmd.Parameters.Append(Parameters.CodPesEmpresa_emp)
		cmd.Parameters.Append(Parameters.CodGrupo_emp)
		cmd.Parameters.Append(Parameters.NomeFantasia_emp)
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Codigo_emp is the only key column. The delete command binds only that parameter.
		Return New String(){"Codigo_emp"}
	End Function

       ''' <summary>
       ''' This positions the cursor by rewinding and stepping forward, so the cost grows with
       ''' Index. An Index of zero or less lands on the first row. An Index of RowCount or more
       ''' steps RowCount - 1 times, which reaches the last row. With RowCount 5, Index 2 rewinds
       ''' and moves twice to the third row, and Index 7 moves four times.
       ''' </summary>
       Public Overloads Sub Item(ByVal Index As Integer)
           ' When RowCount is 0, any Index of zero or more takes this branch. It rewinds, and the
           ' loop from 0 To -2 runs no steps.
           If Index >= Me.RowCount Then
               Me.Rewind()
               For i As Integer = 0 To Me.RowCount - 2
                   Me.MoveNext()
               Next
               Return
           Elseif Index <= 0 Then
               Me.Rewind()
               Return
           End If

           Me.Rewind()
           ' Index here is between 1 and RowCount - 1, so the loop makes exactly Index moves. For
           ' example, Index 3 calls MoveNext three times and stops on the fourth row.
           For i As Integer = 0 To Index - 1
               Me.MoveNext()
           Next

       End Sub

#Region "Joins"
       Public ReadOnly Property Joins() As JoinsProxy
           Get
               ' The proxy is created and passed to Query.SetJoins only on first access. After
               ' that, the same registered instance is returned, and SetJoins is not called again.
               If _joins Is Nothing Then
                   _joins = New JoinsProxy()
                   Me.Query.SetJoins(_joins)
               End If
               Return _joins
           End Get
       End Property
#End Region	

#Region "Custom Methods"
	
''' <summary>
''' Validation currently consists of the required-field check. The bare Throw passes its exception
''' to the caller with the original stack trace intact.
''' </summary>
Private Sub ValidaDados(ByVal objEmpresasInfo As EmpresasInfo)
	
	Try
		
		ValidaDadosNotNull(objEmpresasInfo)
		
	Catch ex As Exception
		Throw 
	End Try	
	
End Sub

Private Sub ValidaDELETE(ByVal Codigo_emp As Short)
	
End Sub

'Valida se os campos obrigatórios estão preenchidos
Private Sub ValidaDadosNotNull(ByVal objEmpresasInfo As EmpresasInfo)
	
	' Missing field names are collected into one message so the caller learns about all of them at
	' once, rather than only the first.
	Dim strMsgErro As String = ""
	 
	Try
		
		
		' Only Nothing counts as missing. An empty string in CGC_emp, IE_emp or CEP_emp passes
		' this check.
		If objEmpresasInfo.CGC_emp Is Nothing Then
			strMsgErro += "CGC_emp,"
		End If
		If objEmpresasInfo.IE_emp Is Nothing Then
			strMsgErro += "IE_emp,"
		End If
		If objEmpresasInfo.CEP_emp Is Nothing Then
			strMsgErro += "CEP_emp,"
		End If
		
		' Each name is followed by a comma, so the list keeps a trailing comma. If CGC_emp and
		' CEP_emp are both missing, the message is "CGC_emp,CEP_emp,".
		If strMsgErro <> "" Then
			' ExceptionValoresInvalidos is given an empty first argument and the list of missing
			' fields as its second argument.
			Throw New ExceptionValoresInvalidos("",strMsgErro)
		End If
		
		
	Catch ex As Exception
		' A bare Throw re-raises ExceptionValoresInvalidos, or any other failure, unchanged and
		' with its stack trace kept.
		Throw 
	End Try
	
End Sub


	
#End Region	




End Class	
