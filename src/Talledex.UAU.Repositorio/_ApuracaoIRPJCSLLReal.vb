' A typed entity over the ApuracaoIRPJCSLLReal query source, built on SqlClientEntity. The
' constructor sets QuerySource, and the two load methods build SELECT text from it and pass that
' text, with a parameter dictionary, to the base LoadFromSql. After a load, each typed property
' reads or writes one column of the current row: it resolves the field through GetField and calls
' the matching typed getter or setter of the base class. The s_ properties add a string view over
' the first six columns, mapping an empty string to a database null in both directions. The class
' is MustInherit, so callers work through a derived class.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ApuracaoIRPJCSLLReal
	Inherits SqlClientEntity

	''' <summary>
	''' Holds the per-column members passed as the first argument to every GetField call in the
	''' typed properties. It is created once for each entity instance.
	''' </summary>
	Private fields As MyFields = New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' QuerySource is the only source of the table name for LoadAll and LoadByPrimaryKey, so a
	''' derived class that changes it redirects both queries.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "ApuracaoIRPJCSLLReal"
	End Sub

	''' <summary>
	''' The body only forwards to the base AddNew and sets no column values itself, so any defaults
	''' for the new row come from the base or a derived class.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Loads every row of QuerySource with no filter and returns the Boolean that LoadFromSql
	''' reports.
	''' </summary>
	Public Function LoadAll() As Boolean

		' The statement has no filter and therefore no parameters, so Nothing is passed as the
		' dictionary.
		Dim parameters As ListDictionary = Nothing
		
		' Here the name is concatenated without square brackets, whereas LoadByPrimaryKey wraps it
		' in brackets.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the row whose Num_aicr equals the argument. The key value travels only in the
	''' parameter dictionary. The SQL text gets a declaration prefix from UAUADODBUtil and a WHERE
	''' condition from the base GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_aicr As Integer) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim WhereFinal As String = ""

		' This is the only entry added, so the generated declaration prefix covers a single
		' parameter, keyed by the nested Parameters.Num_aicr member.
		parameters.Add(_ApuracaoIRPJCSLLReal.Parameters.Num_aicr, Num_aicr)

		' The prefix goes before the SELECT, so the final text is the prefix, then the SELECT,
		' then the condition.
		Dim sqlWhereInit As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' WhereFinal is still empty here, so sqlCmd ends in "WHERE ". For example, it becomes the
		' prefix followed by SELECT * FROM [ApuracaoIRPJCSLLReal] WHERE, with the condition still
		' to come.
		Dim sqlCmd As String = sqlWhereInit + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + WhereFinal

		' The condition is assigned only after sqlCmd is built. Moving this line above the sqlCmd
		' line would put the condition inside sqlCmd and then append it a second time on the
		' return line.
		WhereFinal = MyBase.GetWherePrimaryKey()
		
		' Runs the prefix, the SELECT ending in WHERE, and the primary-key condition as plain
		' command text, together with the single-entry dictionary.
		Return MyBase.LoadFromSql(sqlCmd + WhereFinal, parameters, CommandTypeEnum.adCmdText)
	End Function


	#Region "ColumnNames"

	''' <summary>
	''' Creates the column-names object on the first call and returns that same instance on every
	''' later call for this entity.
	''' </summary>
	Public Function ColumnNamesCOM() As ApuracaoIRPJCSLLRealColumnNames

		If ( cu Is Nothing ) Then
			cu = New ApuracaoIRPJCSLLRealColumnNames()
		End If
		Return cu
	End Function		

	''' <summary>
	''' Backing store for ColumnNamesCOM. It stays Nothing until the first call.
	''' </summary>
	Private cu As ApuracaoIRPJCSLLRealColumnNames
	#End Region	

	#Region "Properties"
	''' <summary>
	''' Every typed property follows the same pattern. GetField takes the fields member and the
	''' column name, and the typed Get or Set method of the base class reads or writes the value.
	''' Value types such as Integer cannot hold a database null. Callers can test for null through
	''' IsColumnNull, or through the s_ properties, which exist only for the first six columns.
	''' </summary>
	Public Overridable Property Num_aicr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_aicr, "Num_aicr"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_aicr, "Num_aicr"), Value)
		End Set
	End Property

	Public Overridable Property Empresa_aicr As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_aicr, "Empresa_aicr"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_aicr, "Empresa_aicr"), Value)
		End Set
	End Property

	Public Overridable Property TipoApur_aicr As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoApur_aicr, "TipoApur_aicr"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoApur_aicr, "TipoApur_aicr"), Value)
		End Set
	End Property

	''' <summary>
	''' The column is typed as DateTime. Its text form in s_MesAnoApuracao_aicr goes through
	''' GetDateTimeAsString and SetDateTimeAsString, so the base class decides the text format.
	''' </summary>
	Public Overridable Property MesAnoApuracao_aicr As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.MesAnoApuracao_aicr, "MesAnoApuracao_aicr"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.MesAnoApuracao_aicr, "MesAnoApuracao_aicr"), Value)
		End Set
	End Property

	Public Overridable Property Trimestre_aicr As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Trimestre_aicr, "Trimestre_aicr"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Trimestre_aicr, "Trimestre_aicr"), Value)
		End Set
	End Property

	''' <summary>
	''' From here through ValCreditoCSLLProxExercicio_aicrv, every column is a Double. Values are
	''' binary floating point, so decimal amounts such as 0.1 are not held exactly.
	''' </summary>
	Public Overridable Property ValTotResultado_aicr As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotResultado_aicr, "ValTotResultado_aicr"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotResultado_aicr, "ValTotResultado_aicr"), Value)
		End Set
	End Property

	Public Overridable Property ValTotAdicoesIRPJ_aicr As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotAdicoesIRPJ_aicr, "ValTotAdicoesIRPJ_aicr"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotAdicoesIRPJ_aicr, "ValTotAdicoesIRPJ_aicr"), Value)
		End Set
	End Property

	Public Overridable Property ValTotAdicoesCSLL_aicr As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotAdicoesCSLL_aicr, "ValTotAdicoesCSLL_aicr"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotAdicoesCSLL_aicr, "ValTotAdicoesCSLL_aicr"), Value)
		End Set
	End Property

	Public Overridable Property ValTotExclusoesIRPJ_aicr As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotExclusoesIRPJ_aicr, "ValTotExclusoesIRPJ_aicr"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotExclusoesIRPJ_aicr, "ValTotExclusoesIRPJ_aicr"), Value)
		End Set
	End Property

	Public Overridable Property ValTotExclusoesCSLL_aicr As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotExclusoesCSLL_aicr, "ValTotExclusoesCSLL_aicr"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotExclusoesCSLL_aicr, "ValTotExclusoesCSLL_aicr"), Value)
		End Set
	End Property

	Public Overridable Property ValTotLucroRealIRPJ_aicr As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotLucroRealIRPJ_aicr, "ValTotLucroRealIRPJ_aicr"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotLucroRealIRPJ_aicr, "ValTotLucroRealIRPJ_aicr"), Value)
		End Set
	End Property

	Public Overridable Property ValTotLucroRealCSLL_aicr As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotLucroRealCSLL_aicr, "ValTotLucroRealCSLL_aicr"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotLucroRealCSLL_aicr, "ValTotLucroRealCSLL_aicr"), Value)
		End Set
	End Property

	Public Overridable Property ValTotPrejuizoFiscalAnterior_aicr As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotPrejuizoFiscalAnterior_aicr, "ValTotPrejuizoFiscalAnterior_aicr"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotPrejuizoFiscalAnterior_aicr, "ValTotPrejuizoFiscalAnterior_aicr"), Value)
		End Set
	End Property

	Public Overridable Property ValTotPrejuizoFiscalIRPJ_aicr As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotPrejuizoFiscalIRPJ_aicr, "ValTotPrejuizoFiscalIRPJ_aicr"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotPrejuizoFiscalIRPJ_aicr, "ValTotPrejuizoFiscalIRPJ_aicr"), Value)
		End Set
	End Property

	Public Overridable Property ValTotPrejuizoFiscalCSLL_aicr As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotPrejuizoFiscalCSLL_aicr, "ValTotPrejuizoFiscalCSLL_aicr"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotPrejuizoFiscalCSLL_aicr, "ValTotPrejuizoFiscalCSLL_aicr"), Value)
		End Set
	End Property

	Public Overridable Property ValTotBaseIRPJ_aicr As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotBaseIRPJ_aicr, "ValTotBaseIRPJ_aicr"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotBaseIRPJ_aicr, "ValTotBaseIRPJ_aicr"), Value)
		End Set
	End Property

	Public Overridable Property ValIRPJ_aicr As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValIRPJ_aicr, "ValIRPJ_aicr"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValIRPJ_aicr, "ValIRPJ_aicr"), Value)
		End Set
	End Property

	Public Overridable Property ValAdicIRPJ_aicr As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValAdicIRPJ_aicr, "ValAdicIRPJ_aicr"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValAdicIRPJ_aicr, "ValAdicIRPJ_aicr"), Value)
		End Set
	End Property

	Public Overridable Property ValTotCreditoIRRF_aicr As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotCreditoIRRF_aicr, "ValTotCreditoIRRF_aicr"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotCreditoIRRF_aicr, "ValTotCreditoIRRF_aicr"), Value)
		End Set
	End Property

	Public Overridable Property ValIRPJpagar_aicr As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValIRPJpagar_aicr, "ValIRPJpagar_aicr"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValIRPJpagar_aicr, "ValIRPJpagar_aicr"), Value)
		End Set
	End Property

	Public Overridable Property ValTotBaseCSLL_aicr As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotBaseCSLL_aicr, "ValTotBaseCSLL_aicr"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotBaseCSLL_aicr, "ValTotBaseCSLL_aicr"), Value)
		End Set
	End Property

	Public Overridable Property ValCSLL_aicr As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValCSLL_aicr, "ValCSLL_aicr"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValCSLL_aicr, "ValCSLL_aicr"), Value)
		End Set
	End Property

	Public Overridable Property ValTotCreditoCSLL_aicr As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotCreditoCSLL_aicr, "ValTotCreditoCSLL_aicr"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotCreditoCSLL_aicr, "ValTotCreditoCSLL_aicr"), Value)
		End Set
	End Property

	Public Overridable Property ValCSLLpagar_aicr As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValCSLLpagar_aicr, "ValCSLLpagar_aicr"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValCSLLpagar_aicr, "ValCSLLpagar_aicr"), Value)
		End Set
	End Property

	Public Overridable Property ValIRPJliquido_aicr As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValIRPJliquido_aicr, "ValIRPJliquido_aicr"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValIRPJliquido_aicr, "ValIRPJliquido_aicr"), Value)
		End Set
	End Property

	Public Overridable Property ValCSLLliquido_aicr As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValCSLLliquido_aicr, "ValCSLLliquido_aicr"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValCSLLliquido_aicr, "ValCSLLliquido_aicr"), Value)
		End Set
	End Property

	''' <summary>
	''' NumCimpIRPJ_aicr and NumCimpCSLL_aicr are Integer columns, read and written the same way as
	''' Num_aicr.
	''' </summary>
	Public Overridable Property NumCimpIRPJ_aicr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCimpIRPJ_aicr, "NumCimpIRPJ_aicr"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCimpIRPJ_aicr, "NumCimpIRPJ_aicr"), Value)
		End Set
	End Property

	Public Overridable Property NumCimpCSLL_aicr As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCimpCSLL_aicr, "NumCimpCSLL_aicr"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCimpCSLL_aicr, "NumCimpCSLL_aicr"), Value)
		End Set
	End Property

	''' <summary>
	''' These two column names end in _aicrv rather than _aicr. The property names, the fields
	''' members and the column strings all use that spelling, so it must be matched exactly wherever
	''' the columns are referenced.
	''' </summary>
	Public Overridable Property ValCreditoIRRFProxExercicio_aicrv As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValCreditoIRRFProxExercicio_aicrv, "ValCreditoIRRFProxExercicio_aicrv"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValCreditoIRRFProxExercicio_aicrv, "ValCreditoIRRFProxExercicio_aicrv"), Value)
		End Set
	End Property

	Public Overridable Property ValCreditoCSLLProxExercicio_aicrv As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValCreditoCSLLProxExercicio_aicrv, "ValCreditoCSLLProxExercicio_aicrv"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValCreditoCSLLProxExercicio_aicrv, "ValCreditoCSLLProxExercicio_aicrv"), Value)
		End Set
	End Property

	''' <summary>
	''' UsrCad_aicr is the only String column, read and written through GetString and SetString.
	''' </summary>
	Public Overridable Property UsrCad_aicr As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_aicr, "UsrCad_aicr"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_aicr, "UsrCad_aicr"), Value)
		End Set
	End Property

	Public Overridable Property DataCad_aicr As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_aicr, "DataCad_aicr"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_aicr, "DataCad_aicr"), Value)
		End Set
	End Property


	#End Region  

	#Region "String Properties"

	''' <summary>
	''' Gives a string view of Num_aicr in which a null column reads as an empty string, without
	''' calling GetIntegerAsString.
	''' </summary>
	Public Overridable Property s_Num_aicr As String
		Get
			If MyBase.IsColumnNull("Num_aicr") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_aicr, "Num_aicr"))
			End If
		End Get
		Set(ByVal Value As String)
			' In Visual Basic the = operator treats Nothing as equal to String.Empty, so both
			' Nothing and "" set the column to null. Any other text, such as "42", is converted by
			' SetIntegerAsString and stored as 42.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Num_aicr")
			Else
				' Assigning through Me.Num_aicr keeps the write on the same GetField path as the
				' typed property. Because that property is Overridable, a derived override also
				' takes effect here.
				Me.Num_aicr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Uses the same null mapping as s_Num_aicr with Short conversion. Text consisting of a single
	''' space is not empty, so it goes to SetShortAsString instead of clearing the column.
	''' </summary>
	Public Overridable Property s_Empresa_aicr As String
		Get
			If MyBase.IsColumnNull("Empresa_aicr") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_aicr, "Empresa_aicr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Empresa_aicr")
			Else
				Me.Empresa_aicr = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' TipoApur_aicr and Trimestre_aicr both use the Byte conversions, GetByteAsString and
	''' SetByteAsString.
	''' </summary>
	Public Overridable Property s_TipoApur_aicr As String
		Get
			If MyBase.IsColumnNull("TipoApur_aicr") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoApur_aicr, "TipoApur_aicr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoApur_aicr")
			Else
				Me.TipoApur_aicr = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Only an exactly empty string or Nothing clears the column. Any other text is parsed as a
	''' date by SetDateTimeAsString.
	''' </summary>
	Public Overridable Property s_MesAnoApuracao_aicr As String
		Get
			If MyBase.IsColumnNull("MesAnoApuracao_aicr") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.MesAnoApuracao_aicr, "MesAnoApuracao_aicr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("MesAnoApuracao_aicr")
			Else
				Me.MesAnoApuracao_aicr = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Trimestre_aicr As String
		Get
			If MyBase.IsColumnNull("Trimestre_aicr") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Trimestre_aicr, "Trimestre_aicr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Trimestre_aicr")
			Else
				Me.Trimestre_aicr = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' This is the last string wrapper. The remaining Double columns have no s_ form, so their
	''' nulls can be seen only through IsColumnNull.
	''' </summary>
	Public Overridable Property s_ValTotResultado_aicr As String
		Get
			If MyBase.IsColumnNull("ValTotResultado_aicr") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValTotResultado_aicr, "ValTotResultado_aicr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ValTotResultado_aicr")
			Else
				Me.ValTotResultado_aicr = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	#End Region  	

End Class
