' Maps one database table, named by QuerySource, to an in-memory recordset entity. Typed
' properties read and write the current row's columns, their s_ string twins turn empty text into
' NULL, and Info objects are copied into and out of that row. Loads build parameterised SELECT
' text, and the insert, update and delete commands all take their parameters from the nested
' Parameters class, whose names are '@' plus the column name. Where, Aggregate and Joins are
' created once per instance on first read, and they register their conditions with the base Query
' object. Delete removes the row through the base class, then drops the matching in-memory row
' while keeping the caller's cursor position and filter.
Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' Declared MustInherit, so callers work with a derived class. The typed properties and
''' LoadByPrimaryKey are Overridable, and each s_ setter assigns through its typed property, so an
''' override of a typed property also governs its string twin.
''' </summary>
Public MustInherit Class _ConfigSPEDPisCofinsApuracaoLucroReal
	Inherits SqlClientEntity

	''' <summary>
	''' Each instance gets its own MyFields, holding one UAUADODB.Field slot per column. Every typed
	''' and s_ accessor hands its slot, together with the column name, to GetField, so no slots are
	''' shared between entity instances.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New() 
		' Every SQL string built below, and every where-parameter registration, reads QuerySource,
		' so the table name is fixed here at construction before any of them can run.
		Me.QuerySource = "ConfigSPEDPisCofinsApuracaoLucroReal"
	End Sub

	''' <summary>
	''' Adds a new row to the underlying DataTable.
	''' </summary>
	Public Overrides Sub AddNew()
		' Only delegates. The AddNew(info) overload below calls MyBase.AddNew directly, so code
		' added to this override does not run on that path.
		MyBase.AddNew()
				
	End Sub

		''' <summary>
		''' Loads the entire <b>ConfigSPEDPisCofinsApuracaoLucroReal</b> table from the database into the internal DataTable property.
		''' </summary>
		''' <returns>
		''' True if successful, false otherwise.
		''' </returns>
		''' <remarks>An exception is thrown if the underlying data call to the database fails</remarks>
		Public Function LoadAll() As Boolean 
			' LoadAll has no filter, so no parameter list is built and Nothing is passed through
			' to LoadFromSql.
			Dim parameters As ListDictionary  = Nothing
			
			
			' The result is whatever LoadFromSql reports. Here the table name is appended without
			' the square brackets that LoadByPrimaryKey and the command builders put around it.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

		End Function

		''' <summary>
		''' Loads the row with the given primary key from the database.
		''' </summary>
		''' <returns>
		''' True if successful, false otherwise.
		''' </returns>
		''' <remarks>An exception is thrown if the underlying data call to the database fails</remarks>
		''' <param name="NumCspc_cspca"></param>
		Public Overridable Function LoadByPrimaryKey(ByVal NumCspc_cspca As Integer) As Boolean

			' Keys are Parameter objects from the Parameters class and values are the arguments.
			' The same dictionary feeds both the declaration text and LoadFromSql.
			Dim parameters As ListDictionary = New ListDictionary()
			Dim queryStr As String = ""

			' The key is the '@NumCspc_cspca' parameter object and the value is the Integer
			' argument, so this lookup filters on exactly one value.
			parameters.Add(_ConfigSPEDPisCofinsApuracaoLucroReal.Parameters.NumCspc_cspca, NumCspc_cspca)

			' The declaration text built from the dictionary comes first and the SELECT is
			' appended after it. The final command is that prefix, then SELECT * FROM [table]
			' WHERE, then the key condition.
			queryStr = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

			queryStr += "SELECT * FROM [" + Me.QuerySource + "] WHERE "
	
			' GetWherePrimaryKey supplies the condition on the key. GetPrimaryKeyFields below
			' reports NumCspc_cspca as the only key field.
			queryStr += GetWherePrimaryKey()

			Return MyBase.LoadFromSql(queryStr, parameters, CommandTypeEnum.adCmdText)

		End Function


		''' <summary>
		''' Cached per entity instance: created on the first call to ColumnNamesCOM and reused after
		''' that.
		''' </summary>
		Dim lc As ConfigSPEDPisCofinsApuracaoLucroRealColumnNames
		''' <summary>
		''' Gives COM clients an object whose properties return the ColumnNames constants. The same
		''' instance comes back on every call for this entity.
		''' </summary>
		Public Function ColumnNamesCOM() As ConfigSPEDPisCofinsApuracaoLucroRealColumnNames
			If ( lc Is Nothing ) Then 
				lc = New ConfigSPEDPisCofinsApuracaoLucroRealColumnNames()
			End If
			Return lc
		End Function

		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[NumCspc_cspca]
		''' </summary>
		Public Overridable Property NumCspc_cspca() As Integer
			Get
				' GetField receives the MyFields slot and the column name, and GetInteger converts
				' the value of the Field it returns. This getter does not test for NULL itself, so
				' callers that must tell NULL apart from a number should read s_NumCspc_cspca or
				' call IsColumnNull first.
				Return GetInteger(GetField(fields.NumCspc_cspca, "NumCspc_cspca"))
			End Get

			Set(Value As Integer)
				' Writes through the same Field lookup. This Integer setter cannot store NULL,
				' which is why the s_ twin exists.
				SetInteger(GetField(fields.NumCspc_cspca, "NumCspc_cspca"), Value)
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[CodigoDemResultadoDRE_cspca]
		''' </summary>
		Public Overridable Property CodigoDemResultadoDRE_cspca() As Integer
			Get
				' Same pattern as NumCspc_cspca. The literal string must match the MyFields member
				' and the ColumnNames constant, or the getter and the null checks would address
				' different columns.
				Return GetInteger(GetField(fields.CodigoDemResultadoDRE_cspca, "CodigoDemResultadoDRE_cspca"))
			End Get

			Set(Value As Integer)
				' Writes the Integer through the Field returned by GetField. The s_ twin reaches
				' this setter only when it is given non-empty text.
				SetInteger(GetField(fields.CodigoDemResultadoDRE_cspca, "CodigoDemResultadoDRE_cspca"), Value)
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[CodigoDemAdicoesIRPJ_cspca]
		''' </summary>
		Public Overridable Property CodigoDemAdicoesIRPJ_cspca() As Integer
			Get
				Return GetInteger(GetField(fields.CodigoDemAdicoesIRPJ_cspca, "CodigoDemAdicoesIRPJ_cspca"))
			End Get

			Set(Value As Integer)
				SetInteger(GetField(fields.CodigoDemAdicoesIRPJ_cspca, "CodigoDemAdicoesIRPJ_cspca"), Value)
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[ParteDemAdicoesIRPJ_cspca]
		''' </summary>
		Public Overridable Property ParteDemAdicoesIRPJ_cspca() As Integer
			Get
				' The Parte columns use the same Integer mapping as the Codigo columns. Nothing in
				' this class limits their values beyond the range of Integer.
				Return GetInteger(GetField(fields.ParteDemAdicoesIRPJ_cspca, "ParteDemAdicoesIRPJ_cspca"))
			End Get

			Set(Value As Integer)
				SetInteger(GetField(fields.ParteDemAdicoesIRPJ_cspca, "ParteDemAdicoesIRPJ_cspca"), Value)
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[CodigoDemExclusoesIRPJ_cspca]
		''' </summary>
		Public Overridable Property CodigoDemExclusoesIRPJ_cspca() As Integer
			Get
				Return GetInteger(GetField(fields.CodigoDemExclusoesIRPJ_cspca, "CodigoDemExclusoesIRPJ_cspca"))
			End Get

			Set(Value As Integer)
				SetInteger(GetField(fields.CodigoDemExclusoesIRPJ_cspca, "CodigoDemExclusoesIRPJ_cspca"), Value)
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[ParteDemExclusoesIRPJ_cspca]
		''' </summary>
		Public Overridable Property ParteDemExclusoesIRPJ_cspca() As Integer
			Get
				Return GetInteger(GetField(fields.ParteDemExclusoesIRPJ_cspca, "ParteDemExclusoesIRPJ_cspca"))
			End Get

			Set(Value As Integer)
				SetInteger(GetField(fields.ParteDemExclusoesIRPJ_cspca, "ParteDemExclusoesIRPJ_cspca"), Value)
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[CodigoDemAdicoesCSLL_cspca]
		''' </summary>
		Public Overridable Property CodigoDemAdicoesCSLL_cspca() As Integer
			Get
				Return GetInteger(GetField(fields.CodigoDemAdicoesCSLL_cspca, "CodigoDemAdicoesCSLL_cspca"))
			End Get

			Set(Value As Integer)
				SetInteger(GetField(fields.CodigoDemAdicoesCSLL_cspca, "CodigoDemAdicoesCSLL_cspca"), Value)
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[ParteDemAdicoesCSLL_cspca]
		''' </summary>
		Public Overridable Property ParteDemAdicoesCSLL_cspca() As Integer
			Get
				Return GetInteger(GetField(fields.ParteDemAdicoesCSLL_cspca, "ParteDemAdicoesCSLL_cspca"))
			End Get

			Set(Value As Integer)
				SetInteger(GetField(fields.ParteDemAdicoesCSLL_cspca, "ParteDemAdicoesCSLL_cspca"), Value)
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[CodigoDemExclusoesCSLL_cspca]
		''' </summary>
		Public Overridable Property CodigoDemExclusoesCSLL_cspca() As Integer
			Get
				Return GetInteger(GetField(fields.CodigoDemExclusoesCSLL_cspca, "CodigoDemExclusoesCSLL_cspca"))
			End Get

			Set(Value As Integer)
				SetInteger(GetField(fields.CodigoDemExclusoesCSLL_cspca, "CodigoDemExclusoesCSLL_cspca"), Value)
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[ParteDemExclusoesCSLL_cspca]
		''' </summary>
		Public Overridable Property ParteDemExclusoesCSLL_cspca() As Integer
			Get
				Return GetInteger(GetField(fields.ParteDemExclusoesCSLL_cspca, "ParteDemExclusoesCSLL_cspca"))
			End Get

			Set(Value As Integer)
				SetInteger(GetField(fields.ParteDemExclusoesCSLL_cspca, "ParteDemExclusoesCSLL_cspca"), Value)
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[CodigoDemCreditoIRRF_cspca]
		''' </summary>
		Public Overridable Property CodigoDemCreditoIRRF_cspca() As Integer
			Get
				Return GetInteger(GetField(fields.CodigoDemCreditoIRRF_cspca, "CodigoDemCreditoIRRF_cspca"))
			End Get

			Set(Value As Integer)
				SetInteger(GetField(fields.CodigoDemCreditoIRRF_cspca, "CodigoDemCreditoIRRF_cspca"), Value)
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[ParteDemCreditoIRRF_cspca]
		''' </summary>
		Public Overridable Property ParteDemCreditoIRRF_cspca() As Integer
			Get
				Return GetInteger(GetField(fields.ParteDemCreditoIRRF_cspca, "ParteDemCreditoIRRF_cspca"))
			End Get

			Set(Value As Integer)
				SetInteger(GetField(fields.ParteDemCreditoIRRF_cspca, "ParteDemCreditoIRRF_cspca"), Value)
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[CodigoDemCreditoCSLL_cspca]
		''' </summary>
		Public Overridable Property CodigoDemCreditoCSLL_cspca() As Integer
			Get
				Return GetInteger(GetField(fields.CodigoDemCreditoCSLL_cspca, "CodigoDemCreditoCSLL_cspca"))
			End Get

			Set(Value As Integer)
				SetInteger(GetField(fields.CodigoDemCreditoCSLL_cspca, "CodigoDemCreditoCSLL_cspca"), Value)
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[ParteDemCreditoCSLL_cspca]
		''' </summary>
		Public Overridable Property ParteDemCreditoCSLL_cspca() As Integer
			Get
				Return GetInteger(GetField(fields.ParteDemCreditoCSLL_cspca, "ParteDemCreditoCSLL_cspca"))
			End Get

			Set(Value As Integer)
				SetInteger(GetField(fields.ParteDemCreditoCSLL_cspca, "ParteDemCreditoCSLL_cspca"), Value)
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[ValorInicialPrejuizo_cspca]
		''' </summary>
		Public Overridable Property ValorInicialPrejuizo_cspca() As Double
			Get
				' The Double columns go through GetDouble and SetDouble instead of the Integer
				' helpers. Their Parameters entries are built with DataTypeEnum.adDouble, while
				' the Integer ones use SqlDbType.Int.
				Return GetDouble(GetField(fields.ValorInicialPrejuizo_cspca, "ValorInicialPrejuizo_cspca"))
			End Get

			Set(Value As Double)
				' This setter always stores a number. To store NULL, assign String.Empty to
				' s_ValorInicialPrejuizo_cspca.
				SetDouble(GetField(fields.ValorInicialPrejuizo_cspca, "ValorInicialPrejuizo_cspca"), Value)
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[PorcUtiliizacaoPrejuizoAcumulado_cspca]
		''' </summary>
		Public Overridable Property PorcUtiliizacaoPrejuizoAcumulado_cspca() As Double
			Get
				' This column name is spelled identically in the property, MyFields, ColumnNames,
				' Parameters and the join code, so a rename has to change all of them together.
				Return GetDouble(GetField(fields.PorcUtiliizacaoPrejuizoAcumulado_cspca, "PorcUtiliizacaoPrejuizoAcumulado_cspca"))
			End Get

			Set(Value As Double)
				' Like the other typed setters, this one has no NULL path; the s_ twin below
				' provides it.
				SetDouble(GetField(fields.PorcUtiliizacaoPrejuizoAcumulado_cspca, "PorcUtiliizacaoPrejuizoAcumulado_cspca"), Value)
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[NumCspc_cspca] as a string.
		''' </summary>
		Public Overridable Property s_NumCspc_cspca() As String
			Get
				' String form of the key. A NULL column reads as String.Empty, so '' means NULL
				' here and is never a real value.
				If IsColumnNull(ColumnNames.NumCspc_cspca) Then
					Return String.Empty
				End If
		
				' A non-null value is rendered by GetIntegerAsString from the same Field that the
				' typed property uses.
				Return GetIntegerAsString(GetField(fields.NumCspc_cspca, "NumCspc_cspca"))
			End Get

			Set(Value As String)
				' VB's = operator treats Nothing as equal to String.Empty, so assigning either
				' Nothing or '' sets the column to NULL.
				If (String.Empty = value) Then
					SetColumnNull(ColumnNames.NumCspc_cspca)
				Else
					' Other text is converted by SetIntegerAsString and stored through the
					' Overridable typed property, so any override of NumCspc_cspca also runs here.
					Me.NumCspc_cspca = SetIntegerAsString(value)
				End If
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[CodigoDemResultadoDRE_cspca] as a string.
		''' </summary>
		Public Overridable Property s_CodigoDemResultadoDRE_cspca() As String
			Get
				' IsColumnNull is checked before GetField is called, so a NULL value never reaches
				' GetIntegerAsString.
				If IsColumnNull(ColumnNames.CodigoDemResultadoDRE_cspca) Then
					Return String.Empty
				End If
		
				Return GetIntegerAsString(GetField(fields.CodigoDemResultadoDRE_cspca, "CodigoDemResultadoDRE_cspca"))
			End Get

			Set(Value As String)
				If (String.Empty = value) Then
					' SetColumnNull receives the ColumnNames constant, the same spelling the
					' getter passes to IsColumnNull.
					SetColumnNull(ColumnNames.CodigoDemResultadoDRE_cspca)
				Else
					Me.CodigoDemResultadoDRE_cspca = SetIntegerAsString(value)
				End If
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[CodigoDemAdicoesIRPJ_cspca] as a string.
		''' </summary>
		Public Overridable Property s_CodigoDemAdicoesIRPJ_cspca() As String
			Get
				If IsColumnNull(ColumnNames.CodigoDemAdicoesIRPJ_cspca) Then
					Return String.Empty
				End If
		
				Return GetIntegerAsString(GetField(fields.CodigoDemAdicoesIRPJ_cspca, "CodigoDemAdicoesIRPJ_cspca"))
			End Get

			Set(Value As String)
				If (String.Empty = value) Then
					SetColumnNull(ColumnNames.CodigoDemAdicoesIRPJ_cspca)
				Else
					Me.CodigoDemAdicoesIRPJ_cspca = SetIntegerAsString(value)
				End If
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[ParteDemAdicoesIRPJ_cspca] as a string.
		''' </summary>
		Public Overridable Property s_ParteDemAdicoesIRPJ_cspca() As String
			Get
				If IsColumnNull(ColumnNames.ParteDemAdicoesIRPJ_cspca) Then
					Return String.Empty
				End If
		
				Return GetIntegerAsString(GetField(fields.ParteDemAdicoesIRPJ_cspca, "ParteDemAdicoesIRPJ_cspca"))
			End Get

			Set(Value As String)
				If (String.Empty = value) Then
					SetColumnNull(ColumnNames.ParteDemAdicoesIRPJ_cspca)
				Else
					Me.ParteDemAdicoesIRPJ_cspca = SetIntegerAsString(value)
				End If
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[CodigoDemExclusoesIRPJ_cspca] as a string.
		''' </summary>
		Public Overridable Property s_CodigoDemExclusoesIRPJ_cspca() As String
			Get
				If IsColumnNull(ColumnNames.CodigoDemExclusoesIRPJ_cspca) Then
					Return String.Empty
				End If
		
				Return GetIntegerAsString(GetField(fields.CodigoDemExclusoesIRPJ_cspca, "CodigoDemExclusoesIRPJ_cspca"))
			End Get

			Set(Value As String)
				If (String.Empty = value) Then
					SetColumnNull(ColumnNames.CodigoDemExclusoesIRPJ_cspca)
				Else
					Me.CodigoDemExclusoesIRPJ_cspca = SetIntegerAsString(value)
				End If
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[ParteDemExclusoesIRPJ_cspca] as a string.
		''' </summary>
		Public Overridable Property s_ParteDemExclusoesIRPJ_cspca() As String
			Get
				If IsColumnNull(ColumnNames.ParteDemExclusoesIRPJ_cspca) Then
					Return String.Empty
				End If
		
				Return GetIntegerAsString(GetField(fields.ParteDemExclusoesIRPJ_cspca, "ParteDemExclusoesIRPJ_cspca"))
			End Get

			Set(Value As String)
				If (String.Empty = value) Then
					SetColumnNull(ColumnNames.ParteDemExclusoesIRPJ_cspca)
				Else
					Me.ParteDemExclusoesIRPJ_cspca = SetIntegerAsString(value)
				End If
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[CodigoDemAdicoesCSLL_cspca] as a string.
		''' </summary>
		Public Overridable Property s_CodigoDemAdicoesCSLL_cspca() As String
			Get
				If IsColumnNull(ColumnNames.CodigoDemAdicoesCSLL_cspca) Then
					Return String.Empty
				End If
		
				Return GetIntegerAsString(GetField(fields.CodigoDemAdicoesCSLL_cspca, "CodigoDemAdicoesCSLL_cspca"))
			End Get

			Set(Value As String)
				If (String.Empty = value) Then
					SetColumnNull(ColumnNames.CodigoDemAdicoesCSLL_cspca)
				Else
					Me.CodigoDemAdicoesCSLL_cspca = SetIntegerAsString(value)
				End If
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[ParteDemAdicoesCSLL_cspca] as a string.
		''' </summary>
		Public Overridable Property s_ParteDemAdicoesCSLL_cspca() As String
			Get
				If IsColumnNull(ColumnNames.ParteDemAdicoesCSLL_cspca) Then
					Return String.Empty
				End If
		
				Return GetIntegerAsString(GetField(fields.ParteDemAdicoesCSLL_cspca, "ParteDemAdicoesCSLL_cspca"))
			End Get

			Set(Value As String)
				If (String.Empty = value) Then
					SetColumnNull(ColumnNames.ParteDemAdicoesCSLL_cspca)
				Else
					Me.ParteDemAdicoesCSLL_cspca = SetIntegerAsString(value)
				End If
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[CodigoDemExclusoesCSLL_cspca] as a string.
		''' </summary>
		Public Overridable Property s_CodigoDemExclusoesCSLL_cspca() As String
			Get
				If IsColumnNull(ColumnNames.CodigoDemExclusoesCSLL_cspca) Then
					Return String.Empty
				End If
		
				Return GetIntegerAsString(GetField(fields.CodigoDemExclusoesCSLL_cspca, "CodigoDemExclusoesCSLL_cspca"))
			End Get

			Set(Value As String)
				If (String.Empty = value) Then
					SetColumnNull(ColumnNames.CodigoDemExclusoesCSLL_cspca)
				Else
					Me.CodigoDemExclusoesCSLL_cspca = SetIntegerAsString(value)
				End If
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[ParteDemExclusoesCSLL_cspca] as a string.
		''' </summary>
		Public Overridable Property s_ParteDemExclusoesCSLL_cspca() As String
			Get
				If IsColumnNull(ColumnNames.ParteDemExclusoesCSLL_cspca) Then
					Return String.Empty
				End If
		
				Return GetIntegerAsString(GetField(fields.ParteDemExclusoesCSLL_cspca, "ParteDemExclusoesCSLL_cspca"))
			End Get

			Set(Value As String)
				If (String.Empty = value) Then
					SetColumnNull(ColumnNames.ParteDemExclusoesCSLL_cspca)
				Else
					Me.ParteDemExclusoesCSLL_cspca = SetIntegerAsString(value)
				End If
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[CodigoDemCreditoIRRF_cspca] as a string.
		''' </summary>
		Public Overridable Property s_CodigoDemCreditoIRRF_cspca() As String
			Get
				If IsColumnNull(ColumnNames.CodigoDemCreditoIRRF_cspca) Then
					Return String.Empty
				End If
		
				Return GetIntegerAsString(GetField(fields.CodigoDemCreditoIRRF_cspca, "CodigoDemCreditoIRRF_cspca"))
			End Get

			Set(Value As String)
				If (String.Empty = value) Then
					SetColumnNull(ColumnNames.CodigoDemCreditoIRRF_cspca)
				Else
					Me.CodigoDemCreditoIRRF_cspca = SetIntegerAsString(value)
				End If
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[ParteDemCreditoIRRF_cspca] as a string.
		''' </summary>
		Public Overridable Property s_ParteDemCreditoIRRF_cspca() As String
			Get
				If IsColumnNull(ColumnNames.ParteDemCreditoIRRF_cspca) Then
					Return String.Empty
				End If
		
				Return GetIntegerAsString(GetField(fields.ParteDemCreditoIRRF_cspca, "ParteDemCreditoIRRF_cspca"))
			End Get

			Set(Value As String)
				If (String.Empty = value) Then
					SetColumnNull(ColumnNames.ParteDemCreditoIRRF_cspca)
				Else
					Me.ParteDemCreditoIRRF_cspca = SetIntegerAsString(value)
				End If
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[CodigoDemCreditoCSLL_cspca] as a string.
		''' </summary>
		Public Overridable Property s_CodigoDemCreditoCSLL_cspca() As String
			Get
				If IsColumnNull(ColumnNames.CodigoDemCreditoCSLL_cspca) Then
					Return String.Empty
				End If
		
				Return GetIntegerAsString(GetField(fields.CodigoDemCreditoCSLL_cspca, "CodigoDemCreditoCSLL_cspca"))
			End Get

			Set(Value As String)
				If (String.Empty = value) Then
					SetColumnNull(ColumnNames.CodigoDemCreditoCSLL_cspca)
				Else
					Me.CodigoDemCreditoCSLL_cspca = SetIntegerAsString(value)
				End If
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[ParteDemCreditoCSLL_cspca] as a string.
		''' </summary>
		Public Overridable Property s_ParteDemCreditoCSLL_cspca() As String
			Get
				If IsColumnNull(ColumnNames.ParteDemCreditoCSLL_cspca) Then
					Return String.Empty
				End If
		
				Return GetIntegerAsString(GetField(fields.ParteDemCreditoCSLL_cspca, "ParteDemCreditoCSLL_cspca"))
			End Get

			Set(Value As String)
				If (String.Empty = value) Then
					SetColumnNull(ColumnNames.ParteDemCreditoCSLL_cspca)
				Else
					Me.ParteDemCreditoCSLL_cspca = SetIntegerAsString(value)
				End If
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[ValorInicialPrejuizo_cspca] as a string.
		''' </summary>
		Public Overridable Property s_ValorInicialPrejuizo_cspca() As String
			Get
				' The same null-as-empty rule applies to the Double columns. A NULL reads as
				' String.Empty, and otherwise GetDoubleAsString formats the stored value.
				If IsColumnNull(ColumnNames.ValorInicialPrejuizo_cspca) Then
					Return String.Empty
				End If
		
				Return GetDoubleAsString(GetField(fields.ValorInicialPrejuizo_cspca, "ValorInicialPrejuizo_cspca"))
			End Get

			Set(Value As String)
				If (String.Empty = value) Then
					' Empty text or Nothing makes the Double column NULL, so zero and NULL stay
					' distinct: '0' stores zero and '' stores NULL.
					SetColumnNull(ColumnNames.ValorInicialPrejuizo_cspca)
				Else
					' Text is converted by SetDoubleAsString and stored through
					' ValorInicialPrejuizo_cspca, so an override of that property also applies
					' here.
					Me.ValorInicialPrejuizo_cspca = SetDoubleAsString(value)
				End If
			End Set
		End Property
		''' <summary>
		''' Maps to table column [ConfigSPEDPisCofinsApuracaoLucroReal].[PorcUtiliizacaoPrejuizoAcumulado_cspca] as a string.
		''' </summary>
		Public Overridable Property s_PorcUtiliizacaoPrejuizoAcumulado_cspca() As String
			Get
				If IsColumnNull(ColumnNames.PorcUtiliizacaoPrejuizoAcumulado_cspca) Then
					Return String.Empty
				End If
		
				' Only once IsColumnNull is false does GetDoubleAsString format the stored Double.
				Return GetDoubleAsString(GetField(fields.PorcUtiliizacaoPrejuizoAcumulado_cspca, "PorcUtiliizacaoPrejuizoAcumulado_cspca"))
			End Get

			Set(Value As String)
				If (String.Empty = value) Then
					SetColumnNull(ColumnNames.PorcUtiliizacaoPrejuizoAcumulado_cspca)
				Else
					Me.PorcUtiliizacaoPrejuizoAcumulado_cspca = SetDoubleAsString(value)
				End If
			End Set
		End Property

	''' <summary>
	''' Created on the first read of Where and kept for the life of the entity. WhereClauseReset
	''' clears the clause's cached parameters, but not this reference.
	''' </summary>
	Private _whereClause As WhereClause = Nothing	  

	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				' WhereClause gets Me, so its parameters are registered on this entity's Query
				' under this entity's QuerySource.
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Created on the first read of Aggregate and kept afterwards. AggregateClauseReset empties it
	''' but does not replace it.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing	  

	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				' The clause keeps this entity so that it can reach Query when aggregate
				' parameters are first read.
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds a positional INSERT. It writes one bracketed column and one '?' marker for each
	''' parameter appended by CreateParameters, in the same order, so the Nth marker lines up with
	''' the Nth column.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command 

		' A new CommandClass is created on every call, so no text or parameters carry over from
		' one insert to the next.
		Dim cmd As Command = New CommandClass()
		' sb collects the column list and values collects the markers. Both grow in the same loop,
		' so they always have the same number of entries.
		Dim sb As StringBuilder = New StringBuilder()
		Dim values As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' CreateParameters appends all 16 parameters, key included. The INSERT therefore names
		' every column, and the key value is written like any other column.
		CreateParameters(cmd)

		For Each p As Parameter In cmd.Parameters
			sb.Append("[")
			' Column names are recovered by stripping '@' from the parameter names, so each
			' Parameters entry must be named '@' plus its exact column name.
			sb.Append(p.Name.Replace("@", ""))
			sb.Append("],")

			values.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. With parameters @A and @B the pieces
		' are '[A],[B]' and '?,?', giving INSERT INTO [table] ([A],[B]) VALUES (?,?). An empty
		' list would make Length - 1 negative and throw, which the fixed 16-parameter list never
		' does.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sb.ToString(0, sb.Length - 1), values.ToString(0, values.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' The update command gets a fresh command and the same 16 parameters, in the same order as the
	''' insert.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Parameter order here matches GetInsertCommand because both use CreateParameters.
		CreateParameters(cmd)

		' The SQL text comes from GetSQLUpdate in the base class, which receives this command's
		' parameter collection.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the key parameter is appended, so the delete command carries a single value.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' The parameter is the same '@NumCspc_cspca' object type that LoadByPrimaryKey declares,
		' so the WHERE text built by GetWherePrimaryKey is used in the same way.
		cmd.Parameters.Append(_ConfigSPEDPisCofinsApuracaoLucroReal.Parameters.NumCspc_cspca)
			
		' The declaration text comes first and the DELETE statement is appended after it, just as
		' the SELECT is in LoadByPrimaryKey.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

           cmd.CommandText += "DELETE FROM " + "[" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' Appends the parameters in a fixed order. Each Parameters property returns a freshly created
	''' Parameter, so every command gets its own objects. Moving a line here changes the column
	''' order of the generated INSERT.
	''' </summary>
	Private Sub CreateParameters(cmd As Command) 
		
		' The key column is first.
		cmd.Parameters.Append(_ConfigSPEDPisCofinsApuracaoLucroReal.Parameters.NumCspc_cspca)
			
		cmd.Parameters.Append(_ConfigSPEDPisCofinsApuracaoLucroReal.Parameters.CodigoDemResultadoDRE_cspca)
			
		cmd.Parameters.Append(_ConfigSPEDPisCofinsApuracaoLucroReal.Parameters.CodigoDemAdicoesIRPJ_cspca)
			
		cmd.Parameters.Append(_ConfigSPEDPisCofinsApuracaoLucroReal.Parameters.ParteDemAdicoesIRPJ_cspca)
			
		cmd.Parameters.Append(_ConfigSPEDPisCofinsApuracaoLucroReal.Parameters.CodigoDemExclusoesIRPJ_cspca)
			
		cmd.Parameters.Append(_ConfigSPEDPisCofinsApuracaoLucroReal.Parameters.ParteDemExclusoesIRPJ_cspca)
			
		cmd.Parameters.Append(_ConfigSPEDPisCofinsApuracaoLucroReal.Parameters.CodigoDemAdicoesCSLL_cspca)
			
		cmd.Parameters.Append(_ConfigSPEDPisCofinsApuracaoLucroReal.Parameters.ParteDemAdicoesCSLL_cspca)
			
		cmd.Parameters.Append(_ConfigSPEDPisCofinsApuracaoLucroReal.Parameters.CodigoDemExclusoesCSLL_cspca)
			
		cmd.Parameters.Append(_ConfigSPEDPisCofinsApuracaoLucroReal.Parameters.ParteDemExclusoesCSLL_cspca)
			
		cmd.Parameters.Append(_ConfigSPEDPisCofinsApuracaoLucroReal.Parameters.CodigoDemCreditoIRRF_cspca)
			
		cmd.Parameters.Append(_ConfigSPEDPisCofinsApuracaoLucroReal.Parameters.ParteDemCreditoIRRF_cspca)
			
		cmd.Parameters.Append(_ConfigSPEDPisCofinsApuracaoLucroReal.Parameters.CodigoDemCreditoCSLL_cspca)
			
		cmd.Parameters.Append(_ConfigSPEDPisCofinsApuracaoLucroReal.Parameters.ParteDemCreditoCSLL_cspca)
			
		' The two Double columns come last.
		cmd.Parameters.Append(_ConfigSPEDPisCofinsApuracaoLucroReal.Parameters.ValorInicialPrejuizo_cspca)
			
		cmd.Parameters.Append(_ConfigSPEDPisCofinsApuracaoLucroReal.Parameters.PorcUtiliizacaoPrejuizoAcumulado_cspca)
			
	End Sub
	
	''' <summary>
	''' The key has a single column. NumCspc_cspca is also the only parameter in the delete command
	''' and the only field Delete gives to FindByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(){"NumCspc_cspca"}
	End Function		
	
	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Each call
	''' therefore costs up to Index moves, wherever the cursor was before.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' An index at or past the row count leaves the cursor on the last row. With RowCount 3
		' and Index 5, the cursor is rewound and moved twice, ending on the last row.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()

			' With RowCount 1 the loop runs 0 To -1 and makes no move. With RowCount 0 it runs 0
			' To -2, so only the Rewind takes effect.
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next

			Return
		End If

		' This branch is reached only when Index is below RowCount. Zero and negative indexes both
		' land on the first row after Rewind.
		If Index <= 0 Then
			MyBase.Rewind()
			Return
		End If

		MyBase.Rewind()
		' The loop makes Index moves. For example, Index 2 rewinds, moves twice and stops on the
		' third row.
		For i As Integer = 0 To Index - 1
			MyBase.MoveNext()
		Next
	End Sub
		
	''' <summary>
	''' Created on the first read of Joins and passed to Query.SetJoins at that moment. The Query
	''' therefore learns of the proxy once, and every later read returns the same list.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
		
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			
			Return _joins
		End Get
	End Property

	''' <summary>
	''' Shared validation entry for AddNew, Insert and Alter. The Catch rethrows with a bare Throw,
	''' which keeps the original exception and its stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objConfigSPEDPisCofinsApuracaoLucroRealInfo As ConfigSPEDPisCofinsApuracaoLucroRealInfo)
		Try
			ValidaDadosNotNull(objConfigSPEDPisCofinsApuracaoLucroRealInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Called by both Delete overloads before anything is removed. Delete(Integer) reaches it
	''' twice: once directly and once through Delete(info).
	''' </summary>
	Private Sub ValidaDELETE(ByVal NumCspc_cspca As Integer)
	End Sub

	''' <summary>
	''' Throws a single ExceptionValoresInvalidos, with an empty first argument and msgErro as the
	''' second, whenever msgErro is non-empty. Any check added here must append to msgErro before
	''' the test.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objConfigSPEDPisCofinsApuracaoLucroRealInfo As ConfigSPEDPisCofinsApuracaoLucroRealInfo)
		Dim msgErro As String = ""
		Try
			If msgErro <> "" Then
				Throw New ExceptionValoresInvalidos("", msgErro)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Adds or overwrites a row in memory from an Info object. With rows loaded, FindByPrimaryKey
	''' searches for the key: if it is found, the cursor stays on that row and its columns are
	''' overwritten; otherwise a new row is added. For example, with keys 1 and 2 loaded, key 2
	''' rewrites that row and key 3 adds a third. This method issues no command of its own.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objConfigSPEDPisCofinsApuracaoLucroRealInfo As ConfigSPEDPisCofinsApuracaoLucroRealInfo)
		Try
			' Validation runs before any row is added or the cursor is moved, so a failing check
			' leaves the recordset untouched.
			ValidaDados(objConfigSPEDPisCofinsApuracaoLucroRealInfo)
			If MyBase.RowCount <> 0 Then
				' FindByPrimaryKey moves the cursor. EOF on DefaultView afterwards means that no
				' loaded row matched the key.
				MyBase.FindByPrimaryKey(objConfigSPEDPisCofinsApuracaoLucroRealInfo)
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				' With no rows loaded there is nothing to search, so a new row is always added.
				MyBase.AddNew()
			End If
			' Every column, key included, is assigned through the typed setters. An overwritten
			' row therefore has its key rewritten with the same value it already held.
			NumCspc_cspca = objConfigSPEDPisCofinsApuracaoLucroRealInfo.NumCspc_cspca
			CodigoDemResultadoDRE_cspca = objConfigSPEDPisCofinsApuracaoLucroRealInfo.CodigoDemResultadoDRE_cspca
			CodigoDemAdicoesIRPJ_cspca = objConfigSPEDPisCofinsApuracaoLucroRealInfo.CodigoDemAdicoesIRPJ_cspca
			ParteDemAdicoesIRPJ_cspca = objConfigSPEDPisCofinsApuracaoLucroRealInfo.ParteDemAdicoesIRPJ_cspca
			CodigoDemExclusoesIRPJ_cspca = objConfigSPEDPisCofinsApuracaoLucroRealInfo.CodigoDemExclusoesIRPJ_cspca
			ParteDemExclusoesIRPJ_cspca = objConfigSPEDPisCofinsApuracaoLucroRealInfo.ParteDemExclusoesIRPJ_cspca
			CodigoDemAdicoesCSLL_cspca = objConfigSPEDPisCofinsApuracaoLucroRealInfo.CodigoDemAdicoesCSLL_cspca
			ParteDemAdicoesCSLL_cspca = objConfigSPEDPisCofinsApuracaoLucroRealInfo.ParteDemAdicoesCSLL_cspca
			CodigoDemExclusoesCSLL_cspca = objConfigSPEDPisCofinsApuracaoLucroRealInfo.CodigoDemExclusoesCSLL_cspca
			ParteDemExclusoesCSLL_cspca = objConfigSPEDPisCofinsApuracaoLucroRealInfo.ParteDemExclusoesCSLL_cspca
			CodigoDemCreditoIRRF_cspca = objConfigSPEDPisCofinsApuracaoLucroRealInfo.CodigoDemCreditoIRRF_cspca
			ParteDemCreditoIRRF_cspca = objConfigSPEDPisCofinsApuracaoLucroRealInfo.ParteDemCreditoIRRF_cspca
			CodigoDemCreditoCSLL_cspca = objConfigSPEDPisCofinsApuracaoLucroRealInfo.CodigoDemCreditoCSLL_cspca
			ParteDemCreditoCSLL_cspca = objConfigSPEDPisCofinsApuracaoLucroRealInfo.ParteDemCreditoCSLL_cspca
			ValorInicialPrejuizo_cspca = objConfigSPEDPisCofinsApuracaoLucroRealInfo.ValorInicialPrejuizo_cspca
			PorcUtiliizacaoPrejuizoAcumulado_cspca = objConfigSPEDPisCofinsApuracaoLucroRealInfo.PorcUtiliizacaoPrejuizoAcumulado_cspca
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, then hands the Info object to the base Insert. If validation throws, the base
	''' Insert never runs.
	''' </summary>
	Public Overloads Sub Insert(ByVal objConfigSPEDPisCofinsApuracaoLucroRealInfo As ConfigSPEDPisCofinsApuracaoLucroRealInfo)
		Try
			' A validation exception propagates unchanged through the Catch below.
			ValidaDados(objConfigSPEDPisCofinsApuracaoLucroRealInfo)
			MyBase.Insert(objConfigSPEDPisCofinsApuracaoLucroRealInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same shape as Insert: validation first, then the base Alter with the whole Info object.
	''' </summary>
	Public Overloads Sub Alter(ByVal objConfigSPEDPisCofinsApuracaoLucroRealInfo As ConfigSPEDPisCofinsApuracaoLucroRealInfo)
		Try
			' If ValidaDados throws, MyBase.Alter is never reached.
			ValidaDados(objConfigSPEDPisCofinsApuracaoLucroRealInfo)
			MyBase.Alter(objConfigSPEDPisCofinsApuracaoLucroRealInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Convenience overload. It builds an Info object holding only the key and delegates to
	''' Delete(info), which reads only the key from it.
	''' </summary>
	Public Overloads Sub Delete(ByVal NumCspc_cspca As Integer)
		Try
			ValidaDELETE(NumCspc_cspca)
			' The other Info fields keep whatever values the Info constructor gives them.
			Dim objInfo As ConfigSPEDPisCofinsApuracaoLucroRealInfo = New ConfigSPEDPisCofinsApuracaoLucroRealInfo()
			objInfo.NumCspc_cspca = NumCspc_cspca
			Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class, then keeps the loaded recordset consistent by removing the
	''' matching in-memory row.
	''' </summary>
	Public Overloads Sub Delete(ByVal objConfigSPEDPisCofinsApuracaoLucroRealInfo As ConfigSPEDPisCofinsApuracaoLucroRealInfo)
		Dim objConfig As ConfigSPEDPisCofinsApuracaoLucroReal = New ConfigSPEDPisCofinsApuracaoLucroReal()
		Try
			' Validation comes first, so a rejection leaves the base Delete uncalled and the local
			' rows untouched.
			ValidaDELETE(objConfigSPEDPisCofinsApuracaoLucroRealInfo.NumCspc_cspca)
			' The base delete runs before the local cleanup. If it throws, the Catch rethrows and
			' the in-memory row stays in place.
			MyBase.Delete(objConfigSPEDPisCofinsApuracaoLucroRealInfo)
			' Skipped when nothing is loaded, since there is then no local row to remove.
			If MyBase.RowCount <> 0 Then
				' Position and filter are saved before FindByPrimaryKey moves the cursor and are
				' restored at the end. Apart from the removed row, the caller's cursor and filter
				' then look unchanged.
				MyBase.ArmazenarPosicaoEFiltro()
				' A fresh Info object holding only the key is used for the search.
				Dim objInfo As ConfigSPEDPisCofinsApuracaoLucroRealInfo = New ConfigSPEDPisCofinsApuracaoLucroRealInfo()
				objInfo.NumCspc_cspca = objConfigSPEDPisCofinsApuracaoLucroRealInfo.NumCspc_cspca
				MyBase.FindByPrimaryKey(objInfo)
				' EOF means the key is not among the loaded rows, and then nothing is removed
				' locally.
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					' Deletes only the current row from the recordset, then accepts the change for
					' that row alone.
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not a local row was found, so the saved position and filter are
				' always put back on this path.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Snapshot of the current row as an Info object. An empty or unpositioned recordset yields an
	''' Info with constructor defaults instead of throwing here.
	''' </summary>
	Public Function GetInfoData() As ConfigSPEDPisCofinsApuracaoLucroRealInfo
		Dim objInfo As ConfigSPEDPisCofinsApuracaoLucroRealInfo = New ConfigSPEDPisCofinsApuracaoLucroRealInfo()
		' The fields are read only when the cursor is at neither BOF nor EOF. Otherwise the
		' object comes back as it was created, with no values copied.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			' Integer and Double are value types, so the Info object holds copies. Later changes
			' to the row do not reach it, and changes to it do not reach the row.
			objInfo.NumCspc_cspca = NumCspc_cspca
			objInfo.CodigoDemResultadoDRE_cspca = CodigoDemResultadoDRE_cspca
			objInfo.CodigoDemAdicoesIRPJ_cspca = CodigoDemAdicoesIRPJ_cspca
			objInfo.ParteDemAdicoesIRPJ_cspca = ParteDemAdicoesIRPJ_cspca
			objInfo.CodigoDemExclusoesIRPJ_cspca = CodigoDemExclusoesIRPJ_cspca
			objInfo.ParteDemExclusoesIRPJ_cspca = ParteDemExclusoesIRPJ_cspca
			objInfo.CodigoDemAdicoesCSLL_cspca = CodigoDemAdicoesCSLL_cspca
			objInfo.ParteDemAdicoesCSLL_cspca = ParteDemAdicoesCSLL_cspca
			objInfo.CodigoDemExclusoesCSLL_cspca = CodigoDemExclusoesCSLL_cspca
			objInfo.ParteDemExclusoesCSLL_cspca = ParteDemExclusoesCSLL_cspca
			objInfo.CodigoDemCreditoIRRF_cspca = CodigoDemCreditoIRRF_cspca
			objInfo.ParteDemCreditoIRRF_cspca = ParteDemCreditoIRRF_cspca
			objInfo.CodigoDemCreditoCSLL_cspca = CodigoDemCreditoCSLL_cspca
			objInfo.ParteDemCreditoCSLL_cspca = ParteDemCreditoCSLL_cspca
			objInfo.ValorInicialPrejuizo_cspca = ValorInicialPrejuizo_cspca
			objInfo.PorcUtiliizacaoPrejuizoAcumulado_cspca = PorcUtiliizacaoPrejuizoAcumulado_cspca
		End If
		Return objInfo
	End Function
		
#Region "Where Clause"
	
       ''' <summary>
       ''' Builds equality filters on this table's columns and registers them on the owning entity's
       ''' Query. The properties of this class return one cached parameter per column, while TearOff
       ''' creates and registers a new one on every read.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		#Region "TearOff's"
		''' <summary>
		''' Every read of a property here adds one more where-parameter. Reading the same column
		''' twice therefore gives two separate conditions on it.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				' Stores the owning clause. The entity and its QuerySource are read through it
				' each time a property is read.
				Me._clause = clause
			End Sub
	

			Public ReadOnly Property NumCspc_cspca() As WhereParameter
				Get
					' Each read creates a WhereParameter with operand EQUAL for the column and its
					' '@' parameter, and registers it at once, before returning it.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCspc_cspca, Parameters.NumCspc_cspca, WhereParameter.Operand.EQUAL)
					' The nested class can read the WhereClause's private _entity because VB lets
					' nested types reach private members of their enclosing types.
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoDemResultadoDRE_cspca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoDemResultadoDRE_cspca, Parameters.CodigoDemResultadoDRE_cspca, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoDemAdicoesIRPJ_cspca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoDemAdicoesIRPJ_cspca, Parameters.CodigoDemAdicoesIRPJ_cspca, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParteDemAdicoesIRPJ_cspca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ParteDemAdicoesIRPJ_cspca, Parameters.ParteDemAdicoesIRPJ_cspca, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoDemExclusoesIRPJ_cspca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoDemExclusoesIRPJ_cspca, Parameters.CodigoDemExclusoesIRPJ_cspca, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParteDemExclusoesIRPJ_cspca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ParteDemExclusoesIRPJ_cspca, Parameters.ParteDemExclusoesIRPJ_cspca, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoDemAdicoesCSLL_cspca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoDemAdicoesCSLL_cspca, Parameters.CodigoDemAdicoesCSLL_cspca, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParteDemAdicoesCSLL_cspca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ParteDemAdicoesCSLL_cspca, Parameters.ParteDemAdicoesCSLL_cspca, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoDemExclusoesCSLL_cspca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoDemExclusoesCSLL_cspca, Parameters.CodigoDemExclusoesCSLL_cspca, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParteDemExclusoesCSLL_cspca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ParteDemExclusoesCSLL_cspca, Parameters.ParteDemExclusoesCSLL_cspca, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoDemCreditoIRRF_cspca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoDemCreditoIRRF_cspca, Parameters.CodigoDemCreditoIRRF_cspca, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParteDemCreditoIRRF_cspca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ParteDemCreditoIRRF_cspca, Parameters.ParteDemCreditoIRRF_cspca, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoDemCreditoCSLL_cspca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoDemCreditoCSLL_cspca, Parameters.CodigoDemCreditoCSLL_cspca, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParteDemCreditoCSLL_cspca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ParteDemCreditoCSLL_cspca, Parameters.ParteDemCreditoCSLL_cspca, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorInicialPrejuizo_cspca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorInicialPrejuizo_cspca, Parameters.ValorInicialPrejuizo_cspca, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcUtiliizacaoPrejuizoAcumulado_cspca() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcUtiliizacaoPrejuizoAcumulado_cspca, Parameters.PorcUtiliizacaoPrejuizoAcumulado_cspca, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			''' <summary>
			''' The owning WhereClause, through which the entity and its QuerySource are reached.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	'	Where Parameters	TearOff's

		''' <summary>
		''' Typed as BusinessEntity. Query and QuerySource are read from it whenever parameters are
		''' created or flushed.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' TearOff is created once per WhereClause and reused. It holds no per-column state of its
		''' own.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Nothing until TearOff is first read. WhereClauseReset does not clear it.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

		Public ReadOnly Property NumCspc_cspca() As WhereParameter 
			Get
				' The first read creates and registers the parameter through TearOff. Later reads
				' return the same registered object instead of adding another condition.
				If _NumCspc_cspca_W Is Nothing Then
					_NumCspc_cspca_W = TearOff.NumCspc_cspca
				End If
				Return _NumCspc_cspca_W
			End Get
		End Property

		Public ReadOnly Property CodigoDemResultadoDRE_cspca() As WhereParameter 
			Get
				If _CodigoDemResultadoDRE_cspca_W Is Nothing Then
					_CodigoDemResultadoDRE_cspca_W = TearOff.CodigoDemResultadoDRE_cspca
				End If
				Return _CodigoDemResultadoDRE_cspca_W
			End Get
		End Property

		Public ReadOnly Property CodigoDemAdicoesIRPJ_cspca() As WhereParameter 
			Get
				If _CodigoDemAdicoesIRPJ_cspca_W Is Nothing Then
					_CodigoDemAdicoesIRPJ_cspca_W = TearOff.CodigoDemAdicoesIRPJ_cspca
				End If
				Return _CodigoDemAdicoesIRPJ_cspca_W
			End Get
		End Property

		Public ReadOnly Property ParteDemAdicoesIRPJ_cspca() As WhereParameter 
			Get
				If _ParteDemAdicoesIRPJ_cspca_W Is Nothing Then
					_ParteDemAdicoesIRPJ_cspca_W = TearOff.ParteDemAdicoesIRPJ_cspca
				End If
				Return _ParteDemAdicoesIRPJ_cspca_W
			End Get
		End Property

		Public ReadOnly Property CodigoDemExclusoesIRPJ_cspca() As WhereParameter 
			Get
				If _CodigoDemExclusoesIRPJ_cspca_W Is Nothing Then
					_CodigoDemExclusoesIRPJ_cspca_W = TearOff.CodigoDemExclusoesIRPJ_cspca
				End If
				Return _CodigoDemExclusoesIRPJ_cspca_W
			End Get
		End Property

		Public ReadOnly Property ParteDemExclusoesIRPJ_cspca() As WhereParameter 
			Get
				If _ParteDemExclusoesIRPJ_cspca_W Is Nothing Then
					_ParteDemExclusoesIRPJ_cspca_W = TearOff.ParteDemExclusoesIRPJ_cspca
				End If
				Return _ParteDemExclusoesIRPJ_cspca_W
			End Get
		End Property

		Public ReadOnly Property CodigoDemAdicoesCSLL_cspca() As WhereParameter 
			Get
				If _CodigoDemAdicoesCSLL_cspca_W Is Nothing Then
					_CodigoDemAdicoesCSLL_cspca_W = TearOff.CodigoDemAdicoesCSLL_cspca
				End If
				Return _CodigoDemAdicoesCSLL_cspca_W
			End Get
		End Property

		Public ReadOnly Property ParteDemAdicoesCSLL_cspca() As WhereParameter 
			Get
				If _ParteDemAdicoesCSLL_cspca_W Is Nothing Then
					_ParteDemAdicoesCSLL_cspca_W = TearOff.ParteDemAdicoesCSLL_cspca
				End If
				Return _ParteDemAdicoesCSLL_cspca_W
			End Get
		End Property

		Public ReadOnly Property CodigoDemExclusoesCSLL_cspca() As WhereParameter 
			Get
				If _CodigoDemExclusoesCSLL_cspca_W Is Nothing Then
					_CodigoDemExclusoesCSLL_cspca_W = TearOff.CodigoDemExclusoesCSLL_cspca
				End If
				Return _CodigoDemExclusoesCSLL_cspca_W
			End Get
		End Property

		Public ReadOnly Property ParteDemExclusoesCSLL_cspca() As WhereParameter 
			Get
				If _ParteDemExclusoesCSLL_cspca_W Is Nothing Then
					_ParteDemExclusoesCSLL_cspca_W = TearOff.ParteDemExclusoesCSLL_cspca
				End If
				Return _ParteDemExclusoesCSLL_cspca_W
			End Get
		End Property

		Public ReadOnly Property CodigoDemCreditoIRRF_cspca() As WhereParameter 
			Get
				If _CodigoDemCreditoIRRF_cspca_W Is Nothing Then
					_CodigoDemCreditoIRRF_cspca_W = TearOff.CodigoDemCreditoIRRF_cspca
				End If
				Return _CodigoDemCreditoIRRF_cspca_W
			End Get
		End Property

		Public ReadOnly Property ParteDemCreditoIRRF_cspca() As WhereParameter 
			Get
				If _ParteDemCreditoIRRF_cspca_W Is Nothing Then
					_ParteDemCreditoIRRF_cspca_W = TearOff.ParteDemCreditoIRRF_cspca
				End If
				Return _ParteDemCreditoIRRF_cspca_W
			End Get
		End Property

		Public ReadOnly Property CodigoDemCreditoCSLL_cspca() As WhereParameter 
			Get
				If _CodigoDemCreditoCSLL_cspca_W Is Nothing Then
					_CodigoDemCreditoCSLL_cspca_W = TearOff.CodigoDemCreditoCSLL_cspca
				End If
				Return _CodigoDemCreditoCSLL_cspca_W
			End Get
		End Property

		Public ReadOnly Property ParteDemCreditoCSLL_cspca() As WhereParameter 
			Get
				If _ParteDemCreditoCSLL_cspca_W Is Nothing Then
					_ParteDemCreditoCSLL_cspca_W = TearOff.ParteDemCreditoCSLL_cspca
				End If
				Return _ParteDemCreditoCSLL_cspca_W
			End Get
		End Property

		Public ReadOnly Property ValorInicialPrejuizo_cspca() As WhereParameter 
			Get
				If _ValorInicialPrejuizo_cspca_W Is Nothing Then
					_ValorInicialPrejuizo_cspca_W = TearOff.ValorInicialPrejuizo_cspca
				End If
				Return _ValorInicialPrejuizo_cspca_W
			End Get
		End Property

		Public ReadOnly Property PorcUtiliizacaoPrejuizoAcumulado_cspca() As WhereParameter 
			Get
				If _PorcUtiliizacaoPrejuizoAcumulado_cspca_W Is Nothing Then
					_PorcUtiliizacaoPrejuizoAcumulado_cspca_W = TearOff.PorcUtiliizacaoPrejuizoAcumulado_cspca
				End If
				Return _PorcUtiliizacaoPrejuizoAcumulado_cspca_W
			End Get
		End Property

		''' <summary>
		''' Per-column cache of parameters already registered. Nothing means the column has not been
		''' registered since the last reset.
		''' </summary>
		Private _NumCspc_cspca_W As WhereParameter = Nothing
		Private _CodigoDemResultadoDRE_cspca_W As WhereParameter = Nothing
		Private _CodigoDemAdicoesIRPJ_cspca_W As WhereParameter = Nothing
		Private _ParteDemAdicoesIRPJ_cspca_W As WhereParameter = Nothing
		Private _CodigoDemExclusoesIRPJ_cspca_W As WhereParameter = Nothing
		Private _ParteDemExclusoesIRPJ_cspca_W As WhereParameter = Nothing
		Private _CodigoDemAdicoesCSLL_cspca_W As WhereParameter = Nothing
		Private _ParteDemAdicoesCSLL_cspca_W As WhereParameter = Nothing
		Private _CodigoDemExclusoesCSLL_cspca_W As WhereParameter = Nothing
		Private _ParteDemExclusoesCSLL_cspca_W As WhereParameter = Nothing
		Private _CodigoDemCreditoIRRF_cspca_W As WhereParameter = Nothing
		Private _ParteDemCreditoIRRF_cspca_W As WhereParameter = Nothing
		Private _CodigoDemCreditoCSLL_cspca_W As WhereParameter = Nothing
		Private _ParteDemCreditoCSLL_cspca_W As WhereParameter = Nothing
		Private _ValorInicialPrejuizo_cspca_W As WhereParameter = Nothing
		Private _PorcUtiliizacaoPrejuizoAcumulado_cspca_W As WhereParameter = Nothing
		
	
		''' <summary>
		''' Clears every cached parameter and has Query flush its where-parameters, emptying both
		''' together. Clearing only one side would leave cached objects that the query no longer
		''' holds, or conditions the cache no longer knows about.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumCspc_cspca_W = Nothing
		_CodigoDemResultadoDRE_cspca_W = Nothing
		_CodigoDemAdicoesIRPJ_cspca_W = Nothing
		_ParteDemAdicoesIRPJ_cspca_W = Nothing
		_CodigoDemExclusoesIRPJ_cspca_W = Nothing
		_ParteDemExclusoesIRPJ_cspca_W = Nothing
		_CodigoDemAdicoesCSLL_cspca_W = Nothing
		_ParteDemAdicoesCSLL_cspca_W = Nothing
		_CodigoDemExclusoesCSLL_cspca_W = Nothing
		_ParteDemExclusoesCSLL_cspca_W = Nothing
		_CodigoDemCreditoIRRF_cspca_W = Nothing
		_ParteDemCreditoIRRF_cspca_W = Nothing
		_CodigoDemCreditoCSLL_cspca_W = Nothing
		_ParteDemCreditoCSLL_cspca_W = Nothing
		_ValorInicialPrejuizo_cspca_W = Nothing
		_PorcUtiliizacaoPrejuizoAcumulado_cspca_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives the where-parameters and flushes them on reset.
		''' </summary>
		Private _entity As BusinessEntity
	End Class
	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Mirror of WhereClause for aggregate parameters: cached per-column properties over a TearOff
	''' that creates and registers a new AggregateParameter on each read. Registration calls
	''' AddAggregateParameter without a table name, unlike the where-parameters.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
				
		''' <summary>
		''' Created once per AggregateClause and reused, like the where tear-off.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Nothing until first read. AggregateClauseReset leaves it in place.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter

		Public ReadOnly Property NumCspc_cspca() As AggregateParameter 
			Get
				' Cached after the first read, so repeated reads do not register further
				' aggregates on the same column.
				If _NumCspc_cspca_W Is Nothing Then
					_NumCspc_cspca_W = TearOff.NumCspc_cspca
				End If
				Return _NumCspc_cspca_W
			End Get
		End Property

		Public ReadOnly Property CodigoDemResultadoDRE_cspca() As AggregateParameter 
			Get
				If _CodigoDemResultadoDRE_cspca_W Is Nothing Then
					_CodigoDemResultadoDRE_cspca_W = TearOff.CodigoDemResultadoDRE_cspca
				End If
				Return _CodigoDemResultadoDRE_cspca_W
			End Get
		End Property

		Public ReadOnly Property CodigoDemAdicoesIRPJ_cspca() As AggregateParameter 
			Get
				If _CodigoDemAdicoesIRPJ_cspca_W Is Nothing Then
					_CodigoDemAdicoesIRPJ_cspca_W = TearOff.CodigoDemAdicoesIRPJ_cspca
				End If
				Return _CodigoDemAdicoesIRPJ_cspca_W
			End Get
		End Property

		Public ReadOnly Property ParteDemAdicoesIRPJ_cspca() As AggregateParameter 
			Get
				If _ParteDemAdicoesIRPJ_cspca_W Is Nothing Then
					_ParteDemAdicoesIRPJ_cspca_W = TearOff.ParteDemAdicoesIRPJ_cspca
				End If
				Return _ParteDemAdicoesIRPJ_cspca_W
			End Get
		End Property

		Public ReadOnly Property CodigoDemExclusoesIRPJ_cspca() As AggregateParameter 
			Get
				If _CodigoDemExclusoesIRPJ_cspca_W Is Nothing Then
					_CodigoDemExclusoesIRPJ_cspca_W = TearOff.CodigoDemExclusoesIRPJ_cspca
				End If
				Return _CodigoDemExclusoesIRPJ_cspca_W
			End Get
		End Property

		Public ReadOnly Property ParteDemExclusoesIRPJ_cspca() As AggregateParameter 
			Get
				If _ParteDemExclusoesIRPJ_cspca_W Is Nothing Then
					_ParteDemExclusoesIRPJ_cspca_W = TearOff.ParteDemExclusoesIRPJ_cspca
				End If
				Return _ParteDemExclusoesIRPJ_cspca_W
			End Get
		End Property

		Public ReadOnly Property CodigoDemAdicoesCSLL_cspca() As AggregateParameter 
			Get
				If _CodigoDemAdicoesCSLL_cspca_W Is Nothing Then
					_CodigoDemAdicoesCSLL_cspca_W = TearOff.CodigoDemAdicoesCSLL_cspca
				End If
				Return _CodigoDemAdicoesCSLL_cspca_W
			End Get
		End Property

		Public ReadOnly Property ParteDemAdicoesCSLL_cspca() As AggregateParameter 
			Get
				If _ParteDemAdicoesCSLL_cspca_W Is Nothing Then
					_ParteDemAdicoesCSLL_cspca_W = TearOff.ParteDemAdicoesCSLL_cspca
				End If
				Return _ParteDemAdicoesCSLL_cspca_W
			End Get
		End Property

		Public ReadOnly Property CodigoDemExclusoesCSLL_cspca() As AggregateParameter 
			Get
				If _CodigoDemExclusoesCSLL_cspca_W Is Nothing Then
					_CodigoDemExclusoesCSLL_cspca_W = TearOff.CodigoDemExclusoesCSLL_cspca
				End If
				Return _CodigoDemExclusoesCSLL_cspca_W
			End Get
		End Property

		Public ReadOnly Property ParteDemExclusoesCSLL_cspca() As AggregateParameter 
			Get
				If _ParteDemExclusoesCSLL_cspca_W Is Nothing Then
					_ParteDemExclusoesCSLL_cspca_W = TearOff.ParteDemExclusoesCSLL_cspca
				End If
				Return _ParteDemExclusoesCSLL_cspca_W
			End Get
		End Property

		Public ReadOnly Property CodigoDemCreditoIRRF_cspca() As AggregateParameter 
			Get
				If _CodigoDemCreditoIRRF_cspca_W Is Nothing Then
					_CodigoDemCreditoIRRF_cspca_W = TearOff.CodigoDemCreditoIRRF_cspca
				End If
				Return _CodigoDemCreditoIRRF_cspca_W
			End Get
		End Property

		Public ReadOnly Property ParteDemCreditoIRRF_cspca() As AggregateParameter 
			Get
				If _ParteDemCreditoIRRF_cspca_W Is Nothing Then
					_ParteDemCreditoIRRF_cspca_W = TearOff.ParteDemCreditoIRRF_cspca
				End If
				Return _ParteDemCreditoIRRF_cspca_W
			End Get
		End Property

		Public ReadOnly Property CodigoDemCreditoCSLL_cspca() As AggregateParameter 
			Get
				If _CodigoDemCreditoCSLL_cspca_W Is Nothing Then
					_CodigoDemCreditoCSLL_cspca_W = TearOff.CodigoDemCreditoCSLL_cspca
				End If
				Return _CodigoDemCreditoCSLL_cspca_W
			End Get
		End Property

		Public ReadOnly Property ParteDemCreditoCSLL_cspca() As AggregateParameter 
			Get
				If _ParteDemCreditoCSLL_cspca_W Is Nothing Then
					_ParteDemCreditoCSLL_cspca_W = TearOff.ParteDemCreditoCSLL_cspca
				End If
				Return _ParteDemCreditoCSLL_cspca_W
			End Get
		End Property

		Public ReadOnly Property ValorInicialPrejuizo_cspca() As AggregateParameter 
			Get
				If _ValorInicialPrejuizo_cspca_W Is Nothing Then
					_ValorInicialPrejuizo_cspca_W = TearOff.ValorInicialPrejuizo_cspca
				End If
				Return _ValorInicialPrejuizo_cspca_W
			End Get
		End Property

		Public ReadOnly Property PorcUtiliizacaoPrejuizoAcumulado_cspca() As AggregateParameter 
			Get
				If _PorcUtiliizacaoPrejuizoAcumulado_cspca_W Is Nothing Then
					_PorcUtiliizacaoPrejuizoAcumulado_cspca_W = TearOff.PorcUtiliizacaoPrejuizoAcumulado_cspca
				End If
				Return _PorcUtiliizacaoPrejuizoAcumulado_cspca_W
			End Get
		End Property

		''' <summary>
		''' Nothing until the column's aggregate is first read, and Nothing again after
		''' AggregateClauseReset.
		''' </summary>
		Private _NumCspc_cspca_W As AggregateParameter = Nothing
		Private _CodigoDemResultadoDRE_cspca_W As AggregateParameter = Nothing
		Private _CodigoDemAdicoesIRPJ_cspca_W As AggregateParameter = Nothing
		Private _ParteDemAdicoesIRPJ_cspca_W As AggregateParameter = Nothing
		Private _CodigoDemExclusoesIRPJ_cspca_W As AggregateParameter = Nothing
		Private _ParteDemExclusoesIRPJ_cspca_W As AggregateParameter = Nothing
		Private _CodigoDemAdicoesCSLL_cspca_W As AggregateParameter = Nothing
		Private _ParteDemAdicoesCSLL_cspca_W As AggregateParameter = Nothing
		Private _CodigoDemExclusoesCSLL_cspca_W As AggregateParameter = Nothing
		Private _ParteDemExclusoesCSLL_cspca_W As AggregateParameter = Nothing
		Private _CodigoDemCreditoIRRF_cspca_W As AggregateParameter = Nothing
		Private _ParteDemCreditoIRRF_cspca_W As AggregateParameter = Nothing
		Private _CodigoDemCreditoCSLL_cspca_W As AggregateParameter = Nothing
		Private _ParteDemCreditoCSLL_cspca_W As AggregateParameter = Nothing
		Private _ValorInicialPrejuizo_cspca_W As AggregateParameter = Nothing
		Private _PorcUtiliizacaoPrejuizoAcumulado_cspca_W As AggregateParameter = Nothing
		
		''' <summary>
		''' Unlike the cached properties, each read here registers a new AggregateParameter. This is
		''' the way to place more than one aggregate on the same column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property NumCspc_cspca() As AggregateParameter
				Get
					' The parameter is registered on the Query before it is returned, so the
					' caller receives an object the query already holds.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCspc_cspca, Parameters.NumCspc_cspca)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoDemResultadoDRE_cspca() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoDemResultadoDRE_cspca, Parameters.CodigoDemResultadoDRE_cspca)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoDemAdicoesIRPJ_cspca() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoDemAdicoesIRPJ_cspca, Parameters.CodigoDemAdicoesIRPJ_cspca)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParteDemAdicoesIRPJ_cspca() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParteDemAdicoesIRPJ_cspca, Parameters.ParteDemAdicoesIRPJ_cspca)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoDemExclusoesIRPJ_cspca() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoDemExclusoesIRPJ_cspca, Parameters.CodigoDemExclusoesIRPJ_cspca)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParteDemExclusoesIRPJ_cspca() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParteDemExclusoesIRPJ_cspca, Parameters.ParteDemExclusoesIRPJ_cspca)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoDemAdicoesCSLL_cspca() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoDemAdicoesCSLL_cspca, Parameters.CodigoDemAdicoesCSLL_cspca)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParteDemAdicoesCSLL_cspca() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParteDemAdicoesCSLL_cspca, Parameters.ParteDemAdicoesCSLL_cspca)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoDemExclusoesCSLL_cspca() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoDemExclusoesCSLL_cspca, Parameters.CodigoDemExclusoesCSLL_cspca)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParteDemExclusoesCSLL_cspca() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParteDemExclusoesCSLL_cspca, Parameters.ParteDemExclusoesCSLL_cspca)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoDemCreditoIRRF_cspca() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoDemCreditoIRRF_cspca, Parameters.CodigoDemCreditoIRRF_cspca)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParteDemCreditoIRRF_cspca() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParteDemCreditoIRRF_cspca, Parameters.ParteDemCreditoIRRF_cspca)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoDemCreditoCSLL_cspca() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoDemCreditoCSLL_cspca, Parameters.CodigoDemCreditoCSLL_cspca)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParteDemCreditoCSLL_cspca() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParteDemCreditoCSLL_cspca, Parameters.ParteDemCreditoCSLL_cspca)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorInicialPrejuizo_cspca() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorInicialPrejuizo_cspca, Parameters.ValorInicialPrejuizo_cspca)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcUtiliizacaoPrejuizoAcumulado_cspca() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcUtiliizacaoPrejuizoAcumulado_cspca, Parameters.PorcUtiliizacaoPrejuizoAcumulado_cspca)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Owning AggregateClause, whose _entity supplies the Query.
			''' </summary>
			Private _clause as AggregateClause
		End Class

		''' <summary>
		''' Clears the cache and flushes the Query's aggregate parameters together, as
		''' WhereClauseReset does for filters.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumCspc_cspca_W = Nothing
		_CodigoDemResultadoDRE_cspca_W = Nothing
		_CodigoDemAdicoesIRPJ_cspca_W = Nothing
		_ParteDemAdicoesIRPJ_cspca_W = Nothing
		_CodigoDemExclusoesIRPJ_cspca_W = Nothing
		_ParteDemExclusoesIRPJ_cspca_W = Nothing
		_CodigoDemAdicoesCSLL_cspca_W = Nothing
		_ParteDemAdicoesCSLL_cspca_W = Nothing
		_CodigoDemExclusoesCSLL_cspca_W = Nothing
		_ParteDemExclusoesCSLL_cspca_W = Nothing
		_CodigoDemCreditoIRRF_cspca_W = Nothing
		_ParteDemCreditoIRRF_cspca_W = Nothing
		_CodigoDemCreditoCSLL_cspca_W = Nothing
		_ParteDemCreditoCSLL_cspca_W = Nothing
		_ValorInicialPrejuizo_cspca_W = Nothing
		_PorcUtiliizacaoPrejuizoAcumulado_cspca_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' The owning entity, whose Query receives the aggregates.
		''' </summary>
		Private _entity As BusinessEntity			
	End Class
	#End Region	

	#Region "Parameters"
	''' <summary>
	''' Factory for the ADO parameters used by loads, commands, filters, aggregates and joins. Each
	''' property calls CriaADODBAParameter on every read, so callers always receive a new object.
	''' Each name is '@' followed by the exact column name, which GetInsertCommand and
	''' AddJoinCondition rely on when they strip the '@'.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class Parameters 
	
		Public Shared ReadOnly Property NumCspc_cspca() As UAUADODB.Parameter
			Get
				' Integer columns use SqlDbType.Int with a size argument of 0.
				Return UAUADODBUtil.CriaADODBAParameter("@NumCspc_cspca", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodigoDemResultadoDRE_cspca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoDemResultadoDRE_cspca", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodigoDemAdicoesIRPJ_cspca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoDemAdicoesIRPJ_cspca", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ParteDemAdicoesIRPJ_cspca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ParteDemAdicoesIRPJ_cspca", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodigoDemExclusoesIRPJ_cspca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoDemExclusoesIRPJ_cspca", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ParteDemExclusoesIRPJ_cspca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ParteDemExclusoesIRPJ_cspca", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodigoDemAdicoesCSLL_cspca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoDemAdicoesCSLL_cspca", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ParteDemAdicoesCSLL_cspca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ParteDemAdicoesCSLL_cspca", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodigoDemExclusoesCSLL_cspca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoDemExclusoesCSLL_cspca", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ParteDemExclusoesCSLL_cspca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ParteDemExclusoesCSLL_cspca", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodigoDemCreditoIRRF_cspca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoDemCreditoIRRF_cspca", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ParteDemCreditoIRRF_cspca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ParteDemCreditoIRRF_cspca", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodigoDemCreditoCSLL_cspca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoDemCreditoCSLL_cspca", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ParteDemCreditoCSLL_cspca() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ParteDemCreditoCSLL_cspca", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValorInicialPrejuizo_cspca() As UAUADODB.Parameter
			Get
				' The Double columns are built through the overload taking DataTypeEnum.adDouble
				' and two more numeric arguments, instead of SqlDbType.Int.
				Return UAUADODBUtil.CriaADODBAParameter("@ValorInicialPrejuizo_cspca", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property PorcUtiliizacaoPrejuizoAcumulado_cspca() As UAUADODB.Parameter
			Get
				' Same overload as ValorInicialPrejuizo_cspca, but with a different last argument.
				Return UAUADODBUtil.CriaADODBAParameter("@PorcUtiliizacaoPrejuizoAcumulado_cspca", DataTypeEnum.adDouble, 18, 15)
			End Get
		End Property

		
	End Class
	#End Region	

	#Region "ColumnNames"
	''' <summary>
	''' COM-visible wrapper whose instance properties return the ColumnNames constants. It serves
	''' callers that cannot reach the Const members of ColumnNames, which is marked
	''' ComVisible(False).
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> Public Class ConfigSPEDPisCofinsApuracaoLucroRealColumnNames

		''' <summary>
		''' A public parameterless constructor, which ComClass needs so that COM clients can create
		''' the object.
		''' </summary>
		Public Sub New()
		End Sub
	
		''' <summary>
		''' Returns the ColumnNames constant, so COM and .NET callers see the same spelling.
		''' </summary>
		Public ReadOnly Property NumCspc_cspca() As String
			Get
				Return ColumnNames.NumCspc_cspca
			End Get
		End Property

		Public ReadOnly Property CodigoDemResultadoDRE_cspca() As String
			Get
				Return ColumnNames.CodigoDemResultadoDRE_cspca
			End Get
		End Property

		Public ReadOnly Property CodigoDemAdicoesIRPJ_cspca() As String
			Get
				Return ColumnNames.CodigoDemAdicoesIRPJ_cspca
			End Get
		End Property

		Public ReadOnly Property ParteDemAdicoesIRPJ_cspca() As String
			Get
				Return ColumnNames.ParteDemAdicoesIRPJ_cspca
			End Get
		End Property

		Public ReadOnly Property CodigoDemExclusoesIRPJ_cspca() As String
			Get
				Return ColumnNames.CodigoDemExclusoesIRPJ_cspca
			End Get
		End Property

		Public ReadOnly Property ParteDemExclusoesIRPJ_cspca() As String
			Get
				Return ColumnNames.ParteDemExclusoesIRPJ_cspca
			End Get
		End Property

		Public ReadOnly Property CodigoDemAdicoesCSLL_cspca() As String
			Get
				Return ColumnNames.CodigoDemAdicoesCSLL_cspca
			End Get
		End Property

		Public ReadOnly Property ParteDemAdicoesCSLL_cspca() As String
			Get
				Return ColumnNames.ParteDemAdicoesCSLL_cspca
			End Get
		End Property

		Public ReadOnly Property CodigoDemExclusoesCSLL_cspca() As String
			Get
				Return ColumnNames.CodigoDemExclusoesCSLL_cspca
			End Get
		End Property

		Public ReadOnly Property ParteDemExclusoesCSLL_cspca() As String
			Get
				Return ColumnNames.ParteDemExclusoesCSLL_cspca
			End Get
		End Property

		Public ReadOnly Property CodigoDemCreditoIRRF_cspca() As String
			Get
				Return ColumnNames.CodigoDemCreditoIRRF_cspca
			End Get
		End Property

		Public ReadOnly Property ParteDemCreditoIRRF_cspca() As String
			Get
				Return ColumnNames.ParteDemCreditoIRRF_cspca
			End Get
		End Property

		Public ReadOnly Property CodigoDemCreditoCSLL_cspca() As String
			Get
				Return ColumnNames.CodigoDemCreditoCSLL_cspca
			End Get
		End Property

		Public ReadOnly Property ParteDemCreditoCSLL_cspca() As String
			Get
				Return ColumnNames.ParteDemCreditoCSLL_cspca
			End Get
		End Property

		Public ReadOnly Property ValorInicialPrejuizo_cspca() As String
			Get
				Return ColumnNames.ValorInicialPrejuizo_cspca
			End Get
		End Property

		Public ReadOnly Property PorcUtiliizacaoPrejuizoAcumulado_cspca() As String
			Get
				Return ColumnNames.PorcUtiliizacaoPrejuizoAcumulado_cspca
			End Get
		End Property

	End Class
	#End Region	

	''' <summary>
	''' Column names as constants. They are used for IsColumnNull and SetColumnNull, as the where,
	''' aggregate and join column names, and as the keys TearOffJoinParameter looks up in
	''' JoinConditions.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class ColumnNames
		
		''' <summary>
		''' Must match the MyFields member, the string passed to GetField, and the Parameters name
		''' without its '@'.
		''' </summary>
		Public Const NumCspc_cspca As String = "NumCspc_cspca"
		Public Const CodigoDemResultadoDRE_cspca As String = "CodigoDemResultadoDRE_cspca"
		Public Const CodigoDemAdicoesIRPJ_cspca As String = "CodigoDemAdicoesIRPJ_cspca"
		Public Const ParteDemAdicoesIRPJ_cspca As String = "ParteDemAdicoesIRPJ_cspca"
		Public Const CodigoDemExclusoesIRPJ_cspca As String = "CodigoDemExclusoesIRPJ_cspca"
		Public Const ParteDemExclusoesIRPJ_cspca As String = "ParteDemExclusoesIRPJ_cspca"
		Public Const CodigoDemAdicoesCSLL_cspca As String = "CodigoDemAdicoesCSLL_cspca"
		Public Const ParteDemAdicoesCSLL_cspca As String = "ParteDemAdicoesCSLL_cspca"
		Public Const CodigoDemExclusoesCSLL_cspca As String = "CodigoDemExclusoesCSLL_cspca"
		Public Const ParteDemExclusoesCSLL_cspca As String = "ParteDemExclusoesCSLL_cspca"
		Public Const CodigoDemCreditoIRRF_cspca As String = "CodigoDemCreditoIRRF_cspca"
		Public Const ParteDemCreditoIRRF_cspca As String = "ParteDemCreditoIRRF_cspca"
		Public Const CodigoDemCreditoCSLL_cspca As String = "CodigoDemCreditoCSLL_cspca"
		Public Const ParteDemCreditoCSLL_cspca As String = "ParteDemCreditoCSLL_cspca"
		Public Const ValorInicialPrejuizo_cspca As String = "ValorInicialPrejuizo_cspca"
		Public Const PorcUtiliizacaoPrejuizoAcumulado_cspca As String = "PorcUtiliizacaoPrejuizoAcumulado_cspca"

	End Class
			
	''' <summary>
	''' Private per-instance holder for one UAUADODB.Field per column. Only the typed and s_
	''' properties touch it, and they do so through GetField.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' Nothing until something assigns it. GetField receives this slot together with the column
		''' name.
		''' </summary>
		Private _NumCspc_cspca As UAUADODB.Field

		Public Property NumCspc_cspca As UAUADODB.Field
			Get
				Return _NumCspc_cspca
			End Get

			Set(Value As UAUADODB.Field)
				_NumCspc_cspca = value
			End Set
		End Property

		Private _CodigoDemResultadoDRE_cspca As UAUADODB.Field

		Public Property CodigoDemResultadoDRE_cspca As UAUADODB.Field
			Get
				Return _CodigoDemResultadoDRE_cspca
			End Get

			Set(Value As UAUADODB.Field)
				_CodigoDemResultadoDRE_cspca = value
			End Set
		End Property

		Private _CodigoDemAdicoesIRPJ_cspca As UAUADODB.Field

		Public Property CodigoDemAdicoesIRPJ_cspca As UAUADODB.Field
			Get
				Return _CodigoDemAdicoesIRPJ_cspca
			End Get

			Set(Value As UAUADODB.Field)
				_CodigoDemAdicoesIRPJ_cspca = value
			End Set
		End Property

		Private _ParteDemAdicoesIRPJ_cspca As UAUADODB.Field

		Public Property ParteDemAdicoesIRPJ_cspca As UAUADODB.Field
			Get
				Return _ParteDemAdicoesIRPJ_cspca
			End Get

			Set(Value As UAUADODB.Field)
				_ParteDemAdicoesIRPJ_cspca = value
			End Set
		End Property

		Private _CodigoDemExclusoesIRPJ_cspca As UAUADODB.Field

		Public Property CodigoDemExclusoesIRPJ_cspca As UAUADODB.Field
			Get
				Return _CodigoDemExclusoesIRPJ_cspca
			End Get

			Set(Value As UAUADODB.Field)
				_CodigoDemExclusoesIRPJ_cspca = value
			End Set
		End Property

		Private _ParteDemExclusoesIRPJ_cspca As UAUADODB.Field

		Public Property ParteDemExclusoesIRPJ_cspca As UAUADODB.Field
			Get
				Return _ParteDemExclusoesIRPJ_cspca
			End Get

			Set(Value As UAUADODB.Field)
				_ParteDemExclusoesIRPJ_cspca = value
			End Set
		End Property

		Private _CodigoDemAdicoesCSLL_cspca As UAUADODB.Field

		Public Property CodigoDemAdicoesCSLL_cspca As UAUADODB.Field
			Get
				Return _CodigoDemAdicoesCSLL_cspca
			End Get

			Set(Value As UAUADODB.Field)
				_CodigoDemAdicoesCSLL_cspca = value
			End Set
		End Property

		Private _ParteDemAdicoesCSLL_cspca As UAUADODB.Field

		Public Property ParteDemAdicoesCSLL_cspca As UAUADODB.Field
			Get
				Return _ParteDemAdicoesCSLL_cspca
			End Get

			Set(Value As UAUADODB.Field)
				_ParteDemAdicoesCSLL_cspca = value
			End Set
		End Property

		Private _CodigoDemExclusoesCSLL_cspca As UAUADODB.Field

		Public Property CodigoDemExclusoesCSLL_cspca As UAUADODB.Field
			Get
				Return _CodigoDemExclusoesCSLL_cspca
			End Get

			Set(Value As UAUADODB.Field)
				_CodigoDemExclusoesCSLL_cspca = value
			End Set
		End Property

		Private _ParteDemExclusoesCSLL_cspca As UAUADODB.Field

		Public Property ParteDemExclusoesCSLL_cspca As UAUADODB.Field
			Get
				Return _ParteDemExclusoesCSLL_cspca
			End Get

			Set(Value As UAUADODB.Field)
				_ParteDemExclusoesCSLL_cspca = value
			End Set
		End Property

		Private _CodigoDemCreditoIRRF_cspca As UAUADODB.Field

		Public Property CodigoDemCreditoIRRF_cspca As UAUADODB.Field
			Get
				Return _CodigoDemCreditoIRRF_cspca
			End Get

			Set(Value As UAUADODB.Field)
				_CodigoDemCreditoIRRF_cspca = value
			End Set
		End Property

		Private _ParteDemCreditoIRRF_cspca As UAUADODB.Field

		Public Property ParteDemCreditoIRRF_cspca As UAUADODB.Field
			Get
				Return _ParteDemCreditoIRRF_cspca
			End Get

			Set(Value As UAUADODB.Field)
				_ParteDemCreditoIRRF_cspca = value
			End Set
		End Property

		Private _CodigoDemCreditoCSLL_cspca As UAUADODB.Field

		Public Property CodigoDemCreditoCSLL_cspca As UAUADODB.Field
			Get
				Return _CodigoDemCreditoCSLL_cspca
			End Get

			Set(Value As UAUADODB.Field)
				_CodigoDemCreditoCSLL_cspca = value
			End Set
		End Property

		Private _ParteDemCreditoCSLL_cspca As UAUADODB.Field

		Public Property ParteDemCreditoCSLL_cspca As UAUADODB.Field
			Get
				Return _ParteDemCreditoCSLL_cspca
			End Get

			Set(Value As UAUADODB.Field)
				_ParteDemCreditoCSLL_cspca = value
			End Set
		End Property

		Private _ValorInicialPrejuizo_cspca As UAUADODB.Field

		Public Property ValorInicialPrejuizo_cspca As UAUADODB.Field
			Get
				Return _ValorInicialPrejuizo_cspca
			End Get

			Set(Value As UAUADODB.Field)
				_ValorInicialPrejuizo_cspca = value
			End Set
		End Property

		Private _PorcUtiliizacaoPrejuizoAcumulado_cspca As UAUADODB.Field

		Public Property PorcUtiliizacaoPrejuizoAcumulado_cspca As UAUADODB.Field
			Get
				Return _PorcUtiliizacaoPrejuizoAcumulado_cspca
			End Get

			Set(Value As UAUADODB.Field)
				_PorcUtiliizacaoPrejuizoAcumulado_cspca = value
			End Set
		End Property

	End Class

	''' <summary>
	''' Wraps one JoinParameter taken from JoinsProxy and adds typed access to join conditions on
	''' this table's columns. The conditions live in the JoinParameter's JoinConditions dictionary,
	''' so every JoinClause built over the same JoinParameter sees the same conditions.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause
					
	
		Public Sub New(ByVal JParameter As JoinParameter)
			' Stores the JoinParameter, and every member of this JoinClause works on it.
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' TearOff is bound to the JoinParameter, not to this JoinClause, and is created once per
		''' JoinClause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter
	
		''' <summary>
		''' Adds a result column from the joined table through the JoinParameter. ClearResultColumn
		''' below removes them all the same way.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Protected, so only JoinClause and classes derived from it can reset the conditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' Clears the stored conditions and sets the conditions cached in this
			' JoinClause's fields back to Nothing.
			Me._joinparameter.JoinConditions.Clear()
			' The cached fields have to be cleared along with the dictionary. A cached _J field
			' left set would keep returning a condition that is no longer in JoinConditions.
			Me._NumCspc_cspca_J = Nothing
			Me._CodigoDemResultadoDRE_cspca_J = Nothing
			Me._CodigoDemAdicoesIRPJ_cspca_J = Nothing
			Me._ParteDemAdicoesIRPJ_cspca_J = Nothing
			Me._CodigoDemExclusoesIRPJ_cspca_J = Nothing
			Me._ParteDemExclusoesIRPJ_cspca_J = Nothing
			Me._CodigoDemAdicoesCSLL_cspca_J = Nothing
			Me._ParteDemAdicoesCSLL_cspca_J = Nothing
			Me._CodigoDemExclusoesCSLL_cspca_J = Nothing
			Me._ParteDemExclusoesCSLL_cspca_J = Nothing
			Me._CodigoDemCreditoIRRF_cspca_J = Nothing
			Me._ParteDemCreditoIRRF_cspca_J = Nothing
			Me._CodigoDemCreditoCSLL_cspca_J = Nothing
			Me._ParteDemCreditoCSLL_cspca_J = Nothing
			Me._ValorInicialPrejuizo_cspca_J = Nothing
			Me._PorcUtiliizacaoPrejuizoAcumulado_cspca_J = Nothing
		End Sub
			
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.EQUAL) As JoinCondition
			Dim Condition As JoinCondition
			Dim Key As String
			
			If FromJoinClause Is Nothing Then
				' Without a source clause the key is the bare column name, so
				' @ParteDemAdicoesIRPJ_cspca becomes ParteDemAdicoesIRPJ_cspca. This is the same
				' form of key the TearOff properties check.
				Key = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause the key is qualified by that clause's JoinedAlias. The same
				' column joined from two aliases therefore gives two distinct conditions.
				Key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
			
			' When the key already exists, the stored condition is returned as it is and the
			' Operand argument is ignored. A second call with a different operand does not change
			' the first condition.
			If Me._joinparameter.JoinConditions.ContainsKey(Key) Then
				Condition = Me._joinparameter.JoinConditions(Key)
			Else
				' New conditions here get an empty third argument and Nothing for the last two,
				' where the TearOff properties pass the table name as the last argument.
				Condition = New JoinCondition(Key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(Condition)
			End If
			
			' The returned condition is the one held in JoinConditions, whether it is new or
			' already existed.
			Return Condition
		End Function

		Public ReadOnly Property NumCspc_cspca() As JoinCondition
			Get
				' Cached per JoinClause. JoinsProxy builds a new JoinClause on each lookup, so
				' this cache lasts only while the caller keeps the same JoinClause, whereas the
				' condition itself persists in JoinConditions.
				If _NumCspc_cspca_J Is Nothing Then
					_NumCspc_cspca_J = TearOff.NumCspc_cspca
				End If
				Return _NumCspc_cspca_J
			End Get
		End Property

		Public ReadOnly Property CodigoDemResultadoDRE_cspca() As JoinCondition
			Get
				If _CodigoDemResultadoDRE_cspca_J Is Nothing Then
					_CodigoDemResultadoDRE_cspca_J = TearOff.CodigoDemResultadoDRE_cspca
				End If
				Return _CodigoDemResultadoDRE_cspca_J
			End Get
		End Property

		Public ReadOnly Property CodigoDemAdicoesIRPJ_cspca() As JoinCondition
			Get
				If _CodigoDemAdicoesIRPJ_cspca_J Is Nothing Then
					_CodigoDemAdicoesIRPJ_cspca_J = TearOff.CodigoDemAdicoesIRPJ_cspca
				End If
				Return _CodigoDemAdicoesIRPJ_cspca_J
			End Get
		End Property

		Public ReadOnly Property ParteDemAdicoesIRPJ_cspca() As JoinCondition
			Get
				If _ParteDemAdicoesIRPJ_cspca_J Is Nothing Then
					_ParteDemAdicoesIRPJ_cspca_J = TearOff.ParteDemAdicoesIRPJ_cspca
				End If
				Return _ParteDemAdicoesIRPJ_cspca_J
			End Get
		End Property

		Public ReadOnly Property CodigoDemExclusoesIRPJ_cspca() As JoinCondition
			Get
				If _CodigoDemExclusoesIRPJ_cspca_J Is Nothing Then
					_CodigoDemExclusoesIRPJ_cspca_J = TearOff.CodigoDemExclusoesIRPJ_cspca
				End If
				Return _CodigoDemExclusoesIRPJ_cspca_J
			End Get
		End Property

		Public ReadOnly Property ParteDemExclusoesIRPJ_cspca() As JoinCondition
			Get
				If _ParteDemExclusoesIRPJ_cspca_J Is Nothing Then
					_ParteDemExclusoesIRPJ_cspca_J = TearOff.ParteDemExclusoesIRPJ_cspca
				End If
				Return _ParteDemExclusoesIRPJ_cspca_J
			End Get
		End Property

		Public ReadOnly Property CodigoDemAdicoesCSLL_cspca() As JoinCondition
			Get
				If _CodigoDemAdicoesCSLL_cspca_J Is Nothing Then
					_CodigoDemAdicoesCSLL_cspca_J = TearOff.CodigoDemAdicoesCSLL_cspca
				End If
				Return _CodigoDemAdicoesCSLL_cspca_J
			End Get
		End Property

		Public ReadOnly Property ParteDemAdicoesCSLL_cspca() As JoinCondition
			Get
				If _ParteDemAdicoesCSLL_cspca_J Is Nothing Then
					_ParteDemAdicoesCSLL_cspca_J = TearOff.ParteDemAdicoesCSLL_cspca
				End If
				Return _ParteDemAdicoesCSLL_cspca_J
			End Get
		End Property

		Public ReadOnly Property CodigoDemExclusoesCSLL_cspca() As JoinCondition
			Get
				If _CodigoDemExclusoesCSLL_cspca_J Is Nothing Then
					_CodigoDemExclusoesCSLL_cspca_J = TearOff.CodigoDemExclusoesCSLL_cspca
				End If
				Return _CodigoDemExclusoesCSLL_cspca_J
			End Get
		End Property

		Public ReadOnly Property ParteDemExclusoesCSLL_cspca() As JoinCondition
			Get
				If _ParteDemExclusoesCSLL_cspca_J Is Nothing Then
					_ParteDemExclusoesCSLL_cspca_J = TearOff.ParteDemExclusoesCSLL_cspca
				End If
				Return _ParteDemExclusoesCSLL_cspca_J
			End Get
		End Property

		Public ReadOnly Property CodigoDemCreditoIRRF_cspca() As JoinCondition
			Get
				If _CodigoDemCreditoIRRF_cspca_J Is Nothing Then
					_CodigoDemCreditoIRRF_cspca_J = TearOff.CodigoDemCreditoIRRF_cspca
				End If
				Return _CodigoDemCreditoIRRF_cspca_J
			End Get
		End Property

		Public ReadOnly Property ParteDemCreditoIRRF_cspca() As JoinCondition
			Get
				If _ParteDemCreditoIRRF_cspca_J Is Nothing Then
					_ParteDemCreditoIRRF_cspca_J = TearOff.ParteDemCreditoIRRF_cspca
				End If
				Return _ParteDemCreditoIRRF_cspca_J
			End Get
		End Property

		Public ReadOnly Property CodigoDemCreditoCSLL_cspca() As JoinCondition
			Get
				If _CodigoDemCreditoCSLL_cspca_J Is Nothing Then
					_CodigoDemCreditoCSLL_cspca_J = TearOff.CodigoDemCreditoCSLL_cspca
				End If
				Return _CodigoDemCreditoCSLL_cspca_J
			End Get
		End Property

		Public ReadOnly Property ParteDemCreditoCSLL_cspca() As JoinCondition
			Get
				If _ParteDemCreditoCSLL_cspca_J Is Nothing Then
					_ParteDemCreditoCSLL_cspca_J = TearOff.ParteDemCreditoCSLL_cspca
				End If
				Return _ParteDemCreditoCSLL_cspca_J
			End Get
		End Property

		Public ReadOnly Property ValorInicialPrejuizo_cspca() As JoinCondition
			Get
				If _ValorInicialPrejuizo_cspca_J Is Nothing Then
					_ValorInicialPrejuizo_cspca_J = TearOff.ValorInicialPrejuizo_cspca
				End If
				Return _ValorInicialPrejuizo_cspca_J
			End Get
		End Property

		''' <summary>
		''' Last of the cached properties. ClearJoinConditions resets all 16 caches, this one
		''' included.
		''' </summary>
		Public ReadOnly Property PorcUtiliizacaoPrejuizoAcumulado_cspca() As JoinCondition
			Get
				If _PorcUtiliizacaoPrejuizoAcumulado_cspca_J Is Nothing Then
					_PorcUtiliizacaoPrejuizoAcumulado_cspca_J = TearOff.PorcUtiliizacaoPrejuizoAcumulado_cspca
				End If
				Return _PorcUtiliizacaoPrejuizoAcumulado_cspca_J
			End Get
		End Property

		''' <summary>
		''' The wrapped JoinParameter, which owns the JoinConditions dictionary and the result
		''' columns.
		''' </summary>
		Private _joinparameter As JoinParameter

																
		''' <summary>
		''' Per-column cache of conditions already fetched through TearOff, cleared by
		''' ClearJoinConditions.
		''' </summary>
		Private _NumCspc_cspca_J As JoinCondition = Nothing
		Private _CodigoDemResultadoDRE_cspca_J As JoinCondition = Nothing
		Private _CodigoDemAdicoesIRPJ_cspca_J As JoinCondition = Nothing
		Private _ParteDemAdicoesIRPJ_cspca_J As JoinCondition = Nothing
		Private _CodigoDemExclusoesIRPJ_cspca_J As JoinCondition = Nothing
		Private _ParteDemExclusoesIRPJ_cspca_J As JoinCondition = Nothing
		Private _CodigoDemAdicoesCSLL_cspca_J As JoinCondition = Nothing
		Private _ParteDemAdicoesCSLL_cspca_J As JoinCondition = Nothing
		Private _CodigoDemExclusoesCSLL_cspca_J As JoinCondition = Nothing
		Private _ParteDemExclusoesCSLL_cspca_J As JoinCondition = Nothing
		Private _CodigoDemCreditoIRRF_cspca_J As JoinCondition = Nothing
		Private _ParteDemCreditoIRRF_cspca_J As JoinCondition = Nothing
		Private _CodigoDemCreditoCSLL_cspca_J As JoinCondition = Nothing
		Private _ParteDemCreditoCSLL_cspca_J As JoinCondition = Nothing
		Private _ValorInicialPrejuizo_cspca_J As JoinCondition = Nothing
		Private _PorcUtiliizacaoPrejuizoAcumulado_cspca_J As JoinCondition = Nothing

		''' <summary>
		''' Unlike the where and aggregate tear-offs, these getters look the column up first.
		''' Repeated reads return the same condition instead of adding another.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter 

			''' <summary>
			''' Holds the JoinParameter itself, so lookups go straight to its JoinConditions.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property NumCspc_cspca() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' Lookups use the bare ColumnNames string, the same form of key
					' AddJoinCondition checks when no FromJoinClause is given.
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCspc_cspca)) Then
						where = Me._clause.JoinConditions(ColumnNames.NumCspc_cspca)
					Else
						' A new condition uses operand EQUAL and carries the table name as its
						' last argument before it is added to the JoinParameter.
						where = New JoinCondition(ColumnNames.NumCspc_cspca, Parameters.NumCspc_cspca, "", WhereParameter.Operand.EQUAL, False, Nothing, "ConfigSPEDPisCofinsApuracaoLucroReal")
						Me._clause.AddJoinCondition(where)
					End If										

					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoDemResultadoDRE_cspca() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoDemResultadoDRE_cspca)) Then
						where = Me._clause.JoinConditions(ColumnNames.CodigoDemResultadoDRE_cspca)
					Else
						where = New JoinCondition(ColumnNames.CodigoDemResultadoDRE_cspca, Parameters.CodigoDemResultadoDRE_cspca, "", WhereParameter.Operand.EQUAL, False, Nothing, "ConfigSPEDPisCofinsApuracaoLucroReal")
						Me._clause.AddJoinCondition(where)
					End If										

					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoDemAdicoesIRPJ_cspca() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoDemAdicoesIRPJ_cspca)) Then
						where = Me._clause.JoinConditions(ColumnNames.CodigoDemAdicoesIRPJ_cspca)
					Else
						where = New JoinCondition(ColumnNames.CodigoDemAdicoesIRPJ_cspca, Parameters.CodigoDemAdicoesIRPJ_cspca, "", WhereParameter.Operand.EQUAL, False, Nothing, "ConfigSPEDPisCofinsApuracaoLucroReal")
						Me._clause.AddJoinCondition(where)
					End If										

					Return where
				End Get
			End Property

			Public ReadOnly Property ParteDemAdicoesIRPJ_cspca() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ParteDemAdicoesIRPJ_cspca)) Then
						where = Me._clause.JoinConditions(ColumnNames.ParteDemAdicoesIRPJ_cspca)
					Else
						where = New JoinCondition(ColumnNames.ParteDemAdicoesIRPJ_cspca, Parameters.ParteDemAdicoesIRPJ_cspca, "", WhereParameter.Operand.EQUAL, False, Nothing, "ConfigSPEDPisCofinsApuracaoLucroReal")
						Me._clause.AddJoinCondition(where)
					End If										

					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoDemExclusoesIRPJ_cspca() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoDemExclusoesIRPJ_cspca)) Then
						where = Me._clause.JoinConditions(ColumnNames.CodigoDemExclusoesIRPJ_cspca)
					Else
						where = New JoinCondition(ColumnNames.CodigoDemExclusoesIRPJ_cspca, Parameters.CodigoDemExclusoesIRPJ_cspca, "", WhereParameter.Operand.EQUAL, False, Nothing, "ConfigSPEDPisCofinsApuracaoLucroReal")
						Me._clause.AddJoinCondition(where)
					End If										

					Return where
				End Get
			End Property

			Public ReadOnly Property ParteDemExclusoesIRPJ_cspca() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ParteDemExclusoesIRPJ_cspca)) Then
						where = Me._clause.JoinConditions(ColumnNames.ParteDemExclusoesIRPJ_cspca)
					Else
						where = New JoinCondition(ColumnNames.ParteDemExclusoesIRPJ_cspca, Parameters.ParteDemExclusoesIRPJ_cspca, "", WhereParameter.Operand.EQUAL, False, Nothing, "ConfigSPEDPisCofinsApuracaoLucroReal")
						Me._clause.AddJoinCondition(where)
					End If										

					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoDemAdicoesCSLL_cspca() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoDemAdicoesCSLL_cspca)) Then
						where = Me._clause.JoinConditions(ColumnNames.CodigoDemAdicoesCSLL_cspca)
					Else
						where = New JoinCondition(ColumnNames.CodigoDemAdicoesCSLL_cspca, Parameters.CodigoDemAdicoesCSLL_cspca, "", WhereParameter.Operand.EQUAL, False, Nothing, "ConfigSPEDPisCofinsApuracaoLucroReal")
						Me._clause.AddJoinCondition(where)
					End If										

					Return where
				End Get
			End Property

			Public ReadOnly Property ParteDemAdicoesCSLL_cspca() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ParteDemAdicoesCSLL_cspca)) Then
						where = Me._clause.JoinConditions(ColumnNames.ParteDemAdicoesCSLL_cspca)
					Else
						where = New JoinCondition(ColumnNames.ParteDemAdicoesCSLL_cspca, Parameters.ParteDemAdicoesCSLL_cspca, "", WhereParameter.Operand.EQUAL, False, Nothing, "ConfigSPEDPisCofinsApuracaoLucroReal")
						Me._clause.AddJoinCondition(where)
					End If										

					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoDemExclusoesCSLL_cspca() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoDemExclusoesCSLL_cspca)) Then
						where = Me._clause.JoinConditions(ColumnNames.CodigoDemExclusoesCSLL_cspca)
					Else
						where = New JoinCondition(ColumnNames.CodigoDemExclusoesCSLL_cspca, Parameters.CodigoDemExclusoesCSLL_cspca, "", WhereParameter.Operand.EQUAL, False, Nothing, "ConfigSPEDPisCofinsApuracaoLucroReal")
						Me._clause.AddJoinCondition(where)
					End If										

					Return where
				End Get
			End Property

			Public ReadOnly Property ParteDemExclusoesCSLL_cspca() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ParteDemExclusoesCSLL_cspca)) Then
						where = Me._clause.JoinConditions(ColumnNames.ParteDemExclusoesCSLL_cspca)
					Else
						where = New JoinCondition(ColumnNames.ParteDemExclusoesCSLL_cspca, Parameters.ParteDemExclusoesCSLL_cspca, "", WhereParameter.Operand.EQUAL, False, Nothing, "ConfigSPEDPisCofinsApuracaoLucroReal")
						Me._clause.AddJoinCondition(where)
					End If										

					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoDemCreditoIRRF_cspca() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoDemCreditoIRRF_cspca)) Then
						where = Me._clause.JoinConditions(ColumnNames.CodigoDemCreditoIRRF_cspca)
					Else
						where = New JoinCondition(ColumnNames.CodigoDemCreditoIRRF_cspca, Parameters.CodigoDemCreditoIRRF_cspca, "", WhereParameter.Operand.EQUAL, False, Nothing, "ConfigSPEDPisCofinsApuracaoLucroReal")
						Me._clause.AddJoinCondition(where)
					End If										

					Return where
				End Get
			End Property

			Public ReadOnly Property ParteDemCreditoIRRF_cspca() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ParteDemCreditoIRRF_cspca)) Then
						where = Me._clause.JoinConditions(ColumnNames.ParteDemCreditoIRRF_cspca)
					Else
						where = New JoinCondition(ColumnNames.ParteDemCreditoIRRF_cspca, Parameters.ParteDemCreditoIRRF_cspca, "", WhereParameter.Operand.EQUAL, False, Nothing, "ConfigSPEDPisCofinsApuracaoLucroReal")
						Me._clause.AddJoinCondition(where)
					End If										

					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoDemCreditoCSLL_cspca() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoDemCreditoCSLL_cspca)) Then
						where = Me._clause.JoinConditions(ColumnNames.CodigoDemCreditoCSLL_cspca)
					Else
						where = New JoinCondition(ColumnNames.CodigoDemCreditoCSLL_cspca, Parameters.CodigoDemCreditoCSLL_cspca, "", WhereParameter.Operand.EQUAL, False, Nothing, "ConfigSPEDPisCofinsApuracaoLucroReal")
						Me._clause.AddJoinCondition(where)
					End If										

					Return where
				End Get
			End Property

			Public ReadOnly Property ParteDemCreditoCSLL_cspca() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ParteDemCreditoCSLL_cspca)) Then
						where = Me._clause.JoinConditions(ColumnNames.ParteDemCreditoCSLL_cspca)
					Else
						where = New JoinCondition(ColumnNames.ParteDemCreditoCSLL_cspca, Parameters.ParteDemCreditoCSLL_cspca, "", WhereParameter.Operand.EQUAL, False, Nothing, "ConfigSPEDPisCofinsApuracaoLucroReal")
						Me._clause.AddJoinCondition(where)
					End If										

					Return where
				End Get
			End Property

			Public ReadOnly Property ValorInicialPrejuizo_cspca() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorInicialPrejuizo_cspca)) Then
						where = Me._clause.JoinConditions(ColumnNames.ValorInicialPrejuizo_cspca)
					Else
						where = New JoinCondition(ColumnNames.ValorInicialPrejuizo_cspca, Parameters.ValorInicialPrejuizo_cspca, "", WhereParameter.Operand.EQUAL, False, Nothing, "ConfigSPEDPisCofinsApuracaoLucroReal")
						Me._clause.AddJoinCondition(where)
					End If										

					Return where
				End Get
			End Property

			Public ReadOnly Property PorcUtiliizacaoPrejuizoAcumulado_cspca() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcUtiliizacaoPrejuizoAcumulado_cspca)) Then
						where = Me._clause.JoinConditions(ColumnNames.PorcUtiliizacaoPrejuizoAcumulado_cspca)
					Else
						where = New JoinCondition(ColumnNames.PorcUtiliizacaoPrejuizoAcumulado_cspca, Parameters.PorcUtiliizacaoPrejuizoAcumulado_cspca, "", WhereParameter.Operand.EQUAL, False, Nothing, "ConfigSPEDPisCofinsApuracaoLucroReal")
						' The condition is added to the JoinParameter right after it is created,
						' so the next read of this property finds it by key.
						Me._clause.AddJoinCondition(where)

					End If										

					Return where
				End Get
			End Property

			''' <summary>
			''' Set once, by the constructor, from the JoinClause's JoinParameter.
			''' </summary>
			Private _clause as JoinParameter
		End Class
	End Class

	''' <summary>
	''' List of join parameters, handed to Query.SetJoins by the Joins property. Its indexer wraps
	''' the entry for an alias in a new JoinClause.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy 
		Inherits ListJoinsParameter

		''' <summary>
		''' This is the default property, so proxy(alias) is the usual way to call it.
		''' </summary>
		Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				' An unknown alias returns Nothing instead of throwing, so callers must check the
				' result before using it.
				If (Me.Contains(JoinedAlias)) Then
					' Each read builds a new JoinClause. Its cached conditions are not kept
					' between lookups, but the conditions themselves stay in the underlying
					' JoinParameter.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
	
End Class
