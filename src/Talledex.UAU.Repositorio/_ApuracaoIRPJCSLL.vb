' Maps the ApuracaoIRPJCSLL table to a typed row object built on SqlClientEntity. The constructor
' sets QuerySource, which LoadAll and LoadByPrimaryKey splice into their SQL text before passing
' it to the base LoadFromSql. Each typed property reads and writes its column through the base
' GetField, keyed by its slot in the shared fields instance and the column name, followed by a
' typed base getter or setter. The s_ properties give three numeric columns a string form, where
' an empty string stands for a database null in both directions.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ApuracaoIRPJCSLL
	Inherits SqlClientEntity

	''' <summary>
	''' Every accessor in this class passes its own member of this single instance to GetField
	''' together with the column name, so all properties of the row share this one MyFields object.
	''' </summary>
	Private fields As MyFields = New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Stays Nothing until ColumnNamesCOM is first called, which creates it.
	''' </summary>
	Private co As ApuracaoIRPJCSLLColumnNames

	Public Sub New()
		' Both load methods read this table name, so it must be set before either runs. LoadAll
		' concatenates it bare, while LoadByPrimaryKey wraps it in square brackets, so a subclass
		' that changes it changes both queries.
		Me.QuerySource = "ApuracaoIRPJCSLL"
	End Sub

	Public Overrides Sub AddNew()
		' Adds nothing beyond the base AddNew; a subclass that overrides this again should still
		' reach MyBase.AddNew to get the base behaviour.
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' A Nothing parameter list means no parameter declarations are produced. The query is the
		' plain SELECT * over QuerySource with no WHERE, so every row of the table is requested.
		Dim params As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The SQL is assembled in three parts: the parameter declarations built from the single
	''' Num_aic value, then the SELECT ending in WHERE, then the predicate text the base returns
	''' from GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_aic As Integer) As Boolean
		Dim params As ListDictionary = New ListDictionary()
		Dim where As String = ""
		' The key is this class's Parameters.Num_aic and the value is the Integer argument exactly
		' as passed; nothing here checks its range.
		params.Add(_ApuracaoIRPJCSLL.Parameters.Num_aic, Num_aic)
		' Whatever CriaDeclaracaoParametros returns is placed in front of the SELECT. The same
		' params dictionary must therefore also be handed to LoadFromSql below so the declarations
		' and the values agree.
		Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
		' At this point where is still empty, so query ends in "WHERE " and the predicate is
		' appended only in the Return. For example, with Num_aic = 42, query becomes the
		' declarations followed by "SELECT * FROM [ApuracaoIRPJCSLL] WHERE ". Moving the
		' assignment of where above this line would put the predicate in twice.
		query = query & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
		where = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(query & where, params, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Creates the column-names object on the first call and returns that same instance on every
	''' later call.
	''' </summary>
	Public Function ColumnNamesCOM() As ApuracaoIRPJCSLLColumnNames
		If co Is Nothing Then
			co = New ApuracaoIRPJCSLLColumnNames()
		End If
		Return co
	End Function

	''' <summary>
	''' This Integer column is the one LoadByPrimaryKey filters on. Its getter resolves the column
	''' through GetField, then GetInteger yields the typed value.
	''' </summary>
	Public Overridable Property Num_aic() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_aic, "Num_aic"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_aic, "Num_aic"), Value)
		End Set
	End Property

	''' <summary>
	''' Empresa_aic and Ano_aic are Short, so they hold -32768 through 32767. Because the setter
	''' parameter is typed Short, an out-of-range value fails in the caller's conversion and never
	''' reaches SetShort.
	''' </summary>
	Public Overridable Property Empresa_aic() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_aic, "Empresa_aic"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_aic, "Empresa_aic"), Value)
		End Set
	End Property

	Public Overridable Property Ano_aic() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Ano_aic, "Ano_aic"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Ano_aic, "Ano_aic"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte limits Periodo_aic to 0 through 255. CByte(256) in calling code throws
	''' OverflowException before this setter runs.
	''' </summary>
	Public Overridable Property Periodo_aic() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Periodo_aic, "Periodo_aic"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Periodo_aic, "Periodo_aic"), Value)
		End Set
	End Property

	''' <summary>
	''' From here on, the amount columns are Double. Sums of them carry binary floating-point
	''' rounding: 0.1 + 0.2 yields 0.30000000000000004, not 0.3.
	''' </summary>
	Public Overridable Property ValTotRecOperacional_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValTotRecOperacional_aic, "ValTotRecOperacional_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValTotRecOperacional_aic, "ValTotRecOperacional_aic"), Value)
		End Set
	End Property

	Public Overridable Property ValTotRecFinanceira_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValTotRecFinanceira_aic, "ValTotRecFinanceira_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValTotRecFinanceira_aic, "ValTotRecFinanceira_aic"), Value)
		End Set
	End Property

	Public Overridable Property ValTotOutrasReceitas_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValTotOutrasReceitas_aic, "ValTotOutrasReceitas_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValTotOutrasReceitas_aic, "ValTotOutrasReceitas_aic"), Value)
		End Set
	End Property

	Public Overridable Property ValTotBaseIRPJ_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValTotBaseIRPJ_aic, "ValTotBaseIRPJ_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValTotBaseIRPJ_aic, "ValTotBaseIRPJ_aic"), Value)
		End Set
	End Property

	''' <summary>
	''' The rate is stored as whatever number the caller sets, with no scaling in this class.
	''' Whether 15 or 0.15 is meant is settled by the code that multiplies it with a base value.
	''' </summary>
	Public Overridable Property PorcAliqIRPJ_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcAliqIRPJ_aic, "PorcAliqIRPJ_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcAliqIRPJ_aic, "PorcAliqIRPJ_aic"), Value)
		End Set
	End Property

	Public Overridable Property ValIRPJ_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValIRPJ_aic, "ValIRPJ_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValIRPJ_aic, "ValIRPJ_aic"), Value)
		End Set
	End Property

	''' <summary>
	''' Same Double path as the other rate column: GetField locates the column, then GetDouble and
	''' SetDouble convert the value.
	''' </summary>
	Public Overridable Property PorcAliqAdicIRPJ_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcAliqAdicIRPJ_aic, "PorcAliqAdicIRPJ_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcAliqAdicIRPJ_aic, "PorcAliqAdicIRPJ_aic"), Value)
		End Set
	End Property

	Public Overridable Property ValLimiteAdicIRPJ_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValLimiteAdicIRPJ_aic, "ValLimiteAdicIRPJ_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValLimiteAdicIRPJ_aic, "ValLimiteAdicIRPJ_aic"), Value)
		End Set
	End Property

	Public Overridable Property ValAdicIRPJ_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValAdicIRPJ_aic, "ValAdicIRPJ_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValAdicIRPJ_aic, "ValAdicIRPJ_aic"), Value)
		End Set
	End Property

	Public Overridable Property ValTotIRPJ_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValTotIRPJ_aic, "ValTotIRPJ_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValTotIRPJ_aic, "ValTotIRPJ_aic"), Value)
		End Set
	End Property

	Public Overridable Property ValIRRFretido_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValIRRFretido_aic, "ValIRRFretido_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValIRRFretido_aic, "ValIRRFretido_aic"), Value)
		End Set
	End Property

	''' <summary>
	''' The amount due is stored directly, not derived here. Reading it after changing
	''' ValTotIRPJ_aic or ValIRRFretido_aic returns the old value until something sets it again.
	''' </summary>
	Public Overridable Property ValIRPJpagar_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValIRPJpagar_aic, "ValIRPJpagar_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValIRPJpagar_aic, "ValIRPJpagar_aic"), Value)
		End Set
	End Property

	Public Overridable Property ValTotBaseCSLL_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValTotBaseCSLL_aic, "ValTotBaseCSLL_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValTotBaseCSLL_aic, "ValTotBaseCSLL_aic"), Value)
		End Set
	End Property

	Public Overridable Property PorcAliqCSLL_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcAliqCSLL_aic, "PorcAliqCSLL_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcAliqCSLL_aic, "PorcAliqCSLL_aic"), Value)
		End Set
	End Property

	Public Overridable Property ValCSLL_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValCSLL_aic, "ValCSLL_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValCSLL_aic, "ValCSLL_aic"), Value)
		End Set
	End Property

	Public Overridable Property ValCSLLretida_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValCSLLretida_aic, "ValCSLLretida_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValCSLLretida_aic, "ValCSLLretida_aic"), Value)
		End Set
	End Property

	''' <summary>
	''' As with the IRPJ amount due, this value is stored as set. No property in this class
	''' recomputes it from ValCSLL_aic or ValCSLLretida_aic.
	''' </summary>
	Public Overridable Property ValCSLLpagar_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValCSLLpagar_aic, "ValCSLLpagar_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValCSLLpagar_aic, "ValCSLLpagar_aic"), Value)
		End Set
	End Property

	''' <summary>
	''' String columns go through GetString and SetString; this class applies no length or content
	''' check.
	''' </summary>
	Public Overridable Property UsrCad_aic() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_aic, "UsrCad_aic"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_aic, "UsrCad_aic"), Value)
		End Set
	End Property

	''' <summary>
	''' The DateTime value is passed through SetDateTime unchanged, so any time-of-day part the
	''' caller supplies is kept.
	''' </summary>
	Public Overridable Property DataCad_aic() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_aic, "DataCad_aic"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_aic, "DataCad_aic"), Value)
		End Set
	End Property

	''' <summary>
	''' This Integer column and NumCimpCSLL_aic use the same GetInteger and SetInteger path as
	''' Num_aic.
	''' </summary>
	Public Overridable Property NumCimpIRPJ_aic() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCimpIRPJ_aic, "NumCimpIRPJ_aic"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCimpIRPJ_aic, "NumCimpIRPJ_aic"), Value)
		End Set
	End Property

	Public Overridable Property NumCimpCSLL_aic() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCimpCSLL_aic, "NumCimpCSLL_aic"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCimpCSLL_aic, "NumCimpCSLL_aic"), Value)
		End Set
	End Property

	Public Overridable Property ValTotExclusao_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValTotExclusao_aic, "ValTotExclusao_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValTotExclusao_aic, "ValTotExclusao_aic"), Value)
		End Set
	End Property

	Public Overridable Property ValTotCreditoIRPJ_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValTotCreditoIRPJ_aic, "ValTotCreditoIRPJ_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValTotCreditoIRPJ_aic, "ValTotCreditoIRPJ_aic"), Value)
		End Set
	End Property

	Public Overridable Property ValTotCreditoCSLL_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValTotCreditoCSLL_aic, "ValTotCreditoCSLL_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValTotCreditoCSLL_aic, "ValTotCreditoCSLL_aic"), Value)
		End Set
	End Property

	''' <summary>
	''' The accumulated credit columns are stored independently of the per-period ones below.
	''' Setting one does not update the other.
	''' </summary>
	Public Overridable Property ValAcumuladoCreditoIRPJ_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValAcumuladoCreditoIRPJ_aic, "ValAcumuladoCreditoIRPJ_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValAcumuladoCreditoIRPJ_aic, "ValAcumuladoCreditoIRPJ_aic"), Value)
		End Set
	End Property

	Public Overridable Property ValAcumuladoCreditoCSLL_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValAcumuladoCreditoCSLL_aic, "ValAcumuladoCreditoCSLL_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValAcumuladoCreditoCSLL_aic, "ValAcumuladoCreditoCSLL_aic"), Value)
		End Set
	End Property

	Public Overridable Property ValCreditoPeriodoIRPJ_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValCreditoPeriodoIRPJ_aic, "ValCreditoPeriodoIRPJ_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValCreditoPeriodoIRPJ_aic, "ValCreditoPeriodoIRPJ_aic"), Value)
		End Set
	End Property

	Public Overridable Property ValCreditoPeriodoCSLL_aic() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValCreditoPeriodoCSLL_aic, "ValCreditoPeriodoCSLL_aic"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValCreditoPeriodoCSLL_aic, "ValCreditoPeriodoCSLL_aic"), Value)
		End Set
	End Property

	''' <summary>
	''' The Cap columns are plain strings, read and written with the same GetString and SetString
	''' path as UsrCad_aic.
	''' </summary>
	Public Overridable Property CapIRRFRetido_aic() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapIRRFRetido_aic, "CapIRRFRetido_aic"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CapIRRFRetido_aic, "CapIRRFRetido_aic"), Value)
		End Set
	End Property

	Public Overridable Property CapIRPJTotal_aic() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapIRPJTotal_aic, "CapIRPJTotal_aic"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CapIRPJTotal_aic, "CapIRPJTotal_aic"), Value)
		End Set
	End Property

	Public Overridable Property CapIRPJCredito_aic() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapIRPJCredito_aic, "CapIRPJCredito_aic"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CapIRPJCredito_aic, "CapIRPJCredito_aic"), Value)
		End Set
	End Property

	Public Overridable Property CapCSLLRetida_aic() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapCSLLRetida_aic, "CapCSLLRetida_aic"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CapCSLLRetida_aic, "CapCSLLRetida_aic"), Value)
		End Set
	End Property

	Public Overridable Property CapCSLLTotal_aic() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapCSLLTotal_aic, "CapCSLLTotal_aic"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CapCSLLTotal_aic, "CapCSLLTotal_aic"), Value)
		End Set
	End Property

	Public Overridable Property CapCSLLCredito_aic() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CapCSLLCredito_aic, "CapCSLLCredito_aic"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CapCSLLCredito_aic, "CapCSLLCredito_aic"), Value)
		End Set
	End Property

	Public Overridable Property s_Num_aic() As String
		Get
			' The null check runs before any conversion. A null column therefore yields
			' String.Empty instead of reaching GetIntegerAsString.
			If MyBase.IsColumnNull("Num_aic") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_aic, "Num_aic"))
			End If
		End Get
		Set(ByVal Value As String)
			' VB's string = treats Nothing as equal to String.Empty. Both "" and Nothing therefore
			' mark the column null rather than being converted.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Num_aic")
			Else
				' Non-empty text is converted by SetIntegerAsString and then assigned through the
				' typed Num_aic property. It reaches the column by the same SetInteger path as a
				' direct assignment.
				Me.Num_aic = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' This is the same string round trip as s_Num_aic, but for the Short column, using
	''' GetShortAsString and SetShortAsString.
	''' </summary>
	Public Overridable Property s_Empresa_aic() As String
		Get
			If MyBase.IsColumnNull("Empresa_aic") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_aic, "Empresa_aic"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Empresa_aic")
			Else
				' The converted value is assigned through the typed Empresa_aic property, so it is
				' stored by SetShort. A value must fit the Short range to arrive there.
				Me.Empresa_aic = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Setting "" and then reading returns "" again, because the getter's IsColumnNull check fires
	''' before any formatting of the Short.
	''' </summary>
	Public Overridable Property s_Ano_aic() As String
		Get
			If MyBase.IsColumnNull("Ano_aic") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Ano_aic, "Ano_aic"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Ano_aic")
			Else
				' Non-empty text takes the same SetShortAsString and Ano_aic setter path as
				' s_Empresa_aic.
				Me.Ano_aic = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

End Class
