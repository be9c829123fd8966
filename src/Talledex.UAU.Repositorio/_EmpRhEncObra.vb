' Maps the EmpRhEncObra table onto a row-cursor entity built on SqlClientEntity, where typed
' properties read and write the current row through the base GetField and typed Get/Set helpers,
' and string twins turn an empty string into a database null. Nested WhereClause, AggregateClause
' and JoinClause classes build query criteria by registering parameter objects on the base Query.
' Each of them caches one object per column until its reset or clear method drops the cache.
' Insert, update and delete commands are assembled from the shared Parameters factory, with
' Num_Enc as the only primary-key column. The info-based methods copy an EmpRhEncObraInfo into or
' out of the current row, and AddNew, Insert and Alter run ValidaDados before touching data.
Imports Talledex.UAU.DAL
Imports UAUADODB
''' <summary>
''' Abstract base for the table entity. QuerySource, set in the constructor, is the table name used
''' by the SQL text built in this class, so changing it in a subclass moves loads, inserts and
''' deletes to another table together.
''' </summary>
Public MustInherit Class _EmpRhEncObra
	Inherits SqlClientEntity
	
	''' <summary>
	''' One Field slot per column. Every typed property passes its slot together with the literal
	''' column name into GetField, so the slot and the name for a column must stay paired when
	''' columns are added or renamed.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Created on first read of the Where property and then reused, so conditions added through it
	''' stay on the same Query until WhereClauseReset is called.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on first read of the Aggregate property and then reused, in the same way as the
	''' where clause.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on first read of Joins, which also registers it with Query.SetJoins exactly once.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Lazily built by ColumnNamesCOM, so every caller of that method gets the same instance.
	''' </summary>
	Private ql As EmpRhEncObraColumnNames
	
	Public Sub New()
		' Every SQL string built in this class concatenates QuerySource, so this value must be set
		' before any load, insert or delete is attempted.
		Me.QuerySource = "EmpRhEncObra"
	End Sub
	
	''' <summary>
	''' Only delegates to the base. The overload taking an EmpRhEncObraInfo further down is the one
	''' that validates its input and copies values into the row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
    End Sub
	
	Public Function LoadAll() As Boolean
		' Loads every row with no filter. Unlike LoadByPrimaryKey and the insert and delete
		' commands, the table name here is not wrapped in brackets.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function
	
	''' <summary>
	''' Builds a parameterised single-row query. For Num_Enc 42, the text is the parameter
	''' declaration produced from criteria, then "SELECT * FROM [EmpRhEncObra] WHERE " and then the
	''' base primary-key condition, while criteria carries 42 under the Num_Enc parameter.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_Enc As Integer) As Boolean
		Dim criteria As New System.Collections.Specialized.ListDictionary()
		Dim where As String = ""
		' The criteria dictionary maps the Num_Enc parameter object to the caller's value, and it
		' is passed to LoadFromSql together with the text.
		criteria.Add(Parameters.Num_Enc, Num_Enc)
		' The declaration text is generated from the same criteria, so it always matches the
		' parameter that LoadFromSql receives.
		Dim parms As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(criteria)
		' At this point where is still empty, so the statement ends at "WHERE ". The key condition
		' is supplied on the next line and appended when the two strings are joined.
		parms += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
		where = MyBase.GetWherePrimaryKey
		' The declaration, the SELECT and the key condition are concatenated in that order. The
		' declaration must come first because it is prefixed ahead of the statement text.
		Return MyBase.LoadFromSql(parms + where, criteria)
	End Function
	
	''' <summary>
	''' Returns the cached COM-friendly column-name object. The first call creates it and later
	''' calls return the same instance.
	''' </summary>
	Public Function ColumnNamesCOM() As EmpRhEncObraColumnNames
		If ql Is Nothing Then
			ql = New EmpRhEncObraColumnNames()
		End If
		Return ql
	End Function
	
	#Region "Properties"
	''' <summary>
	''' Typed accessors for the current row. What a getter yields when the column is null is decided
	''' by the base Get helpers, so callers that must tell null from a value check IsColumnNull or
	''' use the s_ string twin.
	''' </summary>
	Public Overridable Property Num_Enc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_Enc, "Num_Enc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_Enc, "Num_Enc"), Value)
		End Set
	End Property
	
	Public Overridable Property EmpProcLot_Enc() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpProcLot_Enc, "EmpProcLot_Enc"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpProcLot_Enc, "EmpProcLot_Enc"), Value)
		End Set
	End Property
	
	''' <summary>
	''' ValidaDadosNotNull rejects an info whose ObraProcLot_Enc is Nothing. Its Parameters entry
	''' declares it as VarChar with size 5.
	''' </summary>
	Public Overridable Property ObraProcLot_Enc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraProcLot_Enc, "ObraProcLot_Enc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraProcLot_Enc, "ObraProcLot_Enc"), Value)
		End Set
	End Property
	
	Public Overridable Property EmpMesFech_Enc() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpMesFech_Enc, "EmpMesFech_Enc"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpMesFech_Enc, "EmpMesFech_Enc"), Value)
		End Set
	End Property
	
	''' <summary>
	''' AddNew and GetInfoData treat this column as nullable and check IsColumnNull before copying
	''' it in either direction.
	''' </summary>
	Public Overridable Property DataFolhaMesFech_Enc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataFolhaMesFech_Enc, "DataFolhaMesFech_Enc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataFolhaMesFech_Enc, "DataFolhaMesFech_Enc"), Value)
		End Set
	End Property
	
	Public Overridable Property TipoEnc_Enc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoEnc_Enc, "TipoEnc_Enc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoEnc_Enc, "TipoEnc_Enc"), Value)
		End Set
	End Property
	
	Public Overridable Property TipoFolha_Enc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoFolha_Enc, "TipoFolha_Enc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoFolha_Enc, "TipoFolha_Enc"), Value)
		End Set
	End Property
	
	Public Overridable Property TipoObra_Enc() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.TipoObra_Enc, "TipoObra_Enc"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.TipoObra_Enc, "TipoObra_Enc"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Its parameter is declared through the DataTypeEnum.adDouble overload rather than a
	''' SqlDbType, as is ValorAPagar_Enc.
	''' </summary>
	Public Overridable Property ValorTotal_Enc() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorTotal_Enc, "ValorTotal_Enc"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorTotal_Enc, "ValorTotal_Enc"), Value)
		End Set
	End Property
	
	Public Overridable Property ValorAPagar_Enc() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorAPagar_Enc, "ValorAPagar_Enc"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorAPagar_Enc, "ValorAPagar_Enc"), Value)
		End Set
	End Property
	
	Public Overridable Property NumProc_Enc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_Enc, "NumProc_Enc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumProc_Enc, "NumProc_Enc"), Value)
		End Set
	End Property
	
	Public Overridable Property DataCad_Enc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Enc, "DataCad_Enc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Enc, "DataCad_Enc"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Nullable in the info copy logic. Its parameter is declared as VarChar with size 8, the same
	''' as UsrExclusao_Enc.
	''' </summary>
	Public Overridable Property UsrCad_Enc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_Enc, "UsrCad_Enc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_Enc, "UsrCad_Enc"), Value)
		End Set
	End Property
	
	''' <summary>
	''' AddNew and GetInfoData copy this value without a null check, unlike the DataExclusao_Enc and
	''' UsrExclusao_Enc columns that follow it.
	''' </summary>
	Public Overridable Property Excluido_Enc() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Excluido_Enc, "Excluido_Enc"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.Excluido_Enc, "Excluido_Enc"), Value)
		End Set
	End Property
	
	Public Overridable Property DataExclusao_Enc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataExclusao_Enc, "DataExclusao_Enc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataExclusao_Enc, "DataExclusao_Enc"), Value)
		End Set
	End Property
	
	Public Overridable Property UsrExclusao_Enc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrExclusao_Enc, "UsrExclusao_Enc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrExclusao_Enc, "UsrExclusao_Enc"), Value)
		End Set
	End Property
	
	Public Overridable Property EmpPagadora_Enc() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpPagadora_Enc, "EmpPagadora_Enc"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpPagadora_Enc, "EmpPagadora_Enc"), Value)
		End Set
	End Property
	
	Public Overridable Property ObraPagadora_Enc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraPagadora_Enc, "ObraPagadora_Enc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraPagadora_Enc, "ObraPagadora_Enc"), Value)
		End Set
	End Property
	
	''' <summary>
	''' Required to be non-Nothing on the info by ValidaDadosNotNull. Its parameter is declared as
	''' VarChar with size 14.
	''' </summary>
	Public Overridable Property Ident_Enc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Ident_Enc, "Ident_Enc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Ident_Enc, "Ident_Enc"), Value)
		End Set
	End Property
	#End Region
	
	#Region "String Properties"
	''' <summary>
	''' Every s_ property follows one rule. The getter returns String.Empty for a null column and
	''' otherwise the base text form. The setter turns String.Empty into a null and parses anything
	''' else through the typed property. For example, s_Num_Enc = "15" stores 15 through Num_Enc,
	''' and s_Num_Enc = "" nulls the column.
	''' </summary>
	Public Overridable Property s_Num_Enc() As String
		Get
			If MyBase.IsColumnNull("Num_Enc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_Enc, "Num_Enc"))
			End If
		End Get
		Set(ByVal Value As String)
			' In Visual Basic, Nothing compares equal to String.Empty with =, so assigning Nothing
			' also nulls the column instead of reaching the parser.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Num_Enc")
			Else
				' The parsed value is routed through Me.Num_Enc rather than a base setter, so a
				' subclass override of the typed property also sees values set as text.
				Me.Num_Enc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_EmpProcLot_Enc() As String
		Get
			If MyBase.IsColumnNull("EmpProcLot_Enc") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpProcLot_Enc, "EmpProcLot_Enc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("EmpProcLot_Enc")
			Else
				Me.EmpProcLot_Enc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' For a text column this means an empty string written through s_ObraProcLot_Enc becomes a
	''' null rather than an empty value. ValidaDadosNotNull only checks the info object, not this
	''' row, so the null is not caught there.
	''' </summary>
	Public Overridable Property s_ObraProcLot_Enc() As String
		Get
			If MyBase.IsColumnNull("ObraProcLot_Enc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraProcLot_Enc, "ObraProcLot_Enc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ObraProcLot_Enc")
			Else
				Me.ObraProcLot_Enc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_EmpMesFech_Enc() As String
		Get
			If MyBase.IsColumnNull("EmpMesFech_Enc") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpMesFech_Enc, "EmpMesFech_Enc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("EmpMesFech_Enc")
			Else
				Me.EmpMesFech_Enc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Parsing and formatting of the date text are left to the base DateTime helpers, so the
	''' accepted format is whatever they use.
	''' </summary>
	Public Overridable Property s_DataFolhaMesFech_Enc() As String
		Get
			If MyBase.IsColumnNull("DataFolhaMesFech_Enc") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFolhaMesFech_Enc, "DataFolhaMesFech_Enc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataFolhaMesFech_Enc")
			Else
				Me.DataFolhaMesFech_Enc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_TipoEnc_Enc() As String
		Get
			If MyBase.IsColumnNull("TipoEnc_Enc") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoEnc_Enc, "TipoEnc_Enc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoEnc_Enc")
			Else
				Me.TipoEnc_Enc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_TipoFolha_Enc() As String
		Get
			If MyBase.IsColumnNull("TipoFolha_Enc") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoFolha_Enc, "TipoFolha_Enc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoFolha_Enc")
			Else
				Me.TipoFolha_Enc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Boolean text goes through the base GetBooleanAsString and SetBooleanAsString helpers in both
	''' directions.
	''' </summary>
	Public Overridable Property s_TipoObra_Enc() As String
		Get
			If MyBase.IsColumnNull("TipoObra_Enc") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TipoObra_Enc, "TipoObra_Enc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoObra_Enc")
			Else
				Me.TipoObra_Enc = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_ValorTotal_Enc() As String
		Get
			If MyBase.IsColumnNull("ValorTotal_Enc") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTotal_Enc, "ValorTotal_Enc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ValorTotal_Enc")
			Else
				Me.ValorTotal_Enc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_ValorAPagar_Enc() As String
		Get
			If MyBase.IsColumnNull("ValorAPagar_Enc") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorAPagar_Enc, "ValorAPagar_Enc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ValorAPagar_Enc")
			Else
				Me.ValorAPagar_Enc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_NumProc_Enc() As String
		Get
			If MyBase.IsColumnNull("NumProc_Enc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_Enc, "NumProc_Enc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumProc_Enc")
			Else
				Me.NumProc_Enc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_DataCad_Enc() As String
		Get
			If MyBase.IsColumnNull("DataCad_Enc") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_Enc, "DataCad_Enc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataCad_Enc")
			Else
				Me.DataCad_Enc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_UsrCad_Enc() As String
		Get
			If MyBase.IsColumnNull("UsrCad_Enc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_Enc, "UsrCad_Enc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrCad_Enc")
			Else
				Me.UsrCad_Enc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Excluido_Enc() As String
		Get
			If MyBase.IsColumnNull("Excluido_Enc") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Excluido_Enc, "Excluido_Enc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Excluido_Enc")
			Else
				Me.Excluido_Enc = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_DataExclusao_Enc() As String
		Get
			If MyBase.IsColumnNull("DataExclusao_Enc") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataExclusao_Enc, "DataExclusao_Enc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataExclusao_Enc")
			Else
				Me.DataExclusao_Enc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_UsrExclusao_Enc() As String
		Get
			If MyBase.IsColumnNull("UsrExclusao_Enc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrExclusao_Enc, "UsrExclusao_Enc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrExclusao_Enc")
			Else
				Me.UsrExclusao_Enc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_EmpPagadora_Enc() As String
		Get
			If MyBase.IsColumnNull("EmpPagadora_Enc") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpPagadora_Enc, "EmpPagadora_Enc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("EmpPagadora_Enc")
			Else
				Me.EmpPagadora_Enc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_ObraPagadora_Enc() As String
		Get
			If MyBase.IsColumnNull("ObraPagadora_Enc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraPagadora_Enc, "ObraPagadora_Enc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ObraPagadora_Enc")
			Else
				Me.ObraPagadora_Enc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Ident_Enc() As String
		Get
			If MyBase.IsColumnNull("Ident_Enc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Ident_Enc, "Ident_Enc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Ident_Enc")
			Else
				Me.Ident_Enc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	#End Region
	
	''' <summary>
	''' Instance-property form of the column names, marked ComClass so COM clients can read them.
	''' ColumnNames below holds the same strings as constants and is hidden from COM. The two lists
	''' must be kept identical.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class EmpRhEncObraColumnNames
		
		Public ReadOnly Property Num_Enc() As String
			Get
				Return "Num_Enc"
			End Get
		End Property
		
		Public ReadOnly Property EmpProcLot_Enc() As String
			Get
				Return "EmpProcLot_Enc"
			End Get
		End Property
		
		Public ReadOnly Property ObraProcLot_Enc() As String
			Get
				Return "ObraProcLot_Enc"
			End Get
		End Property
		
		Public ReadOnly Property EmpMesFech_Enc() As String
			Get
				Return "EmpMesFech_Enc"
			End Get
		End Property
		
		Public ReadOnly Property DataFolhaMesFech_Enc() As String
			Get
				Return "DataFolhaMesFech_Enc"
			End Get
		End Property
		
		Public ReadOnly Property TipoEnc_Enc() As String
			Get
				Return "TipoEnc_Enc"
			End Get
		End Property
		
		Public ReadOnly Property TipoFolha_Enc() As String
			Get
				Return "TipoFolha_Enc"
			End Get
		End Property
		
		Public ReadOnly Property TipoObra_Enc() As String
			Get
				Return "TipoObra_Enc"
			End Get
		End Property
		
		Public ReadOnly Property ValorTotal_Enc() As String
			Get
				Return "ValorTotal_Enc"
			End Get
		End Property
		
		Public ReadOnly Property ValorAPagar_Enc() As String
			Get
				Return "ValorAPagar_Enc"
			End Get
		End Property
		
		Public ReadOnly Property NumProc_Enc() As String
			Get
				Return "NumProc_Enc"
			End Get
		End Property
		
		Public ReadOnly Property DataCad_Enc() As String
			Get
				Return "DataCad_Enc"
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_Enc() As String
			Get
				Return "UsrCad_Enc"
			End Get
		End Property
		
		Public ReadOnly Property Excluido_Enc() As String
			Get
				Return "Excluido_Enc"
			End Get
		End Property
		
		Public ReadOnly Property DataExclusao_Enc() As String
			Get
				Return "DataExclusao_Enc"
			End Get
		End Property
		
		Public ReadOnly Property UsrExclusao_Enc() As String
			Get
				Return "UsrExclusao_Enc"
			End Get
		End Property
		
		Public ReadOnly Property EmpPagadora_Enc() As String
			Get
				Return "EmpPagadora_Enc"
			End Get
		End Property
		
		Public ReadOnly Property ObraPagadora_Enc() As String
			Get
				Return "ObraPagadora_Enc"
			End Get
		End Property
		
		Public ReadOnly Property Ident_Enc() As String
			Get
				Return "Ident_Enc"
			End Get
		End Property
	End Class
	
	#Region "EmpRhEncObra Column Names"
	''' <summary>
	''' Column-name constants used by the where, aggregate and join tear-offs. They duplicate the
	''' literal names passed to GetField and IsColumnNull elsewhere in the class, so a rename has to
	''' be made in every place.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		
		Public Const Num_Enc As String = "Num_Enc"
		Public Const EmpProcLot_Enc As String = "EmpProcLot_Enc"
		Public Const ObraProcLot_Enc As String = "ObraProcLot_Enc"
		Public Const EmpMesFech_Enc As String = "EmpMesFech_Enc"
		Public Const DataFolhaMesFech_Enc As String = "DataFolhaMesFech_Enc"
		Public Const TipoEnc_Enc As String = "TipoEnc_Enc"
		Public Const TipoFolha_Enc As String = "TipoFolha_Enc"
		Public Const TipoObra_Enc As String = "TipoObra_Enc"
		Public Const ValorTotal_Enc As String = "ValorTotal_Enc"
		Public Const ValorAPagar_Enc As String = "ValorAPagar_Enc"
		Public Const NumProc_Enc As String = "NumProc_Enc"
		Public Const DataCad_Enc As String = "DataCad_Enc"
		Public Const UsrCad_Enc As String = "UsrCad_Enc"
		Public Const Excluido_Enc As String = "Excluido_Enc"
		Public Const DataExclusao_Enc As String = "DataExclusao_Enc"
		Public Const UsrExclusao_Enc As String = "UsrExclusao_Enc"
		Public Const EmpPagadora_Enc As String = "EmpPagadora_Enc"
		Public Const ObraPagadora_Enc As String = "ObraPagadora_Enc"
		Public Const Ident_Enc As String = "Ident_Enc"
	End Class
	#End Region	
	
	''' <summary>
	''' Private holder of the per-column Field slots. Its properties are plain get and set pairs,
	''' with no logic beyond storing the reference handed to them.
	''' </summary>
	Private Class MyFields
		Private _Num_Enc As UAUADODB.Field
		Private _EmpProcLot_Enc As UAUADODB.Field
		Private _ObraProcLot_Enc As UAUADODB.Field
		Private _EmpMesFech_Enc As UAUADODB.Field
		Private _DataFolhaMesFech_Enc As UAUADODB.Field
		Private _TipoEnc_Enc As UAUADODB.Field
		Private _TipoFolha_Enc As UAUADODB.Field
		Private _TipoObra_Enc As UAUADODB.Field
		Private _ValorTotal_Enc As UAUADODB.Field
		Private _ValorAPagar_Enc As UAUADODB.Field
		Private _NumProc_Enc As UAUADODB.Field
		Private _DataCad_Enc As UAUADODB.Field
		Private _UsrCad_Enc As UAUADODB.Field
		Private _Excluido_Enc As UAUADODB.Field
		Private _DataExclusao_Enc As UAUADODB.Field
		Private _UsrExclusao_Enc As UAUADODB.Field
		Private _EmpPagadora_Enc As UAUADODB.Field
		Private _ObraPagadora_Enc As UAUADODB.Field
		Private _Ident_Enc As UAUADODB.Field
		
		Public Property Num_Enc() As UAUADODB.Field
			Get
				Return _Num_Enc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Num_Enc = Value
			End Set
		End Property
		
		Public Property EmpProcLot_Enc() As UAUADODB.Field
			Get
				Return _EmpProcLot_Enc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_EmpProcLot_Enc = Value
			End Set
		End Property
		
		Public Property ObraProcLot_Enc() As UAUADODB.Field
			Get
				Return _ObraProcLot_Enc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ObraProcLot_Enc = Value
			End Set
		End Property
		
		Public Property EmpMesFech_Enc() As UAUADODB.Field
			Get
				Return _EmpMesFech_Enc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_EmpMesFech_Enc = Value
			End Set
		End Property
		
		Public Property DataFolhaMesFech_Enc() As UAUADODB.Field
			Get
				Return _DataFolhaMesFech_Enc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataFolhaMesFech_Enc = Value
			End Set
		End Property
		
		Public Property TipoEnc_Enc() As UAUADODB.Field
			Get
				Return _TipoEnc_Enc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TipoEnc_Enc = Value
			End Set
		End Property
		
		Public Property TipoFolha_Enc() As UAUADODB.Field
			Get
				Return _TipoFolha_Enc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TipoFolha_Enc = Value
			End Set
		End Property
		
		Public Property TipoObra_Enc() As UAUADODB.Field
			Get
				Return _TipoObra_Enc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TipoObra_Enc = Value
			End Set
		End Property
		
		Public Property ValorTotal_Enc() As UAUADODB.Field
			Get
				Return _ValorTotal_Enc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValorTotal_Enc = Value
			End Set
		End Property
		
		Public Property ValorAPagar_Enc() As UAUADODB.Field
			Get
				Return _ValorAPagar_Enc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValorAPagar_Enc = Value
			End Set
		End Property
		
		Public Property NumProc_Enc() As UAUADODB.Field
			Get
				Return _NumProc_Enc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumProc_Enc = Value
			End Set
		End Property
		
		Public Property DataCad_Enc() As UAUADODB.Field
			Get
				Return _DataCad_Enc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataCad_Enc = Value
			End Set
		End Property
		
		Public Property UsrCad_Enc() As UAUADODB.Field
			Get
				Return _UsrCad_Enc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrCad_Enc = Value
			End Set
		End Property
		
		Public Property Excluido_Enc() As UAUADODB.Field
			Get
				Return _Excluido_Enc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Excluido_Enc = Value
			End Set
		End Property
		
		Public Property DataExclusao_Enc() As UAUADODB.Field
			Get
				Return _DataExclusao_Enc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataExclusao_Enc = Value
			End Set
		End Property
		
		Public Property UsrExclusao_Enc() As UAUADODB.Field
			Get
				Return _UsrExclusao_Enc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrExclusao_Enc = Value
			End Set
		End Property
		
		Public Property EmpPagadora_Enc() As UAUADODB.Field
			Get
				Return _EmpPagadora_Enc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_EmpPagadora_Enc = Value
			End Set
		End Property
		
		Public Property ObraPagadora_Enc() As UAUADODB.Field
			Get
				Return _ObraPagadora_Enc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ObraPagadora_Enc = Value
			End Set
		End Property
		
		Public Property Ident_Enc() As UAUADODB.Field
			Get
				Return _Ident_Enc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Ident_Enc = Value
			End Set
		End Property
	End Class
	
	#Region "Parameters"
	''' <summary>
	''' Parameter factory shared by commands and clauses. Each property calls the factory on every
	''' read instead of caching the result. Every name carries an "@" prefix, which GetInsertCommand
	''' and AddJoinCondition strip to recover the bare column name, so a new parameter must follow
	''' the "@" plus column-name form.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters 
		
		Public Shared ReadOnly Property Num_Enc() As UAUADODB.Parameter
			Get
				' The Int key parameter. It is the only parameter used by LoadByPrimaryKey and
				' GetDeleteCommand.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_Enc", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property EmpProcLot_Enc() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpProcLot_Enc", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ObraProcLot_Enc() As UAUADODB.Parameter
			Get
				' Declared with size 5; ObraPagadora_Enc uses the same size.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraProcLot_Enc", SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property EmpMesFech_Enc() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpMesFech_Enc", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataFolhaMesFech_Enc() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataFolhaMesFech_Enc", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property TipoEnc_Enc() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoEnc_Enc", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property TipoFolha_Enc() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoFolha_Enc", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property TipoObra_Enc() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoObra_Enc", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValorTotal_Enc() As UAUADODB.Parameter
			Get
				' Uses a different factory overload from its neighbours, taking
				' DataTypeEnum.adDouble followed by the arguments 18 and 6 instead of a SqlDbType
				' and one size.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorTotal_Enc", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValorAPagar_Enc() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorAPagar_Enc", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumProc_Enc() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProc_Enc", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_Enc() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_Enc", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_Enc() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_Enc", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property Excluido_Enc() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Excluido_Enc", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataExclusao_Enc() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataExclusao_Enc", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrExclusao_Enc() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrExclusao_Enc", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property EmpPagadora_Enc() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpPagadora_Enc", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ObraPagadora_Enc() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraPagadora_Enc", SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property Ident_Enc() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Ident_Enc", SqlDbType.VarChar, 14)
			End Get
		End Property
	End Class
	#End Region	
	
	#Region "ColumnNames"
	''' <summary>
	''' Builds WHERE conditions on the owning entity's Query. The outer per-column properties cache
	''' the first condition they create, while TearOff properties add a new one on every read.
	''' Reading Where.Num_Enc twice therefore registers one condition, but reading
	''' Where.TearOff.Num_Enc twice registers two, which is how the same column can be constrained
	''' more than once.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause
		
		''' <summary>
		''' The entity is kept so that every tear-off can reach its Query and QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created lazily and reused, so all cached properties share one tear-off bound to this
		''' clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
				
				Return _tearOff
			End Get
		End Property
		
		#Region "WhereParameter TearOff's"
		''' <summary>
		''' Each read of a property here creates a WhereParameter with the Equal operand, registers
		''' it on the entity's Query under QuerySource, and returns that same object.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter
			
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
			
		
			Public ReadOnly Property Num_Enc() As WhereParameter
				Get
					' WhereParameter is a reference type, which the Is Nothing tests below rely
					' on. Changes the caller makes to the returned object are therefore made to
					' the registered condition itself.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Enc, Parameters.Num_Enc, WhereParameter.Operand.Equal)
					' The condition is registered before it is returned, so merely reading the
					' property adds it to the query even if the caller never sets a value.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property EmpProcLot_Enc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpProcLot_Enc, Parameters.EmpProcLot_Enc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property ObraProcLot_Enc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProcLot_Enc, Parameters.ObraProcLot_Enc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property EmpMesFech_Enc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpMesFech_Enc, Parameters.EmpMesFech_Enc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property DataFolhaMesFech_Enc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFolhaMesFech_Enc, Parameters.DataFolhaMesFech_Enc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property TipoEnc_Enc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoEnc_Enc, Parameters.TipoEnc_Enc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property TipoFolha_Enc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoFolha_Enc, Parameters.TipoFolha_Enc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property TipoObra_Enc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoObra_Enc, Parameters.TipoObra_Enc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property ValorTotal_Enc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTotal_Enc, Parameters.ValorTotal_Enc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property ValorAPagar_Enc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorAPagar_Enc, Parameters.ValorAPagar_Enc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property NumProc_Enc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_Enc, Parameters.NumProc_Enc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property DataCad_Enc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_Enc, Parameters.DataCad_Enc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property UsrCad_Enc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Enc, Parameters.UsrCad_Enc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property Excluido_Enc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Excluido_Enc, Parameters.Excluido_Enc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property DataExclusao_Enc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataExclusao_Enc, Parameters.DataExclusao_Enc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property UsrExclusao_Enc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrExclusao_Enc, Parameters.UsrExclusao_Enc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property EmpPagadora_Enc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpPagadora_Enc, Parameters.EmpPagadora_Enc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property ObraPagadora_Enc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraPagadora_Enc, Parameters.ObraPagadora_Enc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
		
			Public ReadOnly Property Ident_Enc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ident_Enc, Parameters.Ident_Enc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' Back-reference to the owning clause, through which the tear-off reaches _entity.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Returns the cached condition when one exists. Only the first read goes through TearOff
		''' and adds a condition to the Query, so later reads keep changing that same condition.
		''' </summary>
		Public ReadOnly Property Num_Enc() As WhereParameter 
			Get
				If Not _Num_Enc_W Is Nothing Then
					Return _Num_Enc_W
				End If
				_Num_Enc_W = TearOff.Num_Enc
				Return _Num_Enc_W
			End Get
		End Property

		Public ReadOnly Property EmpProcLot_Enc() As WhereParameter 
			Get
				If Not _EmpProcLot_Enc_W Is Nothing Then
					Return _EmpProcLot_Enc_W
				End If
				_EmpProcLot_Enc_W = TearOff.EmpProcLot_Enc
				Return _EmpProcLot_Enc_W
			End Get
		End Property

		Public ReadOnly Property ObraProcLot_Enc() As WhereParameter 
			Get
				If Not _ObraProcLot_Enc_W Is Nothing Then
					Return _ObraProcLot_Enc_W
				End If
				_ObraProcLot_Enc_W = TearOff.ObraProcLot_Enc
				Return _ObraProcLot_Enc_W
			End Get
		End Property

		Public ReadOnly Property EmpMesFech_Enc() As WhereParameter 
			Get
				If Not _EmpMesFech_Enc_W Is Nothing Then
					Return _EmpMesFech_Enc_W
				End If
				_EmpMesFech_Enc_W = TearOff.EmpMesFech_Enc
				Return _EmpMesFech_Enc_W
			End Get
		End Property

		Public ReadOnly Property DataFolhaMesFech_Enc() As WhereParameter 
			Get
				If Not _DataFolhaMesFech_Enc_W Is Nothing Then
					Return _DataFolhaMesFech_Enc_W
				End If
				_DataFolhaMesFech_Enc_W = TearOff.DataFolhaMesFech_Enc
				Return _DataFolhaMesFech_Enc_W
			End Get
		End Property

		Public ReadOnly Property TipoEnc_Enc() As WhereParameter 
			Get
				If Not _TipoEnc_Enc_W Is Nothing Then
					Return _TipoEnc_Enc_W
				End If
				_TipoEnc_Enc_W = TearOff.TipoEnc_Enc
				Return _TipoEnc_Enc_W
			End Get
		End Property

		Public ReadOnly Property TipoFolha_Enc() As WhereParameter 
			Get
				If Not _TipoFolha_Enc_W Is Nothing Then
					Return _TipoFolha_Enc_W
				End If
				_TipoFolha_Enc_W = TearOff.TipoFolha_Enc
				Return _TipoFolha_Enc_W
			End Get
		End Property

		Public ReadOnly Property TipoObra_Enc() As WhereParameter 
			Get
				If Not _TipoObra_Enc_W Is Nothing Then
					Return _TipoObra_Enc_W
				End If
				_TipoObra_Enc_W = TearOff.TipoObra_Enc
				Return _TipoObra_Enc_W
			End Get
		End Property

		Public ReadOnly Property ValorTotal_Enc() As WhereParameter 
			Get
				If Not _ValorTotal_Enc_W Is Nothing Then
					Return _ValorTotal_Enc_W
				End If
				_ValorTotal_Enc_W = TearOff.ValorTotal_Enc
				Return _ValorTotal_Enc_W
			End Get
		End Property

		Public ReadOnly Property ValorAPagar_Enc() As WhereParameter 
			Get
				If Not _ValorAPagar_Enc_W Is Nothing Then
					Return _ValorAPagar_Enc_W
				End If
				_ValorAPagar_Enc_W = TearOff.ValorAPagar_Enc
				Return _ValorAPagar_Enc_W
			End Get
		End Property

		Public ReadOnly Property NumProc_Enc() As WhereParameter 
			Get
				If Not _NumProc_Enc_W Is Nothing Then
					Return _NumProc_Enc_W
				End If
				_NumProc_Enc_W = TearOff.NumProc_Enc
				Return _NumProc_Enc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Enc() As WhereParameter 
			Get
				If Not _DataCad_Enc_W Is Nothing Then
					Return _DataCad_Enc_W
				End If
				_DataCad_Enc_W = TearOff.DataCad_Enc
				Return _DataCad_Enc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Enc() As WhereParameter 
			Get
				If Not _UsrCad_Enc_W Is Nothing Then
					Return _UsrCad_Enc_W
				End If
				_UsrCad_Enc_W = TearOff.UsrCad_Enc
				Return _UsrCad_Enc_W
			End Get
		End Property

		Public ReadOnly Property Excluido_Enc() As WhereParameter 
			Get
				If Not _Excluido_Enc_W Is Nothing Then
					Return _Excluido_Enc_W
				End If
				_Excluido_Enc_W = TearOff.Excluido_Enc
				Return _Excluido_Enc_W
			End Get
		End Property

		Public ReadOnly Property DataExclusao_Enc() As WhereParameter 
			Get
				If Not _DataExclusao_Enc_W Is Nothing Then
					Return _DataExclusao_Enc_W
				End If
				_DataExclusao_Enc_W = TearOff.DataExclusao_Enc
				Return _DataExclusao_Enc_W
			End Get
		End Property

		Public ReadOnly Property UsrExclusao_Enc() As WhereParameter 
			Get
				If Not _UsrExclusao_Enc_W Is Nothing Then
					Return _UsrExclusao_Enc_W
				End If
				_UsrExclusao_Enc_W = TearOff.UsrExclusao_Enc
				Return _UsrExclusao_Enc_W
			End Get
		End Property

		Public ReadOnly Property EmpPagadora_Enc() As WhereParameter 
			Get
				If Not _EmpPagadora_Enc_W Is Nothing Then
					Return _EmpPagadora_Enc_W
				End If
				_EmpPagadora_Enc_W = TearOff.EmpPagadora_Enc
				Return _EmpPagadora_Enc_W
			End Get
		End Property

		Public ReadOnly Property ObraPagadora_Enc() As WhereParameter 
			Get
				If Not _ObraPagadora_Enc_W Is Nothing Then
					Return _ObraPagadora_Enc_W
				End If
				_ObraPagadora_Enc_W = TearOff.ObraPagadora_Enc
				Return _ObraPagadora_Enc_W
			End Get
		End Property

		Public ReadOnly Property Ident_Enc() As WhereParameter 
			Get
				If Not _Ident_Enc_W Is Nothing Then
					Return _Ident_Enc_W
				End If
				_Ident_Enc_W = TearOff.Ident_Enc
				Return _Ident_Enc_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches for the outer properties. They are Nothing until first read and are
		''' set back to Nothing by WhereClauseReset.
		''' </summary>
		Private _Num_Enc_W As WhereParameter = Nothing
		Private _EmpProcLot_Enc_W As WhereParameter = Nothing
		Private _ObraProcLot_Enc_W As WhereParameter = Nothing
		Private _EmpMesFech_Enc_W As WhereParameter = Nothing
		Private _DataFolhaMesFech_Enc_W As WhereParameter = Nothing
		Private _TipoEnc_Enc_W As WhereParameter = Nothing
		Private _TipoFolha_Enc_W As WhereParameter = Nothing
		Private _TipoObra_Enc_W As WhereParameter = Nothing
		Private _ValorTotal_Enc_W As WhereParameter = Nothing
		Private _ValorAPagar_Enc_W As WhereParameter = Nothing
		Private _NumProc_Enc_W As WhereParameter = Nothing
		Private _DataCad_Enc_W As WhereParameter = Nothing
		Private _UsrCad_Enc_W As WhereParameter = Nothing
		Private _Excluido_Enc_W As WhereParameter = Nothing
		Private _DataExclusao_Enc_W As WhereParameter = Nothing
		Private _UsrExclusao_Enc_W As WhereParameter = Nothing
		Private _EmpPagadora_Enc_W As WhereParameter = Nothing
		Private _ObraPagadora_Enc_W As WhereParameter = Nothing
		Private _Ident_Enc_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. Clearing only the caches would leave the old conditions in the
		''' Query, and flushing only the Query would leave cached objects that no longer affect it,
		''' so a later Where.Num_Enc would return a dead condition.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_Enc_W = Nothing
			_EmpProcLot_Enc_W = Nothing
			_ObraProcLot_Enc_W = Nothing
			_EmpMesFech_Enc_W = Nothing
			_DataFolhaMesFech_Enc_W = Nothing
			_TipoEnc_Enc_W = Nothing
			_TipoFolha_Enc_W = Nothing
			_TipoObra_Enc_W = Nothing
			_ValorTotal_Enc_W = Nothing
			_ValorAPagar_Enc_W = Nothing
			_NumProc_Enc_W = Nothing
			_DataCad_Enc_W = Nothing
			_UsrCad_Enc_W = Nothing
			_Excluido_Enc_W = Nothing
			_DataExclusao_Enc_W = Nothing
			_UsrExclusao_Enc_W = Nothing
			_EmpPagadora_Enc_W = Nothing
			_ObraPagadora_Enc_W = Nothing
			_Ident_Enc_W = Nothing
				' Clears the conditions already registered on the entity's Query, after which the
				' next read of a cached property registers a new one.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Same caching pattern as WhereClause, but for aggregate parameters. These are registered with
	''' AddAggregateParameter, which receives no table name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class AggregateClause
		
		''' <summary>
		''' The entity reference is what the tear-off uses to reach Query.
		''' </summary>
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

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Every read creates an AggregateParameter from the column constant and its Parameters
		''' entry, adds it to the Query, and returns it. Two reads add two aggregates.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Num_Enc() As AggregateParameter
				Get
					' The local is named where but holds an aggregate, registered on the Query
					' before it is returned.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Enc, Parameters.Num_Enc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpProcLot_Enc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpProcLot_Enc, Parameters.EmpProcLot_Enc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProcLot_Enc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraProcLot_Enc, Parameters.ObraProcLot_Enc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpMesFech_Enc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpMesFech_Enc, Parameters.EmpMesFech_Enc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFolhaMesFech_Enc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFolhaMesFech_Enc, Parameters.DataFolhaMesFech_Enc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoEnc_Enc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoEnc_Enc, Parameters.TipoEnc_Enc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoFolha_Enc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoFolha_Enc, Parameters.TipoFolha_Enc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoObra_Enc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoObra_Enc, Parameters.TipoObra_Enc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTotal_Enc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTotal_Enc, Parameters.ValorTotal_Enc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorAPagar_Enc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorAPagar_Enc, Parameters.ValorAPagar_Enc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_Enc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_Enc, Parameters.NumProc_Enc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_Enc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Enc, Parameters.DataCad_Enc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Enc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Enc, Parameters.UsrCad_Enc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Excluido_Enc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Excluido_Enc, Parameters.Excluido_Enc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataExclusao_Enc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataExclusao_Enc, Parameters.DataExclusao_Enc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrExclusao_Enc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrExclusao_Enc, Parameters.UsrExclusao_Enc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpPagadora_Enc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpPagadora_Enc, Parameters.EmpPagadora_Enc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraPagadora_Enc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraPagadora_Enc, Parameters.ObraPagadora_Enc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ident_Enc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ident_Enc, Parameters.Ident_Enc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference to the owning AggregateClause.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Creates the aggregate once through TearOff and then keeps returning it. This differs
		''' from the where version only in the shape of the test.
		''' </summary>
		Public ReadOnly Property Num_Enc() As AggregateParameter 
			Get
				If _Num_Enc_W Is Nothing Then
					_Num_Enc_W = TearOff.Num_Enc
				End If
				Return _Num_Enc_W
			End Get
		End Property

		Public ReadOnly Property EmpProcLot_Enc() As AggregateParameter 
			Get
				If _EmpProcLot_Enc_W Is Nothing Then
					_EmpProcLot_Enc_W = TearOff.EmpProcLot_Enc
				End If
				Return _EmpProcLot_Enc_W
			End Get
		End Property

		Public ReadOnly Property ObraProcLot_Enc() As AggregateParameter 
			Get
				If _ObraProcLot_Enc_W Is Nothing Then
					_ObraProcLot_Enc_W = TearOff.ObraProcLot_Enc
				End If
				Return _ObraProcLot_Enc_W
			End Get
		End Property

		Public ReadOnly Property EmpMesFech_Enc() As AggregateParameter 
			Get
				If _EmpMesFech_Enc_W Is Nothing Then
					_EmpMesFech_Enc_W = TearOff.EmpMesFech_Enc
				End If
				Return _EmpMesFech_Enc_W
			End Get
		End Property

		Public ReadOnly Property DataFolhaMesFech_Enc() As AggregateParameter 
			Get
				If _DataFolhaMesFech_Enc_W Is Nothing Then
					_DataFolhaMesFech_Enc_W = TearOff.DataFolhaMesFech_Enc
				End If
				Return _DataFolhaMesFech_Enc_W
			End Get
		End Property

		Public ReadOnly Property TipoEnc_Enc() As AggregateParameter 
			Get
				If _TipoEnc_Enc_W Is Nothing Then
					_TipoEnc_Enc_W = TearOff.TipoEnc_Enc
				End If
				Return _TipoEnc_Enc_W
			End Get
		End Property

		Public ReadOnly Property TipoFolha_Enc() As AggregateParameter 
			Get
				If _TipoFolha_Enc_W Is Nothing Then
					_TipoFolha_Enc_W = TearOff.TipoFolha_Enc
				End If
				Return _TipoFolha_Enc_W
			End Get
		End Property

		Public ReadOnly Property TipoObra_Enc() As AggregateParameter 
			Get
				If _TipoObra_Enc_W Is Nothing Then
					_TipoObra_Enc_W = TearOff.TipoObra_Enc
				End If
				Return _TipoObra_Enc_W
			End Get
		End Property

		Public ReadOnly Property ValorTotal_Enc() As AggregateParameter 
			Get
				If _ValorTotal_Enc_W Is Nothing Then
					_ValorTotal_Enc_W = TearOff.ValorTotal_Enc
				End If
				Return _ValorTotal_Enc_W
			End Get
		End Property

		Public ReadOnly Property ValorAPagar_Enc() As AggregateParameter 
			Get
				If _ValorAPagar_Enc_W Is Nothing Then
					_ValorAPagar_Enc_W = TearOff.ValorAPagar_Enc
				End If
				Return _ValorAPagar_Enc_W
			End Get
		End Property

		Public ReadOnly Property NumProc_Enc() As AggregateParameter 
			Get
				If _NumProc_Enc_W Is Nothing Then
					_NumProc_Enc_W = TearOff.NumProc_Enc
				End If
				Return _NumProc_Enc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Enc() As AggregateParameter 
			Get
				If _DataCad_Enc_W Is Nothing Then
					_DataCad_Enc_W = TearOff.DataCad_Enc
				End If
				Return _DataCad_Enc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Enc() As AggregateParameter 
			Get
				If _UsrCad_Enc_W Is Nothing Then
					_UsrCad_Enc_W = TearOff.UsrCad_Enc
				End If
				Return _UsrCad_Enc_W
			End Get
		End Property

		Public ReadOnly Property Excluido_Enc() As AggregateParameter 
			Get
				If _Excluido_Enc_W Is Nothing Then
					_Excluido_Enc_W = TearOff.Excluido_Enc
				End If
				Return _Excluido_Enc_W
			End Get
		End Property

		Public ReadOnly Property DataExclusao_Enc() As AggregateParameter 
			Get
				If _DataExclusao_Enc_W Is Nothing Then
					_DataExclusao_Enc_W = TearOff.DataExclusao_Enc
				End If
				Return _DataExclusao_Enc_W
			End Get
		End Property

		Public ReadOnly Property UsrExclusao_Enc() As AggregateParameter 
			Get
				If _UsrExclusao_Enc_W Is Nothing Then
					_UsrExclusao_Enc_W = TearOff.UsrExclusao_Enc
				End If
				Return _UsrExclusao_Enc_W
			End Get
		End Property

		Public ReadOnly Property EmpPagadora_Enc() As AggregateParameter 
			Get
				If _EmpPagadora_Enc_W Is Nothing Then
					_EmpPagadora_Enc_W = TearOff.EmpPagadora_Enc
				End If
				Return _EmpPagadora_Enc_W
			End Get
		End Property

		Public ReadOnly Property ObraPagadora_Enc() As AggregateParameter 
			Get
				If _ObraPagadora_Enc_W Is Nothing Then
					_ObraPagadora_Enc_W = TearOff.ObraPagadora_Enc
				End If
				Return _ObraPagadora_Enc_W
			End Get
		End Property

		Public ReadOnly Property Ident_Enc() As AggregateParameter 
			Get
				If _Ident_Enc_W Is Nothing Then
					_Ident_Enc_W = TearOff.Ident_Enc
				End If
				Return _Ident_Enc_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches for the aggregate properties, cleared by AggregateClauseReset.
		''' </summary>
		Private _Num_Enc_W As AggregateParameter = Nothing
		Private _EmpProcLot_Enc_W As AggregateParameter = Nothing
		Private _ObraProcLot_Enc_W As AggregateParameter = Nothing
		Private _EmpMesFech_Enc_W As AggregateParameter = Nothing
		Private _DataFolhaMesFech_Enc_W As AggregateParameter = Nothing
		Private _TipoEnc_Enc_W As AggregateParameter = Nothing
		Private _TipoFolha_Enc_W As AggregateParameter = Nothing
		Private _TipoObra_Enc_W As AggregateParameter = Nothing
		Private _ValorTotal_Enc_W As AggregateParameter = Nothing
		Private _ValorAPagar_Enc_W As AggregateParameter = Nothing
		Private _NumProc_Enc_W As AggregateParameter = Nothing
		Private _DataCad_Enc_W As AggregateParameter = Nothing
		Private _UsrCad_Enc_W As AggregateParameter = Nothing
		Private _Excluido_Enc_W As AggregateParameter = Nothing
		Private _DataExclusao_Enc_W As AggregateParameter = Nothing
		Private _UsrExclusao_Enc_W As AggregateParameter = Nothing
		Private _EmpPagadora_Enc_W As AggregateParameter = Nothing
		Private _ObraPagadora_Enc_W As AggregateParameter = Nothing
		Private _Ident_Enc_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches before flushing the Query's aggregates, so the next read registers a
		''' new aggregate instead of returning one the Query no longer holds.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_Enc_W = Nothing
		_EmpProcLot_Enc_W = Nothing
		_ObraProcLot_Enc_W = Nothing
		_EmpMesFech_Enc_W = Nothing
		_DataFolhaMesFech_Enc_W = Nothing
		_TipoEnc_Enc_W = Nothing
		_TipoFolha_Enc_W = Nothing
		_TipoObra_Enc_W = Nothing
		_ValorTotal_Enc_W = Nothing
		_ValorAPagar_Enc_W = Nothing
		_NumProc_Enc_W = Nothing
		_DataCad_Enc_W = Nothing
		_UsrCad_Enc_W = Nothing
		_Excluido_Enc_W = Nothing
		_DataExclusao_Enc_W = Nothing
		_UsrExclusao_Enc_W = Nothing
		_EmpPagadora_Enc_W = Nothing
		_ObraPagadora_Enc_W = Nothing
		_Ident_Enc_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
	
	''' <summary>
	''' Wraps one JoinParameter taken from JoinsProxy. Conditions are kept in the JoinParameter's
	''' JoinConditions dictionary, keyed by the column name or by the alias-qualified name, and this
	''' class adds per-column caches on top of it.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause
		
		''' <summary>
		''' JoinsProxy.Item builds a new JoinClause on every lookup, so these caches last only as
		''' long as the caller keeps the instance. Repeated lookups still reuse conditions because
		''' the tear-off searches JoinConditions by key first.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' Built on first use around the same JoinParameter. Conditions it creates go straight into
		''' that parameter's dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
		
		''' <summary>
		''' Adds a column from the joined table to the result, delegating to the JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Empties the dictionary and the local caches together. Leaving either one would let a
		''' property return a condition that is no longer part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_Enc_J = Nothing
			Me._EmpProcLot_Enc_J = Nothing
			Me._ObraProcLot_Enc_J = Nothing
			Me._EmpMesFech_Enc_J = Nothing
			Me._DataFolhaMesFech_Enc_J = Nothing
			Me._TipoEnc_Enc_J = Nothing
			Me._TipoFolha_Enc_J = Nothing
			Me._TipoObra_Enc_J = Nothing
			Me._ValorTotal_Enc_J = Nothing
			Me._ValorAPagar_Enc_J = Nothing
			Me._NumProc_Enc_J = Nothing
			Me._DataCad_Enc_J = Nothing
			Me._UsrCad_Enc_J = Nothing
			Me._Excluido_Enc_J = Nothing
			Me._DataExclusao_Enc_J = Nothing
			Me._UsrExclusao_Enc_J = Nothing
			Me._EmpPagadora_Enc_J = Nothing
			Me._ObraPagadora_Enc_J = Nothing
			Me._Ident_Enc_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim FromColumnName As String
			If FromJoinClause Is Nothing Then
				' With no source clause the key is the bare column name, the same key the tear-off
				' properties use. A bare condition added here and a tear-off condition for the
				' same column are therefore one entry.
				FromColumnName = ColumnParameter.Name.Replace("@","")
			Else
				' Qualifying the key with the other clause's JoinedAlias lets the same column name
				' be joined from two different aliases without the keys colliding.
				FromColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If

			

			Dim jc As JoinCondition
			If Not Me._joinparameter.JoinConditions.ContainsKey(FromColumnName) Then
				' This new condition receives Nothing as its last constructor argument, whereas
				' the tear-off properties pass "EmpRhEncObra" in that position.
				jc = New JoinCondition(FromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jc)
			Else
				jc = Me._joinparameter.JoinConditions(FromColumnName)
			End If

			

			Return jc
		End Function
		
		''' <summary>
		''' The cached condition is returned from the second read on. The first read goes through
		''' TearOff, which itself reuses any entry already in JoinConditions.
		''' </summary>
		Public ReadOnly Property Num_Enc() As JoinCondition 
				Get
					If Not _Num_Enc_J Is Nothing Then
						Return _Num_Enc_J
					End If
					_Num_Enc_J = TearOff.Num_Enc
					Return _Num_Enc_J
				End Get
			End Property


		Public ReadOnly Property EmpProcLot_Enc() As JoinCondition 
				Get
					If Not _EmpProcLot_Enc_J Is Nothing Then
						Return _EmpProcLot_Enc_J
					End If
					_EmpProcLot_Enc_J = TearOff.EmpProcLot_Enc
					Return _EmpProcLot_Enc_J
				End Get
			End Property


		Public ReadOnly Property ObraProcLot_Enc() As JoinCondition 
				Get
					If Not _ObraProcLot_Enc_J Is Nothing Then
						Return _ObraProcLot_Enc_J
					End If
					_ObraProcLot_Enc_J = TearOff.ObraProcLot_Enc
					Return _ObraProcLot_Enc_J
				End Get
			End Property


		Public ReadOnly Property EmpMesFech_Enc() As JoinCondition 
				Get
					If Not _EmpMesFech_Enc_J Is Nothing Then
						Return _EmpMesFech_Enc_J
					End If
					_EmpMesFech_Enc_J = TearOff.EmpMesFech_Enc
					Return _EmpMesFech_Enc_J
				End Get
			End Property


		Public ReadOnly Property DataFolhaMesFech_Enc() As JoinCondition 
				Get
					If Not _DataFolhaMesFech_Enc_J Is Nothing Then
						Return _DataFolhaMesFech_Enc_J
					End If
					_DataFolhaMesFech_Enc_J = TearOff.DataFolhaMesFech_Enc
					Return _DataFolhaMesFech_Enc_J
				End Get
			End Property


		Public ReadOnly Property TipoEnc_Enc() As JoinCondition 
				Get
					If Not _TipoEnc_Enc_J Is Nothing Then
						Return _TipoEnc_Enc_J
					End If
					_TipoEnc_Enc_J = TearOff.TipoEnc_Enc
					Return _TipoEnc_Enc_J
				End Get
			End Property


		Public ReadOnly Property TipoFolha_Enc() As JoinCondition 
				Get
					If Not _TipoFolha_Enc_J Is Nothing Then
						Return _TipoFolha_Enc_J
					End If
					_TipoFolha_Enc_J = TearOff.TipoFolha_Enc
					Return _TipoFolha_Enc_J
				End Get
			End Property


		Public ReadOnly Property TipoObra_Enc() As JoinCondition 
				Get
					If Not _TipoObra_Enc_J Is Nothing Then
						Return _TipoObra_Enc_J
					End If
					_TipoObra_Enc_J = TearOff.TipoObra_Enc
					Return _TipoObra_Enc_J
				End Get
			End Property


		Public ReadOnly Property ValorTotal_Enc() As JoinCondition 
				Get
					If Not _ValorTotal_Enc_J Is Nothing Then
						Return _ValorTotal_Enc_J
					End If
					_ValorTotal_Enc_J = TearOff.ValorTotal_Enc
					Return _ValorTotal_Enc_J
				End Get
			End Property


		Public ReadOnly Property ValorAPagar_Enc() As JoinCondition 
				Get
					If Not _ValorAPagar_Enc_J Is Nothing Then
						Return _ValorAPagar_Enc_J
					End If
					_ValorAPagar_Enc_J = TearOff.ValorAPagar_Enc
					Return _ValorAPagar_Enc_J
				End Get
			End Property


		Public ReadOnly Property NumProc_Enc() As JoinCondition 
				Get
					If Not _NumProc_Enc_J Is Nothing Then
						Return _NumProc_Enc_J
					End If
					_NumProc_Enc_J = TearOff.NumProc_Enc
					Return _NumProc_Enc_J
				End Get
			End Property


		Public ReadOnly Property DataCad_Enc() As JoinCondition 
				Get
					If Not _DataCad_Enc_J Is Nothing Then
						Return _DataCad_Enc_J
					End If
					_DataCad_Enc_J = TearOff.DataCad_Enc
					Return _DataCad_Enc_J
				End Get
			End Property


		Public ReadOnly Property UsrCad_Enc() As JoinCondition 
				Get
					If Not _UsrCad_Enc_J Is Nothing Then
						Return _UsrCad_Enc_J
					End If
					_UsrCad_Enc_J = TearOff.UsrCad_Enc
					Return _UsrCad_Enc_J
				End Get
			End Property


		Public ReadOnly Property Excluido_Enc() As JoinCondition 
				Get
					If Not _Excluido_Enc_J Is Nothing Then
						Return _Excluido_Enc_J
					End If
					_Excluido_Enc_J = TearOff.Excluido_Enc
					Return _Excluido_Enc_J
				End Get
			End Property


		Public ReadOnly Property DataExclusao_Enc() As JoinCondition 
				Get
					If Not _DataExclusao_Enc_J Is Nothing Then
						Return _DataExclusao_Enc_J
					End If
					_DataExclusao_Enc_J = TearOff.DataExclusao_Enc
					Return _DataExclusao_Enc_J
				End Get
			End Property


		Public ReadOnly Property UsrExclusao_Enc() As JoinCondition 
				Get
					If Not _UsrExclusao_Enc_J Is Nothing Then
						Return _UsrExclusao_Enc_J
					End If
					_UsrExclusao_Enc_J = TearOff.UsrExclusao_Enc
					Return _UsrExclusao_Enc_J
				End Get
			End Property


		Public ReadOnly Property EmpPagadora_Enc() As JoinCondition 
				Get
					If Not _EmpPagadora_Enc_J Is Nothing Then
						Return _EmpPagadora_Enc_J
					End If
					_EmpPagadora_Enc_J = TearOff.EmpPagadora_Enc
					Return _EmpPagadora_Enc_J
				End Get
			End Property


		Public ReadOnly Property ObraPagadora_Enc() As JoinCondition 
				Get
					If Not _ObraPagadora_Enc_J Is Nothing Then
						Return _ObraPagadora_Enc_J
					End If
					_ObraPagadora_Enc_J = TearOff.ObraPagadora_Enc
					Return _ObraPagadora_Enc_J
				End Get
			End Property


		Public ReadOnly Property Ident_Enc() As JoinCondition 
				Get
					If Not _Ident_Enc_J Is Nothing Then
						Return _Ident_Enc_J
					End If
					_Ident_Enc_J = TearOff.Ident_Enc
					Return _Ident_Enc_J
				End Get
			End Property


		''' <summary>
		''' Per-column caches for the join properties, reset by ClearJoinConditions.
		''' </summary>
		Private _Num_Enc_J As JoinCondition = Nothing
		Private _EmpProcLot_Enc_J As JoinCondition = Nothing
		Private _ObraProcLot_Enc_J As JoinCondition = Nothing
		Private _EmpMesFech_Enc_J As JoinCondition = Nothing
		Private _DataFolhaMesFech_Enc_J As JoinCondition = Nothing
		Private _TipoEnc_Enc_J As JoinCondition = Nothing
		Private _TipoFolha_Enc_J As JoinCondition = Nothing
		Private _TipoObra_Enc_J As JoinCondition = Nothing
		Private _ValorTotal_Enc_J As JoinCondition = Nothing
		Private _ValorAPagar_Enc_J As JoinCondition = Nothing
		Private _NumProc_Enc_J As JoinCondition = Nothing
		Private _DataCad_Enc_J As JoinCondition = Nothing
		Private _UsrCad_Enc_J As JoinCondition = Nothing
		Private _Excluido_Enc_J As JoinCondition = Nothing
		Private _DataExclusao_Enc_J As JoinCondition = Nothing
		Private _UsrExclusao_Enc_J As JoinCondition = Nothing
		Private _EmpPagadora_Enc_J As JoinCondition = Nothing
		Private _ObraPagadora_Enc_J As JoinCondition = Nothing
		Private _Ident_Enc_J As JoinCondition = Nothing

		''' <summary>
		''' The shared JoinParameter. Every condition created through this clause or its tear-off is
		''' stored in its JoinConditions.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
		
		''' <summary>
		''' Does a lookup-or-create against the JoinParameter's JoinConditions, keyed by the bare
		''' column constant. New conditions use the Equal operand and are added before being
		''' returned, so reading a property never creates a second entry for the same column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter
			
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
				Public ReadOnly Property Num_Enc() As JoinCondition
					Get
						Dim where As JoinCondition
						' The key test prevents duplicates: the second read of Num_Enc returns the
						' condition stored by the first.
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_Enc) Then
							where = Me._clause.JoinConditions(ColumnNames.Num_Enc)
						Else
							' A new condition gets the column constant, its Parameters entry, an
							' Equal operand and "EmpRhEncObra" as its final argument.
							where = New JoinCondition(ColumnNames.Num_Enc, Parameters.Num_Enc, "" , WhereParameter.Operand.Equal, False, Nothing , "EmpRhEncObra")
                            Me._clause.AddJoinCondition(where)
                        End If

						Return where
					End Get
				End Property


				Public ReadOnly Property EmpProcLot_Enc() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpProcLot_Enc) Then
							where = Me._clause.JoinConditions(ColumnNames.EmpProcLot_Enc)
						Else
							where = New JoinCondition(ColumnNames.EmpProcLot_Enc, Parameters.EmpProcLot_Enc, "" , WhereParameter.Operand.Equal, False, Nothing , "EmpRhEncObra")
                            Me._clause.AddJoinCondition(where)
                        End If

						Return where
					End Get
				End Property


				Public ReadOnly Property ObraProcLot_Enc() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObraProcLot_Enc) Then
							where = Me._clause.JoinConditions(ColumnNames.ObraProcLot_Enc)
						Else
							where = New JoinCondition(ColumnNames.ObraProcLot_Enc, Parameters.ObraProcLot_Enc, "" , WhereParameter.Operand.Equal, False, Nothing , "EmpRhEncObra")
                            Me._clause.AddJoinCondition(where)
                        End If

						Return where
					End Get
				End Property


				Public ReadOnly Property EmpMesFech_Enc() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpMesFech_Enc) Then
							where = Me._clause.JoinConditions(ColumnNames.EmpMesFech_Enc)
						Else
							where = New JoinCondition(ColumnNames.EmpMesFech_Enc, Parameters.EmpMesFech_Enc, "" , WhereParameter.Operand.Equal, False, Nothing , "EmpRhEncObra")
                            Me._clause.AddJoinCondition(where)
                        End If

						Return where
					End Get
				End Property


				Public ReadOnly Property DataFolhaMesFech_Enc() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataFolhaMesFech_Enc) Then
							where = Me._clause.JoinConditions(ColumnNames.DataFolhaMesFech_Enc)
						Else
							where = New JoinCondition(ColumnNames.DataFolhaMesFech_Enc, Parameters.DataFolhaMesFech_Enc, "" , WhereParameter.Operand.Equal, False, Nothing , "EmpRhEncObra")
                            Me._clause.AddJoinCondition(where)
                        End If

						Return where
					End Get
				End Property


				Public ReadOnly Property TipoEnc_Enc() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoEnc_Enc) Then
							where = Me._clause.JoinConditions(ColumnNames.TipoEnc_Enc)
						Else
							where = New JoinCondition(ColumnNames.TipoEnc_Enc, Parameters.TipoEnc_Enc, "" , WhereParameter.Operand.Equal, False, Nothing , "EmpRhEncObra")
                            Me._clause.AddJoinCondition(where)
                        End If

						Return where
					End Get
				End Property


				Public ReadOnly Property TipoFolha_Enc() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoFolha_Enc) Then
							where = Me._clause.JoinConditions(ColumnNames.TipoFolha_Enc)
						Else
							where = New JoinCondition(ColumnNames.TipoFolha_Enc, Parameters.TipoFolha_Enc, "" , WhereParameter.Operand.Equal, False, Nothing , "EmpRhEncObra")
                            Me._clause.AddJoinCondition(where)
                        End If

						Return where
					End Get
				End Property


				Public ReadOnly Property TipoObra_Enc() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoObra_Enc) Then
							where = Me._clause.JoinConditions(ColumnNames.TipoObra_Enc)
						Else
							where = New JoinCondition(ColumnNames.TipoObra_Enc, Parameters.TipoObra_Enc, "" , WhereParameter.Operand.Equal, False, Nothing , "EmpRhEncObra")
                            Me._clause.AddJoinCondition(where)
                        End If

						Return where
					End Get
				End Property


				Public ReadOnly Property ValorTotal_Enc() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorTotal_Enc) Then
							where = Me._clause.JoinConditions(ColumnNames.ValorTotal_Enc)
						Else
							where = New JoinCondition(ColumnNames.ValorTotal_Enc, Parameters.ValorTotal_Enc, "" , WhereParameter.Operand.Equal, False, Nothing , "EmpRhEncObra")
                            Me._clause.AddJoinCondition(where)
                        End If

						Return where
					End Get
				End Property


				Public ReadOnly Property ValorAPagar_Enc() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorAPagar_Enc) Then
							where = Me._clause.JoinConditions(ColumnNames.ValorAPagar_Enc)
						Else
							where = New JoinCondition(ColumnNames.ValorAPagar_Enc, Parameters.ValorAPagar_Enc, "" , WhereParameter.Operand.Equal, False, Nothing , "EmpRhEncObra")
                            Me._clause.AddJoinCondition(where)
                        End If

						Return where
					End Get
				End Property


				Public ReadOnly Property NumProc_Enc() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProc_Enc) Then
							where = Me._clause.JoinConditions(ColumnNames.NumProc_Enc)
						Else
							where = New JoinCondition(ColumnNames.NumProc_Enc, Parameters.NumProc_Enc, "" , WhereParameter.Operand.Equal, False, Nothing , "EmpRhEncObra")
                            Me._clause.AddJoinCondition(where)
                        End If

						Return where
					End Get
				End Property


				Public ReadOnly Property DataCad_Enc() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_Enc) Then
							where = Me._clause.JoinConditions(ColumnNames.DataCad_Enc)
						Else
							where = New JoinCondition(ColumnNames.DataCad_Enc, Parameters.DataCad_Enc, "" , WhereParameter.Operand.Equal, False, Nothing , "EmpRhEncObra")
                            Me._clause.AddJoinCondition(where)
                        End If

						Return where
					End Get
				End Property


				Public ReadOnly Property UsrCad_Enc() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_Enc) Then
							where = Me._clause.JoinConditions(ColumnNames.UsrCad_Enc)
						Else
							where = New JoinCondition(ColumnNames.UsrCad_Enc, Parameters.UsrCad_Enc, "" , WhereParameter.Operand.Equal, False, Nothing , "EmpRhEncObra")
                            Me._clause.AddJoinCondition(where)
                        End If

						Return where
					End Get
				End Property


				Public ReadOnly Property Excluido_Enc() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Excluido_Enc) Then
							where = Me._clause.JoinConditions(ColumnNames.Excluido_Enc)
						Else
							where = New JoinCondition(ColumnNames.Excluido_Enc, Parameters.Excluido_Enc, "" , WhereParameter.Operand.Equal, False, Nothing , "EmpRhEncObra")
                            Me._clause.AddJoinCondition(where)
                        End If

						Return where
					End Get
				End Property


				Public ReadOnly Property DataExclusao_Enc() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataExclusao_Enc) Then
							where = Me._clause.JoinConditions(ColumnNames.DataExclusao_Enc)
						Else
							where = New JoinCondition(ColumnNames.DataExclusao_Enc, Parameters.DataExclusao_Enc, "" , WhereParameter.Operand.Equal, False, Nothing , "EmpRhEncObra")
                            Me._clause.AddJoinCondition(where)
                        End If

						Return where
					End Get
				End Property


				Public ReadOnly Property UsrExclusao_Enc() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrExclusao_Enc) Then
							where = Me._clause.JoinConditions(ColumnNames.UsrExclusao_Enc)
						Else
							where = New JoinCondition(ColumnNames.UsrExclusao_Enc, Parameters.UsrExclusao_Enc, "" , WhereParameter.Operand.Equal, False, Nothing , "EmpRhEncObra")
                            Me._clause.AddJoinCondition(where)
                        End If

						Return where
					End Get
				End Property


				Public ReadOnly Property EmpPagadora_Enc() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpPagadora_Enc) Then
							where = Me._clause.JoinConditions(ColumnNames.EmpPagadora_Enc)
						Else
							where = New JoinCondition(ColumnNames.EmpPagadora_Enc, Parameters.EmpPagadora_Enc, "" , WhereParameter.Operand.Equal, False, Nothing , "EmpRhEncObra")
                            Me._clause.AddJoinCondition(where)
                        End If

						Return where
					End Get
				End Property


				Public ReadOnly Property ObraPagadora_Enc() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObraPagadora_Enc) Then
							where = Me._clause.JoinConditions(ColumnNames.ObraPagadora_Enc)
						Else
							where = New JoinCondition(ColumnNames.ObraPagadora_Enc, Parameters.ObraPagadora_Enc, "" , WhereParameter.Operand.Equal, False, Nothing , "EmpRhEncObra")
                            Me._clause.AddJoinCondition(where)
                        End If

						Return where
					End Get
				End Property


				Public ReadOnly Property Ident_Enc() As JoinCondition
					Get
						Dim where As JoinCondition
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ident_Enc) Then
							where = Me._clause.JoinConditions(ColumnNames.Ident_Enc)
						Else
							where = New JoinCondition(ColumnNames.Ident_Enc, Parameters.Ident_Enc, "" , WhereParameter.Operand.Equal, False, Nothing , "EmpRhEncObra")
                            Me._clause.AddJoinCondition(where)
                        End If

						Return where
					End Get
				End Property


			''' <summary>
			''' The JoinParameter searched and extended by every property above.
			''' </summary>
			Private _clause as JoinParameter
		End Class
	End Class
	
	''' <summary>
	''' List of join parameters registered on the Query through the Joins property, with an indexer
	''' that wraps entries by alias.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		
		''' <summary>
		''' Returns Nothing for an alias that is not in the list, so callers must check before using
		''' the result. A hit is wrapped in a new JoinClause on every call.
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
	#End Region	

	''' <summary>
	''' Created on first read and reused afterwards, so conditions stay registered across reads
	''' until WhereClauseReset is called.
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
	''' Created on first read and reused afterwards, in the same way as Where.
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
	''' Builds a positional INSERT. The column list and the "?" placeholders come from the same loop
	''' over the parameters appended by CreateParameters, so the count and order always match. With
	''' the 19 parameters here the text lists [Num_Enc] through [Ident_Enc] against 19 placeholders,
	''' and the key column is included.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strKeys As New System.Text.StringBuilder()
		Dim strParams As New System.Text.StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' Parameters have to be appended before the loop, because the column list is read back
		' from cmd.Parameters.
		CreateParameters(cmd)
		
		Dim parm As UAUADODB.Parameter
		For	Each parm in cmd.Parameters
			' Stripping "@" from each parameter name gives the column name. This relies on every
			' Parameters entry being named "@" plus its column.
			strKeys.Append ("["+ parm.Name.Replace("@","") + "],")
			strParams.Append ("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from both lists. It relies on at least
		' one parameter having been appended, which CreateParameters guarantees.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strKeys.ToString(0, strKeys.Length - 1), strParams.ToString(0, strParams.Length - 1))

		Return cmd
	End Function 'GetInsertCommand
	
	''' <summary>
	''' Appends the same full parameter set and lets the base GetSQLUpdate build the text from it,
	''' so the update covers the same columns as the insert.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command	
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
	
		Return cmd
	End Function 'GetUpdateCommand
	
	''' <summary>
	''' Deletes by key alone. Only the Num_Enc parameter is appended, a declaration for it is
	''' generated from the command, and the base key condition is added after the DELETE text.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	    Dim sqlWhere As New System.Text.StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	
		cmd.Parameters.Append (Parameters.Num_Enc)
		' The declaration text is assigned first and the DELETE is appended with +=, so the
		' declaration is placed ahead of the statement as in LoadByPrimaryKey.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		
		Return cmd
		
	End Function 'GetDeleteCommand
	
	''' <summary>
	''' The single place that sets the parameter order for inserts and updates. Adding a column
	''' means extending this list together with Parameters, ColumnNames, MyFields, the typed and s_
	''' properties, and the info copy methods.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append (Parameters.Num_Enc)
		cmd.Parameters.Append (Parameters.EmpProcLot_Enc)
		cmd.Parameters.Append (Parameters.ObraProcLot_Enc)
		cmd.Parameters.Append (Parameters.EmpMesFech_Enc)
		cmd.Parameters.Append (Parameters.DataFolhaMesFech_Enc)
		cmd.Parameters.Append (Parameters.TipoEnc_Enc)
		cmd.Parameters.Append (Parameters.TipoFolha_Enc)
		cmd.Parameters.Append (Parameters.TipoObra_Enc)
		cmd.Parameters.Append (Parameters.ValorTotal_Enc)
		cmd.Parameters.Append (Parameters.ValorAPagar_Enc)
		cmd.Parameters.Append (Parameters.NumProc_Enc)
		cmd.Parameters.Append (Parameters.DataCad_Enc)
		cmd.Parameters.Append (Parameters.UsrCad_Enc)
		cmd.Parameters.Append (Parameters.Excluido_Enc)
		cmd.Parameters.Append (Parameters.DataExclusao_Enc)
		cmd.Parameters.Append (Parameters.UsrExclusao_Enc)
		cmd.Parameters.Append (Parameters.EmpPagadora_Enc)
		cmd.Parameters.Append (Parameters.ObraPagadora_Enc)
		cmd.Parameters.Append (Parameters.Ident_Enc)
	End Sub
	
	''' <summary>
	''' A single-element key list handed to the base class. LoadByPrimaryKey and GetDeleteCommand
	''' also supply only the Num_Enc parameter, so a composite key would need changes in all three
	''' places.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Num_Enc"}
	End Function
	
	''' <summary>
	''' Positions the cursor on the zero-based Index by rewinding and stepping forward, so the cost
	''' grows with Index. Example: with 3 rows, Item(2) moves twice and lands on the third row.
	''' Item(3) or more moves twice and ends on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		If Index >= Me.RowCount Then
			Me.Rewind() 
			Dim i As Integer
			' The loop runs RowCount - 1 times. With RowCount 0, the range 0 to -2 is empty, so an
			' empty set stays at the rewound position.
			For i = 0 to (Me.RowCount - 2) 
				Me.MoveNext()
			Next i
			Exit Sub
		ElseIf Index <= 0 Then
			Me.Rewind()
			Exit Sub
		End If
		Me.Rewind() 
		Dim j As Integer
		' The loop runs Index times from the first row, so Item(1) moves once and lands on the
		' second row.
		For j = 0 to (Index - 1)
			Me.MoveNext() 
		Next j
	End Sub
	
	''' <summary>
	''' Creates the proxy once and registers it with Query.SetJoins in the same step, so joins added
	''' later through this list belong to that Query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
    	Get
      		If _joins is Nothing Then
        		_joins = new JoinsProxy()
        		MyBase.Query.SetJoins(_joins)
      		End If
      		Return _joins
    	End Get
  	End Property
	
	''' <summary>
	''' Only wraps ValidaDadosNotNull. The bare Throw rethrows the same exception with its original
	''' stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objEmpRhEncObraInfo As EmpRhEncObraInfo)
		Try
			ValidaDadosNotNull(objEmpRhEncObraInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal Num_Enc As Integer)
	End Sub
	
	''' <summary>
	''' Collects the name of every required text field that is Nothing, each followed by a comma. If
	''' both are missing, the message argument is "ObraProcLot_Enc,Ident_Enc,". Only Is Nothing is
	''' tested, so an empty string passes.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objEmpRhEncObraInfo As EmpRhEncObraInfo)
		Dim campos As String = ""
		Try
			If objEmpRhEncObraInfo.ObraProcLot_Enc Is Nothing Then
				campos += "ObraProcLot_Enc,"
			End If
			If objEmpRhEncObraInfo.Ident_Enc Is Nothing Then
				campos += "Ident_Enc,"
			End If
			' One exception reports all missing fields at once instead of stopping at the first
			' one.
			If campos <> "" Then
				Throw New ExceptionValoresInvalidos("", campos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Writes the info into the in-memory set as an upsert. With rows loaded it searches by key and
	''' adds a row only when the search leaves DefaultView at EOF. Otherwise the found row is
	''' overwritten. For example, a loaded row with Num_Enc 7 and an info with Num_Enc 7 update that
	''' row in place instead of adding a second one.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objEmpRhEncObraInfo As EmpRhEncObraInfo)
		Try
			ValidaDados(objEmpRhEncObraInfo)
			If Me.RowCount <> 0 Then
				' After the search, DefaultView.EOF is what decides between adding and
				' overwriting, so the cursor position it leaves determines which row receives the
				' values below.
				Me.FindByPrimaryKey(objEmpRhEncObraInfo)
				If Me.DefaultView.EOF() Then
					MyBase.AddNew()
				End If
			Else
				' With no rows loaded there is nothing to search, so a new row is always added.
				MyBase.AddNew()
			End If
			' The key is assigned even when an existing row was found, which writes back the same
			' value.
			Me.Num_Enc = objEmpRhEncObraInfo.Num_Enc
			Me.EmpProcLot_Enc = objEmpRhEncObraInfo.EmpProcLot_Enc
			Me.ObraProcLot_Enc = objEmpRhEncObraInfo.ObraProcLot_Enc
			' Nullable columns copy the info's null state through SetColumnNull rather than a
			' default value, so a null in the info stays null in the row.
			If objEmpRhEncObraInfo.IsColumnNull(objEmpRhEncObraInfo.ColumnNames.EmpMesFech_Enc) Then
				Me.SetColumnNull(objEmpRhEncObraInfo.ColumnNames.EmpMesFech_Enc)
			Else
				Me.EmpMesFech_Enc = objEmpRhEncObraInfo.EmpMesFech_Enc
			End If
			If objEmpRhEncObraInfo.IsColumnNull(objEmpRhEncObraInfo.ColumnNames.DataFolhaMesFech_Enc) Then
				Me.SetColumnNull(objEmpRhEncObraInfo.ColumnNames.DataFolhaMesFech_Enc)
			Else
				Me.DataFolhaMesFech_Enc = objEmpRhEncObraInfo.DataFolhaMesFech_Enc
			End If
			' These non-nullable columns are copied without a null check, so the info's values are
			' written as they are.
			Me.TipoEnc_Enc = objEmpRhEncObraInfo.TipoEnc_Enc
			Me.TipoFolha_Enc = objEmpRhEncObraInfo.TipoFolha_Enc
			Me.TipoObra_Enc = objEmpRhEncObraInfo.TipoObra_Enc
			Me.ValorTotal_Enc = objEmpRhEncObraInfo.ValorTotal_Enc
			Me.ValorAPagar_Enc = objEmpRhEncObraInfo.ValorAPagar_Enc
			If objEmpRhEncObraInfo.IsColumnNull(objEmpRhEncObraInfo.ColumnNames.NumProc_Enc) Then
				Me.SetColumnNull(objEmpRhEncObraInfo.ColumnNames.NumProc_Enc)
			Else
				Me.NumProc_Enc = objEmpRhEncObraInfo.NumProc_Enc
			End If
			If objEmpRhEncObraInfo.IsColumnNull(objEmpRhEncObraInfo.ColumnNames.DataCad_Enc) Then
				Me.SetColumnNull(objEmpRhEncObraInfo.ColumnNames.DataCad_Enc)
			Else
				Me.DataCad_Enc = objEmpRhEncObraInfo.DataCad_Enc
			End If
			If objEmpRhEncObraInfo.IsColumnNull(objEmpRhEncObraInfo.ColumnNames.UsrCad_Enc) Then
				Me.SetColumnNull(objEmpRhEncObraInfo.ColumnNames.UsrCad_Enc)
			Else
				Me.UsrCad_Enc = objEmpRhEncObraInfo.UsrCad_Enc
			End If
			Me.Excluido_Enc = objEmpRhEncObraInfo.Excluido_Enc
			If objEmpRhEncObraInfo.IsColumnNull(objEmpRhEncObraInfo.ColumnNames.DataExclusao_Enc) Then
				Me.SetColumnNull(objEmpRhEncObraInfo.ColumnNames.DataExclusao_Enc)
			Else
				Me.DataExclusao_Enc = objEmpRhEncObraInfo.DataExclusao_Enc
			End If
			If objEmpRhEncObraInfo.IsColumnNull(objEmpRhEncObraInfo.ColumnNames.UsrExclusao_Enc) Then
				Me.SetColumnNull(objEmpRhEncObraInfo.ColumnNames.UsrExclusao_Enc)
			Else
				Me.UsrExclusao_Enc = objEmpRhEncObraInfo.UsrExclusao_Enc
			End If
			If objEmpRhEncObraInfo.IsColumnNull(objEmpRhEncObraInfo.ColumnNames.EmpPagadora_Enc) Then
				Me.SetColumnNull(objEmpRhEncObraInfo.ColumnNames.EmpPagadora_Enc)
			Else
				Me.EmpPagadora_Enc = objEmpRhEncObraInfo.EmpPagadora_Enc
			End If
			If objEmpRhEncObraInfo.IsColumnNull(objEmpRhEncObraInfo.ColumnNames.ObraPagadora_Enc) Then
				Me.SetColumnNull(objEmpRhEncObraInfo.ColumnNames.ObraPagadora_Enc)
			Else
				Me.ObraPagadora_Enc = objEmpRhEncObraInfo.ObraPagadora_Enc
			End If
			' Ident_Enc has already been checked against Nothing by ValidaDados at the start of
			' this method.
			Me.Ident_Enc = objEmpRhEncObraInfo.Ident_Enc
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Validation runs before the base Insert, so an info missing a required field never reaches
	''' the base insert.
	''' </summary>
	Public Sub Insert(ByVal objEmpRhEncObraInfo As EmpRhEncObraInfo)
		Try
			ValidaDados(objEmpRhEncObraInfo)
			
			MyBase.Insert(objEmpRhEncObraInfo)
		Catch ex As Exception
			Throw
		End Try
		
	End Sub		
	
	''' <summary>
	''' Same order as Insert: validation first, then the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objEmpRhEncObraInfo As EmpRhEncObraInfo)
		Try
			ValidaDados(objEmpRhEncObraInfo)
			
			MyBase.Alter(objEmpRhEncObraInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub		
	
	''' <summary>
	''' Builds an info that carries only the key and hands it to the info-based overload, which is
	''' all that overload reads from it.
	''' </summary>
	Public Sub Delete(ByVal Num_Enc As Integer)
		Try
			ValidaDELETE(Num_Enc)
			Dim objEmpRhEncObraInfo As New EmpRhEncObraInfo()
			objEmpRhEncObraInfo.Num_Enc = Num_Enc
			Me.Delete(objEmpRhEncObraInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' First deletes through the base, then removes the matching row from the local set. The
	''' position and filter are saved before the search, because the search moves the cursor, and
	''' restored after the row is removed. With no rows loaded the local step is skipped.
	''' </summary>
	Public Sub Delete(ByVal objEmpRhEncObraInfo As EmpRhEncObraInfo)
		Dim objEmpRhEncObra As New EmpRhEncObra()
		Try
			ValidaDELETE(objEmpRhEncObraInfo.Num_Enc)
			MyBase.Delete(objEmpRhEncObraInfo)
			If Me.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				' A fresh info holding only Num_Enc is used for the search, so the match depends
				' on the key alone.
				Dim objTemp as new EmpRhEncObraInfo 
				objTemp.Num_Enc = objEmpRhEncObraInfo.Num_Enc
				Me.FindByPrimaryKey(objTemp)
				If Not Me.DefaultView.EOF Then
					' Only the current row, the one found by the search, is deleted, and
					' AcceptChanges is applied to that same row.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Restores the position and filter saved before the search, so the caller's cursor
				' is back where it was.
				MyBase.RestaurarPosicaoFiltro()
        	End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Copies the current row into a new info. The test is false when EOF or BOF holds, that is,
	''' with no current row; then the info comes back with all defaults.
	''' </summary>
	Public Function GetInfoData() As EmpRhEncObraInfo
		Dim objEmpRhEncObraInfo As New EmpRhEncObraInfo()
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objEmpRhEncObraInfo.Num_Enc = Me.Num_Enc
			objEmpRhEncObraInfo.EmpProcLot_Enc = Me.EmpProcLot_Enc
			objEmpRhEncObraInfo.ObraProcLot_Enc = Me.ObraProcLot_Enc
			' Null columns are skipped, leaving the info's own initial value for that field rather
			' than copying a base default.
			If Not Me.IsColumnNull("EmpMesFech_Enc") Then
				objEmpRhEncObraInfo.EmpMesFech_Enc = Me.EmpMesFech_Enc
			End If
			If Not Me.IsColumnNull("DataFolhaMesFech_Enc") Then
				objEmpRhEncObraInfo.DataFolhaMesFech_Enc = Me.DataFolhaMesFech_Enc
			End If
			objEmpRhEncObraInfo.TipoEnc_Enc = Me.TipoEnc_Enc
			objEmpRhEncObraInfo.TipoFolha_Enc = Me.TipoFolha_Enc
			objEmpRhEncObraInfo.TipoObra_Enc = Me.TipoObra_Enc
			objEmpRhEncObraInfo.ValorTotal_Enc = Me.ValorTotal_Enc
			objEmpRhEncObraInfo.ValorAPagar_Enc = Me.ValorAPagar_Enc
			If Not Me.IsColumnNull("NumProc_Enc") Then
				objEmpRhEncObraInfo.NumProc_Enc = Me.NumProc_Enc
			End If
			If Not Me.IsColumnNull("DataCad_Enc") Then
				objEmpRhEncObraInfo.DataCad_Enc = Me.DataCad_Enc
			End If
			If Not Me.IsColumnNull("UsrCad_Enc") Then
				objEmpRhEncObraInfo.UsrCad_Enc = Me.UsrCad_Enc
			End If
			objEmpRhEncObraInfo.Excluido_Enc = Me.Excluido_Enc
			If Not Me.IsColumnNull("DataExclusao_Enc") Then
				objEmpRhEncObraInfo.DataExclusao_Enc = Me.DataExclusao_Enc
			End If
			If Not Me.IsColumnNull("UsrExclusao_Enc") Then
				objEmpRhEncObraInfo.UsrExclusao_Enc = Me.UsrExclusao_Enc
			End If
			If Not Me.IsColumnNull("EmpPagadora_Enc") Then
				objEmpRhEncObraInfo.EmpPagadora_Enc = Me.EmpPagadora_Enc
			End If
			If Not Me.IsColumnNull("ObraPagadora_Enc") Then
				objEmpRhEncObraInfo.ObraPagadora_Enc = Me.ObraPagadora_Enc
			End If
			' Copied without a null check. Ident_Enc is one of the two fields ValidaDadosNotNull
			' requires on the way in.
			objEmpRhEncObraInfo.Ident_Enc = Me.Ident_Enc
		End If
		Return objEmpRhEncObraInfo
	
	End Function
	
End Class
