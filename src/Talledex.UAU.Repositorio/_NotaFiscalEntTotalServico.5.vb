' Exposes a string-typed view of the service-invoice totals columns and builds the ADO commands
' that insert, update and delete one row. Each s_ property follows the same null rule: a null
' column reads as an empty string, and an empty string written to it stores a null. Any other
' value goes through a base-class helper for boolean, double, integer or string, then into the
' typed property of the same name. The Where and Aggregate objects are created on first use and
' cached on the entity. The insert and update commands both depend on CreateParameters filling the
' command's parameters first, and the insert column list is built from those parameters.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text

Partial Public MustInherit Class _NotaFiscalEntTotalServico
	Inherits SqlClientEntity

	#Region "Private declarations"

	#End Region

	#Region "Entity properties"

	''' <summary>
	''' Boolean flag exposed as text. A null column gives an empty string instead of a boolean text,
	''' so callers can tell "not set" apart from false. Writing an empty string clears the column,
	''' so setting "" and then reading also returns "".
	''' </summary>
	Public Overridable Property s_IRRFPossuiDiferencaXML_nfets As String
		Get
			' The null test runs before GetField, so the conversion helper is never handed a null
			' column value.
			If MyBase.IsColumnNull("IRRFPossuiDiferencaXML_nfets") Then
				Return String.Empty
			Else
				' GetField receives both the field descriptor and the column name. Its result is
				' turned into text by GetBooleanAsString.
				Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.IRRFPossuiDiferencaXML_nfets, "IRRFPossuiDiferencaXML_nfets"))
			End If
		End Get
		Set(value As String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' also sets the column to null instead of reaching the conversion helper.
			If String.Empty = value Then
				MyBase.SetColumnNull("IRRFPossuiDiferencaXML_nfets")
			Else
				' Non-empty text is parsed by SetBooleanAsString and stored through the typed
				' property, so any validation or failure on bad text comes from that helper.
				Me.IRRFPossuiDiferencaXML_nfets = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PISPossuiDiferencaXML_nfets As String
		Get
			If MyBase.IsColumnNull("PISPossuiDiferencaXML_nfets") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.PISPossuiDiferencaXML_nfets, "PISPossuiDiferencaXML_nfets"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("PISPossuiDiferencaXML_nfets")
			Else
				Me.PISPossuiDiferencaXML_nfets = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_COFINSPossuiDiferencaXML_nfets As String
		Get
			If MyBase.IsColumnNull("COFINSPossuiDiferencaXML_nfets") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.COFINSPossuiDiferencaXML_nfets, "COFINSPossuiDiferencaXML_nfets"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("COFINSPossuiDiferencaXML_nfets")
			Else
				Me.COFINSPossuiDiferencaXML_nfets = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CSLLPossuiDiferencaXML_nfets As String
		Get
			If MyBase.IsColumnNull("CSLLPossuiDiferencaXML_nfets") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.CSLLPossuiDiferencaXML_nfets, "CSLLPossuiDiferencaXML_nfets"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CSLLPossuiDiferencaXML_nfets")
			Else
				Me.CSLLPossuiDiferencaXML_nfets = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_INSSPossuiDiferencaXML_nfets As String
		Get
			If MyBase.IsColumnNull("INSSPossuiDiferencaXML_nfets") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.INSSPossuiDiferencaXML_nfets, "INSSPossuiDiferencaXML_nfets"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("INSSPossuiDiferencaXML_nfets")
			Else
				Me.INSSPossuiDiferencaXML_nfets = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The double-valued columns start here, covering rates, reductions, base and amounts. They
	''' follow the same null rule as the flags but convert with GetDoubleAsString and
	''' SetDoubleAsString, so number formatting and parsing are decided by those helpers.
	''' </summary>
	Public Overridable Property s_PorcCBS_nfets As String
		Get
			If MyBase.IsColumnNull("PorcCBS_nfets") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcCBS_nfets, "PorcCBS_nfets"))
			End If
		End Get
		Set(value As String)
			' An empty string is the only way to store null here. A zero value must be passed as a
			' number text, and it is stored as a value, not as null.
			If String.Empty = value Then
				MyBase.SetColumnNull("PorcCBS_nfets")
			Else
				Me.PorcCBS_nfets = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcCBSEfetiva_nfets As String
		Get
			If MyBase.IsColumnNull("PorcCBSEfetiva_nfets") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcCBSEfetiva_nfets, "PorcCBSEfetiva_nfets"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("PorcCBSEfetiva_nfets")
			Else
				Me.PorcCBSEfetiva_nfets = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcIBSUF_nfets As String
		Get
			If MyBase.IsColumnNull("PorcIBSUF_nfets") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcIBSUF_nfets, "PorcIBSUF_nfets"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("PorcIBSUF_nfets")
			Else
				Me.PorcIBSUF_nfets = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcIBSUFEfetiva_nfets As String
		Get
			If MyBase.IsColumnNull("PorcIBSUFEfetiva_nfets") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcIBSUFEfetiva_nfets, "PorcIBSUFEfetiva_nfets"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("PorcIBSUFEfetiva_nfets")
			Else
				Me.PorcIBSUFEfetiva_nfets = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcIBSMunicipio_nfets As String
		Get
			If MyBase.IsColumnNull("PorcIBSMunicipio_nfets") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcIBSMunicipio_nfets, "PorcIBSMunicipio_nfets"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("PorcIBSMunicipio_nfets")
			Else
				Me.PorcIBSMunicipio_nfets = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcIBSMunicipioEfetiva_nfets As String
		Get
			If MyBase.IsColumnNull("PorcIBSMunicipioEfetiva_nfets") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcIBSMunicipioEfetiva_nfets, "PorcIBSMunicipioEfetiva_nfets"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("PorcIBSMunicipioEfetiva_nfets")
			Else
				Me.PorcIBSMunicipioEfetiva_nfets = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValBaseCBSIBS_nfets As String
		Get
			If MyBase.IsColumnNull("ValBaseCBSIBS_nfets") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValBaseCBSIBS_nfets, "ValBaseCBSIBS_nfets"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ValBaseCBSIBS_nfets")
			Else
				Me.ValBaseCBSIBS_nfets = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValCBS_nfets As String
		Get
			If MyBase.IsColumnNull("ValCBS_nfets") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValCBS_nfets, "ValCBS_nfets"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ValCBS_nfets")
			Else
				Me.ValCBS_nfets = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValIBSUF_nfets As String
		Get
			If MyBase.IsColumnNull("ValIBSUF_nfets") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValIBSUF_nfets, "ValIBSUF_nfets"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ValIBSUF_nfets")
			Else
				Me.ValIBSUF_nfets = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValIBSMunicipio_nfets As String
		Get
			If MyBase.IsColumnNull("ValIBSMunicipio_nfets") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValIBSMunicipio_nfets, "ValIBSMunicipio_nfets"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("ValIBSMunicipio_nfets")
			Else
				Me.ValIBSMunicipio_nfets = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The integer-valued columns follow the same pattern, converting with GetIntegerAsString and
	''' SetIntegerAsString.
	''' </summary>
	Public Overridable Property s_NumCimpCBS_nfets As String
		Get
			If MyBase.IsColumnNull("NumCimpCBS_nfets") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCimpCBS_nfets, "NumCimpCBS_nfets"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumCimpCBS_nfets")
			Else
				Me.NumCimpCBS_nfets = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCimpIBSUF_nfets As String
		Get
			If MyBase.IsColumnNull("NumCimpIBSUF_nfets") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCimpIBSUF_nfets, "NumCimpIBSUF_nfets"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumCimpIBSUF_nfets")
			Else
				Me.NumCimpIBSUF_nfets = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCimpIBSMun_nfets As String
		Get
			If MyBase.IsColumnNull("NumCimpIBSMun_nfets") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCimpIBSMun_nfets, "NumCimpIBSMun_nfets"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("NumCimpIBSMun_nfets")
			Else
				Me.NumCimpIBSMun_nfets = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcentReducaoCBS_nfets As String
		Get
			If MyBase.IsColumnNull("PorcentReducaoCBS_nfets") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcentReducaoCBS_nfets, "PorcentReducaoCBS_nfets"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("PorcentReducaoCBS_nfets")
			Else
				Me.PorcentReducaoCBS_nfets = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcentReducaoIBS_nfets As String
		Get
			If MyBase.IsColumnNull("PorcentReducaoIBS_nfets") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcentReducaoIBS_nfets, "PorcentReducaoIBS_nfets"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("PorcentReducaoIBS_nfets")
			Else
				Me.PorcentReducaoIBS_nfets = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The string-valued columns still pass through SetStringAsString. Because an empty string
	''' always becomes null, these columns can never hold an empty text value through this property.
	''' </summary>
	Public Overridable Property s_CodImpostoCBS_nfets As String
		Get
			If MyBase.IsColumnNull("CodImpostoCBS_nfets") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodImpostoCBS_nfets, "CodImpostoCBS_nfets"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CodImpostoCBS_nfets")
			Else
				Me.CodImpostoCBS_nfets = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodImpostoIBSUF_nfets As String
		Get
			If MyBase.IsColumnNull("CodImpostoIBSUF_nfets") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodImpostoIBSUF_nfets, "CodImpostoIBSUF_nfets"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CodImpostoIBSUF_nfets")
			Else
				Me.CodImpostoIBSUF_nfets = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodImpostoIBSMun_nfets As String
		Get
			If MyBase.IsColumnNull("CodImpostoIBSMun_nfets") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodImpostoIBSMun_nfets, "CodImpostoIBSMun_nfets"))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CodImpostoIBSMun_nfets")
			Else
				Me.CodImpostoIBSMun_nfets = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	#End Region	

	#Region "Where Clause"
	''' <summary>
	''' The clause object is created on first access and kept in _whereClause. Every later call
	''' returns that same instance, so any state set on it stays with this entity across calls.
	''' </summary>
	Public ReadOnly Property Where() As _NotaFiscalEntTotalServico.WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New _NotaFiscalEntTotalServico.WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' The aggregate clause is cached in _aggregateClause the same way, so every access returns the
	''' object built on the first call.
	''' </summary>
	Public ReadOnly Property Aggregate() As _NotaFiscalEntTotalServico.AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New _NotaFiscalEntTotalServico.AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	
	#End Region	

	#Region "Insert, Update & Delete Methods"

	''' <summary>
	''' Builds a positional INSERT whose column list and placeholders are both derived from the
	''' parameter collection. This keeps the columns, the values and the bound parameters in the
	''' same order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command 

		Dim cmd As Command = New Command
		Dim campos As New StringBuilder
		Dim valores As New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		' This must run before the loop, because the loop reads cmd.Parameters to decide which
		' columns to insert.
		CreateParameters(cmd)
 
		For Each param As Parameter In cmd.Parameters
			campos.Append("[")
			' The column name is the parameter name with every "@" removed. For example,
			' "@Empresa_nfets" becomes "[Empresa_nfets]".
			campos.Append(param.Name.Replace("@", ""))
			campos.Append("],")
			' One "?" is added per parameter. ADO binds these by position, so the nth parameter
			' fills the nth column.
			valores.Append("?,")
		Next	

		' ToString(0, Length - 1) drops the trailing comma. For two parameters A and B, "[A],[B],"
		' becomes "[A],[B]" and "?,?," becomes "?,?". With no parameters the length argument would
		' be -1, which StringBuilder.ToString rejects with an exception, so this needs at least
		' one parameter.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, campos.ToString(0, campos.Length -1), valores.ToString(0, valores.Length -1))

		Return cmd

	End Function

	''' <summary>
	''' The UPDATE uses the same parameter set as the insert. Its SQL text is generated by the base
	''' class from that collection rather than built here.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Parameters are created before GetSQLUpdate is called, because that method receives
		' cmd.Parameters to build the statement.
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Unlike insert and update, the DELETE binds only Empresa_nfets and NumNfe_nfets, in that
	''' order, instead of the full parameter set.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim cmd As New Command
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Empresa_nfets)
		cmd.Parameters.Append(Parameters.NumNfe_nfets)
		' CommandText starts with the text CriaDeclaracaoParametros produces from the parameters
		' already appended. That is why both parameters must be added before this call.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The DELETE is appended after the declaration text with +=, so the declarations come
		' first in the batch. The WHERE condition comes from the base GetWherePrimaryKey, and the
		' two parameters above are the only values supplied to it.
		cmd.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey

		Return cmd

	End Function

	#End Region	

End Class
