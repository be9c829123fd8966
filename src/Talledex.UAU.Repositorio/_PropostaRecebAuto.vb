' Maps the PropostaRecebAuto table onto an ADODB-backed entity derived from SqlClientEntity. Typed
' and string properties read and write the current recordset row. LoadAll and LoadByPrimaryKey
' fill that recordset, and the three Get...Command overrides hand the base class the insert,
' update and delete commands it runs. AddNew, Insert, Alter and Delete take a
' PropostaRecebAutoInfo, run ValidaDados first and then defer to the base class; GetInfoData
' copies the current row back into a fresh info object. The nested Parameters and ColumnNames
' types supply the parameter definitions and column-name strings the rest keys on. WhereClause,
' AggregateClause and JoinClause wrap each column so callers can add filter, aggregate and join
' conditions to the entity's Query, with Num_rea serving as both primary key and identity.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL


''' <summary>
''' Declared MustInherit, so it is used through a derived type. All state declared below, namely the
''' field slots, the lazily created Where, Aggregate and Joins helpers and the column-name object,
''' belongs to one entity instance and works against that instance's current recordset row.
''' </summary>
Public MustInherit Class _PropostaRecebAuto
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one UAUADODB.Field slot per column. Each typed property passes its slot, together with
	''' the literal column name, to MyBase.GetField on every read and write. The private MyFields
	''' type keeps these slots off the public surface of the entity.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New() 
		' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
		' command text, and the WhereClause tear-offs when they register conditions. Changing it
		' here redirects all of them at once.
		Me.QuerySource = "PropostaRecebAuto"
	End Sub

	''' <summary>
	''' Only defers to the base class. The overload that takes a PropostaRecebAutoInfo calls
	''' MyBase.AddNew directly, so code placed here would not run on that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
				 
	End Sub
	
	''' <summary>
	''' Loads every row of QuerySource with no parameters and plain-text command type, and returns
	''' whatever LoadFromSql reports. The parameter list is Nothing rather than an empty
	''' ListDictionary, so no declaration prefix is built, unlike in LoadByPrimaryKey.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parametros As ListDictionary = Nothing
		
		
    	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)

	End Function

	
	''' <summary>
	''' Builds the query in three parts that are concatenated at the end: a declaration prefix made
	''' from the parameter list holding Num_rea, the SELECT text ending in "WHERE ", and the key
	''' condition from GetWherePrimaryKey. The result of LoadFromSql is passed through unchanged.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_rea As Long) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
		Dim where As String = ""
				' Parameters.Num_rea is a shared property that calls CriaADODBAParameter on each
				' read. The list pairs that definition with the key value for
				' CriaDeclaracaoParametros and LoadFromSql.
				parametros.Add(_PropostaRecebAuto.Parameters.Num_rea, Num_rea)
		
		Dim strParam As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

		' At this point where is still "", so the text ends with "WHERE " and waits for the key
		' condition appended on the return line. Where must be assigned before that final
		' concatenation, or the query would end on a bare WHERE.
		strParam &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where

		where = Me.GetWherePrimaryKey

		Return MyBase.LoadFromSql(strParam & where, parametros, CommandTypeEnum.adCmdText)
	End Function

	' -------- Expõe o enumerado de Nomes de campo para consumo por Views
	Private alx As PropostaRecebAutoColumnNames
	''' <summary>
	''' Creates the PropostaRecebAutoColumnNames instance on the first call and returns the same
	''' instance afterwards. That class exposes the column names as instance properties because the
	''' ColumnNames constants are marked ComVisible(False).
	''' </summary>
	Public Function ColumnNamesCOM() As PropostaRecebAutoColumnNames 
		if alx is nothing then alx = New PropostaRecebAutoColumnNames()
        Return alx
	End Function

	''' <summary>
	''' Every typed property follows this pattern: the getter reads through GetField plus the
	''' matching Get method, and the setter writes through the matching Set method. No null check is
	''' made here. The s_ properties, AddNew and GetInfoData test IsColumnNull themselves before
	''' reading or writing.
	''' </summary>
	Public Overridable Property [Num_rea]() As Long
		Get
	    	Return MyBase.GetLong(MyBase.GetField(fields.Num_rea, "Num_rea"))
		End Get
		Set
		    MyBase.SetLong(MyBase.GetField(fields.Num_rea, "Num_rea"), value)
		End Set
	End Property
	
	Public Overridable Property [Banco_rea]() As Short
		Get
	    	Return MyBase.GetShort(MyBase.GetField(fields.Banco_rea, "Banco_rea"))
		End Get
		Set
		    MyBase.SetShort(MyBase.GetField(fields.Banco_rea, "Banco_rea"), value)
		End Set
	End Property
	
	''' <summary>
	''' Long, like Num_rea, and paired with a BigInt parameter. AddNew copies it from the info
	''' object without a null check.
	''' </summary>
	Public Overridable Property [SeuNum_rea]() As Long
		Get
	    	Return MyBase.GetLong(MyBase.GetField(fields.SeuNum_rea, "SeuNum_rea"))
		End Get
		Set
		    MyBase.SetLong(MyBase.GetField(fields.SeuNum_rea, "SeuNum_rea"), value)
		End Set
	End Property
	
	Public Overridable Property [NumParcGerPpar_rea]() As Integer
		Get
	    	Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGerPpar_rea, "NumParcGerPpar_rea"))
		End Get
		Set
		    MyBase.SetInteger(MyBase.GetField(fields.NumParcGerPpar_rea, "NumParcGerPpar_rea"), value)
		End Set
	End Property
	
	''' <summary>
	''' The only String column. Its parameter is VarChar with size 3, and it is the single column
	''' ValidaDadosNotNull requires to be other than Nothing.
	''' </summary>
	Public Overridable Property [TipoPpar_rea]() As String
		Get
	    	Return MyBase.GetString(MyBase.GetField(fields.TipoPpar_rea, "TipoPpar_rea"))
		End Get
		Set
		    MyBase.SetString(MyBase.GetField(fields.TipoPpar_rea, "TipoPpar_rea"), value)
		End Set
	End Property
	
	Public Overridable Property [NumParcPpar_rea]() As Integer
		Get
	    	Return MyBase.GetInteger(MyBase.GetField(fields.NumParcPpar_rea, "NumParcPpar_rea"))
		End Get
		Set
		    MyBase.SetInteger(MyBase.GetField(fields.NumParcPpar_rea, "NumParcPpar_rea"), value)
		End Set
	End Property
	
	Public Overridable Property [NumProp_rea]() As Integer
		Get
	    	Return MyBase.GetInteger(MyBase.GetField(fields.NumProp_rea, "NumProp_rea"))
		End Get
		Set
		    MyBase.SetInteger(MyBase.GetField(fields.NumProp_rea, "NumProp_rea"), value)
		End Set
	End Property
	
	''' <summary>
	''' Byte columns (Agrupado_rea, ComRes_rea, Antecipado_rea, StatusCarteira_rea) pair with
	''' TinyInt parameters, so values are held in the 0 to 255 range of Byte.
	''' </summary>
	Public Overridable Property [Agrupado_rea]() As Byte
		Get
	    	Return MyBase.GetByte(MyBase.GetField(fields.Agrupado_rea, "Agrupado_rea"))
		End Get
		Set
		    MyBase.SetByte(MyBase.GetField(fields.Agrupado_rea, "Agrupado_rea"), value)
		End Set
	End Property
	
	''' <summary>
	''' DataEmis_rea is one of the eight columns, with ValorPar_rea, Status_rea, DataGera_rea,
	''' NumArq_rea, ValDesc_rea, ValRecebido_rea and DataLimiteDescCond_rea, whose null state AddNew
	''' and GetInfoData carry across instead of copying a value.
	''' </summary>
	Public Overridable Property [DataEmis_rea]() As DateTime
		Get
	    	Return MyBase.GetDateTime(MyBase.GetField(fields.DataEmis_rea, "DataEmis_rea"))
		End Get
		Set
		    MyBase.SetDateTime(MyBase.GetField(fields.DataEmis_rea, "DataEmis_rea"), value)
		End Set
	End Property
	
	''' <summary>
	''' The Double columns pair with parameters built from UAUADODB.DataTypeEnum.adDouble through
	''' the overload that takes 18 and CShort(6), not from SqlDbType.
	''' </summary>
	Public Overridable Property [ValorPar_rea]() As Double
		Get
	    	Return MyBase.GetDouble(MyBase.GetField(fields.ValorPar_rea, "ValorPar_rea"))
		End Get
		Set
		    MyBase.SetDouble(MyBase.GetField(fields.ValorPar_rea, "ValorPar_rea"), value)
		End Set
	End Property
	
	Public Overridable Property [Status_rea]() As Integer
		Get
	    	Return MyBase.GetInteger(MyBase.GetField(fields.Status_rea, "Status_rea"))
		End Get
		Set
		    MyBase.SetInteger(MyBase.GetField(fields.Status_rea, "Status_rea"), value)
		End Set
	End Property
	
	Public Overridable Property [ComRes_rea]() As Byte
		Get
	    	Return MyBase.GetByte(MyBase.GetField(fields.ComRes_rea, "ComRes_rea"))
		End Get
		Set
		    MyBase.SetByte(MyBase.GetField(fields.ComRes_rea, "ComRes_rea"), value)
		End Set
	End Property
	
	Public Overridable Property [ValorRes_rea]() As Double
		Get
	    	Return MyBase.GetDouble(MyBase.GetField(fields.ValorRes_rea, "ValorRes_rea"))
		End Get
		Set
		    MyBase.SetDouble(MyBase.GetField(fields.ValorRes_rea, "ValorRes_rea"), value)
		End Set
	End Property
	
	Public Overridable Property [DataGera_rea]() As DateTime
		Get
	    	Return MyBase.GetDateTime(MyBase.GetField(fields.DataGera_rea, "DataGera_rea"))
		End Get
		Set
		    MyBase.SetDateTime(MyBase.GetField(fields.DataGera_rea, "DataGera_rea"), value)
		End Set
	End Property
	
	Public Overridable Property [NumArq_rea]() As Integer
		Get
	    	Return MyBase.GetInteger(MyBase.GetField(fields.NumArq_rea, "NumArq_rea"))
		End Get
		Set
		    MyBase.SetInteger(MyBase.GetField(fields.NumArq_rea, "NumArq_rea"), value)
		End Set
	End Property
	
	''' <summary>
	''' Read and written with no null handling in AddNew or GetInfoData; the value is always copied
	''' in both directions.
	''' </summary>
	Public Overridable Property [Antecipado_rea]() As Byte
		Get
	    	Return MyBase.GetByte(MyBase.GetField(fields.Antecipado_rea, "Antecipado_rea"))
		End Get
		Set
		    MyBase.SetByte(MyBase.GetField(fields.Antecipado_rea, "Antecipado_rea"), value)
		End Set
	End Property
	
	Public Overridable Property [StatusCarteira_rea]() As Byte
		Get
	    	Return MyBase.GetByte(MyBase.GetField(fields.StatusCarteira_rea, "StatusCarteira_rea"))
		End Get
		Set
		    MyBase.SetByte(MyBase.GetField(fields.StatusCarteira_rea, "StatusCarteira_rea"), value)
		End Set
	End Property
	
	Public Overridable Property [ValDesc_rea]() As Double
		Get
	    	Return MyBase.GetDouble(MyBase.GetField(fields.ValDesc_rea, "ValDesc_rea"))
		End Get
		Set
		    MyBase.SetDouble(MyBase.GetField(fields.ValDesc_rea, "ValDesc_rea"), value)
		End Set
	End Property
	
	Public Overridable Property [ValRecebido_rea]() As Double
		Get
	    	Return MyBase.GetDouble(MyBase.GetField(fields.ValRecebido_rea, "ValRecebido_rea"))
		End Get
		Set
		    MyBase.SetDouble(MyBase.GetField(fields.ValRecebido_rea, "ValRecebido_rea"), value)
		End Set
	End Property
	
	''' <summary>
	''' Copied unconditionally by AddNew and GetInfoData, while DataLimiteDescCond_rea, the next
	''' column, goes through an IsColumnNull check on both paths.
	''' </summary>
	Public Overridable Property [ValDescontoCondicional_rea]() As Double
		Get
	    	Return MyBase.GetDouble(MyBase.GetField(fields.ValDescontoCondicional_rea, "ValDescontoCondicional_rea"))
		End Get
		Set
		    MyBase.SetDouble(MyBase.GetField(fields.ValDescontoCondicional_rea, "ValDescontoCondicional_rea"), value)
		End Set
	End Property
	
	Public Overridable Property [DataLimiteDescCond_rea]() As DateTime
		Get
	    	Return MyBase.GetDateTime(MyBase.GetField(fields.DataLimiteDescCond_rea, "DataLimiteDescCond_rea"))
		End Get
		Set
		    MyBase.SetDateTime(MyBase.GetField(fields.DataLimiteDescCond_rea, "DataLimiteDescCond_rea"), value)
		End Set
	End Property
	
	
	''' <summary>
	''' Every s_ property gives a text view of its typed column. The getter returns String.Empty for
	''' a null column, otherwise the text from the matching GetXAsString. The setter maps an empty
	''' value to a null column. Because VB string = treats Nothing as equal to "", assigning Nothing
	''' also nulls the column.
	''' </summary>
	Public Overridable Property [s_Num_rea]() As String
		Get
		    If Me.IsColumnNull(ColumnNames.Num_rea) Then
		        Return String.Empty
		    Else
			    Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_rea, "Num_rea"))
			End If
		End Get
		Set
		If String.Empty = value Then
		    Me.SetColumnNull(ColumnNames.Num_rea)
		Else
		    ' The parsed value is written through the Overridable typed property, not the field
		    ' directly, so a derived override of Num_rea also sees writes made through s_Num_rea.
		    Me.[Num_rea] = MyBase.SetLongAsString(value)
		End If
		End Set
	End Property
		
	''' <summary>
	''' Same text/null mapping as s_Num_rea. For example, assigning "" leaves Banco_rea null, and
	''' reading it back gives "", not "0".
	''' </summary>
	Public Overridable Property [s_Banco_rea]() As String
		Get
		    If Me.IsColumnNull(ColumnNames.Banco_rea) Then
		        Return String.Empty
		    Else
			    Return MyBase.GetShortAsString(MyBase.GetField(fields.Banco_rea, "Banco_rea"))
			End If
		End Get
		Set
		If String.Empty = value Then
		    Me.SetColumnNull(ColumnNames.Banco_rea)
		Else
		    Me.[Banco_rea] = MyBase.SetShortAsString(value)
		End If
		End Set
	End Property
		
	Public Overridable Property [s_SeuNum_rea]() As String
		Get
		    If Me.IsColumnNull(ColumnNames.SeuNum_rea) Then
		        Return String.Empty
		    Else
			    Return MyBase.GetLongAsString(MyBase.GetField(fields.SeuNum_rea, "SeuNum_rea"))
			End If
		End Get
		Set
		If String.Empty = value Then
		    Me.SetColumnNull(ColumnNames.SeuNum_rea)
		Else
		    Me.[SeuNum_rea] = MyBase.SetLongAsString(value)
		End If
		End Set
	End Property
		
	Public Overridable Property [s_NumParcGerPpar_rea]() As String
		Get
		    If Me.IsColumnNull(ColumnNames.NumParcGerPpar_rea) Then
		        Return String.Empty
		    Else
			    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGerPpar_rea, "NumParcGerPpar_rea"))
			End If
		End Get
		Set
		If String.Empty = value Then
		    Me.SetColumnNull(ColumnNames.NumParcGerPpar_rea)
		Else
		    Me.[NumParcGerPpar_rea] = MyBase.SetIntegerAsString(value)
		End If
		End Set
	End Property
		
	''' <summary>
	''' For this String column the empty string cannot be stored as a value through s_TipoPpar_rea:
	''' assigning "" makes the column null, and ValidaDadosNotNull checks only for Nothing on the
	''' info object, not on this row.
	''' </summary>
	Public Overridable Property [s_TipoPpar_rea]() As String
		Get
		    If Me.IsColumnNull(ColumnNames.TipoPpar_rea) Then
		        Return String.Empty
		    Else
			    Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoPpar_rea, "TipoPpar_rea"))
			End If
		End Get
		Set
		If String.Empty = value Then
		    Me.SetColumnNull(ColumnNames.TipoPpar_rea)
		Else
		    Me.[TipoPpar_rea] = MyBase.SetStringAsString(value)
		End If
		End Set
	End Property
		
	Public Overridable Property [s_NumParcPpar_rea]() As String
		Get
		    If Me.IsColumnNull(ColumnNames.NumParcPpar_rea) Then
		        Return String.Empty
		    Else
			    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcPpar_rea, "NumParcPpar_rea"))
			End If
		End Get
		Set
		If String.Empty = value Then
		    Me.SetColumnNull(ColumnNames.NumParcPpar_rea)
		Else
		    Me.[NumParcPpar_rea] = MyBase.SetIntegerAsString(value)
		End If
		End Set
	End Property
		
	Public Overridable Property [s_NumProp_rea]() As String
		Get
		    If Me.IsColumnNull(ColumnNames.NumProp_rea) Then
		        Return String.Empty
		    Else
			    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProp_rea, "NumProp_rea"))
			End If
		End Get
		Set
		If String.Empty = value Then
		    Me.SetColumnNull(ColumnNames.NumProp_rea)
		Else
		    Me.[NumProp_rea] = MyBase.SetIntegerAsString(value)
		End If
		End Set
	End Property
		
	Public Overridable Property [s_Agrupado_rea]() As String
		Get
		    If Me.IsColumnNull(ColumnNames.Agrupado_rea) Then
		        Return String.Empty
		    Else
			    Return MyBase.GetByteAsString(MyBase.GetField(fields.Agrupado_rea, "Agrupado_rea"))
			End If
		End Get
		Set
		If String.Empty = value Then
		    Me.SetColumnNull(ColumnNames.Agrupado_rea)
		Else
		    Me.[Agrupado_rea] = MyBase.SetByteAsString(value)
		End If
		End Set
	End Property
		
	''' <summary>
	''' The text format for reading and parsing dates is left to GetDateTimeAsString and
	''' SetDateTimeAsString; this property adds only the empty-string/null mapping.
	''' </summary>
	Public Overridable Property [s_DataEmis_rea]() As String
		Get
		    If Me.IsColumnNull(ColumnNames.DataEmis_rea) Then
		        Return String.Empty
		    Else
			    Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataEmis_rea, "DataEmis_rea"))
			End If
		End Get
		Set
		If String.Empty = value Then
		    Me.SetColumnNull(ColumnNames.DataEmis_rea)
		Else
		    Me.[DataEmis_rea] = MyBase.SetDateTimeAsString(value)
		End If
		End Set
	End Property
		
	''' <summary>
	''' Both reading and writing the text form go through the base conversions for Double, so the
	''' round trip of a value depends on those helpers.
	''' </summary>
	Public Overridable Property [s_ValorPar_rea]() As String
		Get
		    If Me.IsColumnNull(ColumnNames.ValorPar_rea) Then
		        Return String.Empty
		    Else
			    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorPar_rea, "ValorPar_rea"))
			End If
		End Get
		Set
		If String.Empty = value Then
		    Me.SetColumnNull(ColumnNames.ValorPar_rea)
		Else
		    Me.[ValorPar_rea] = MyBase.SetDoubleAsString(value)
		End If
		End Set
	End Property
		
	Public Overridable Property [s_Status_rea]() As String
		Get
		    If Me.IsColumnNull(ColumnNames.Status_rea) Then
		        Return String.Empty
		    Else
			    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Status_rea, "Status_rea"))
			End If
		End Get
		Set
		If String.Empty = value Then
		    Me.SetColumnNull(ColumnNames.Status_rea)
		Else
		    Me.[Status_rea] = MyBase.SetIntegerAsString(value)
		End If
		End Set
	End Property
		
	Public Overridable Property [s_ComRes_rea]() As String
		Get
		    If Me.IsColumnNull(ColumnNames.ComRes_rea) Then
		        Return String.Empty
		    Else
			    Return MyBase.GetByteAsString(MyBase.GetField(fields.ComRes_rea, "ComRes_rea"))
			End If
		End Get
		Set
		If String.Empty = value Then
		    Me.SetColumnNull(ColumnNames.ComRes_rea)
		Else
		    Me.[ComRes_rea] = MyBase.SetByteAsString(value)
		End If
		End Set
	End Property
		
	Public Overridable Property [s_ValorRes_rea]() As String
		Get
		    If Me.IsColumnNull(ColumnNames.ValorRes_rea) Then
		        Return String.Empty
		    Else
			    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorRes_rea, "ValorRes_rea"))
			End If
		End Get
		Set
		If String.Empty = value Then
		    Me.SetColumnNull(ColumnNames.ValorRes_rea)
		Else
		    Me.[ValorRes_rea] = MyBase.SetDoubleAsString(value)
		End If
		End Set
	End Property
		
	Public Overridable Property [s_DataGera_rea]() As String
		Get
		    If Me.IsColumnNull(ColumnNames.DataGera_rea) Then
		        Return String.Empty
		    Else
			    Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataGera_rea, "DataGera_rea"))
			End If
		End Get
		Set
		If String.Empty = value Then
		    Me.SetColumnNull(ColumnNames.DataGera_rea)
		Else
		    Me.[DataGera_rea] = MyBase.SetDateTimeAsString(value)
		End If
		End Set
	End Property
		
	Public Overridable Property [s_NumArq_rea]() As String
		Get
		    If Me.IsColumnNull(ColumnNames.NumArq_rea) Then
		        Return String.Empty
		    Else
			    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumArq_rea, "NumArq_rea"))
			End If
		End Get
		Set
		If String.Empty = value Then
		    Me.SetColumnNull(ColumnNames.NumArq_rea)
		Else
		    Me.[NumArq_rea] = MyBase.SetIntegerAsString(value)
		End If
		End Set
	End Property
		
	Public Overridable Property [s_Antecipado_rea]() As String
		Get
		    If Me.IsColumnNull(ColumnNames.Antecipado_rea) Then
		        Return String.Empty
		    Else
			    Return MyBase.GetByteAsString(MyBase.GetField(fields.Antecipado_rea, "Antecipado_rea"))
			End If
		End Get
		Set
		If String.Empty = value Then
		    Me.SetColumnNull(ColumnNames.Antecipado_rea)
		Else
		    Me.[Antecipado_rea] = MyBase.SetByteAsString(value)
		End If
		End Set
	End Property
		
	Public Overridable Property [s_StatusCarteira_rea]() As String
		Get
		    If Me.IsColumnNull(ColumnNames.StatusCarteira_rea) Then
		        Return String.Empty
		    Else
			    Return MyBase.GetByteAsString(MyBase.GetField(fields.StatusCarteira_rea, "StatusCarteira_rea"))
			End If
		End Get
		Set
		If String.Empty = value Then
		    Me.SetColumnNull(ColumnNames.StatusCarteira_rea)
		Else
		    Me.[StatusCarteira_rea] = MyBase.SetByteAsString(value)
		End If
		End Set
	End Property
		
	Public Overridable Property [s_ValDesc_rea]() As String
		Get
		    If Me.IsColumnNull(ColumnNames.ValDesc_rea) Then
		        Return String.Empty
		    Else
			    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDesc_rea, "ValDesc_rea"))
			End If
		End Get
		Set
		If String.Empty = value Then
		    Me.SetColumnNull(ColumnNames.ValDesc_rea)
		Else
		    Me.[ValDesc_rea] = MyBase.SetDoubleAsString(value)
		End If
		End Set
	End Property
		
	Public Overridable Property [s_ValRecebido_rea]() As String
		Get
		    If Me.IsColumnNull(ColumnNames.ValRecebido_rea) Then
		        Return String.Empty
		    Else
			    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValRecebido_rea, "ValRecebido_rea"))
			End If
		End Get
		Set
		If String.Empty = value Then
		    Me.SetColumnNull(ColumnNames.ValRecebido_rea)
		Else
		    Me.[ValRecebido_rea] = MyBase.SetDoubleAsString(value)
		End If
		End Set
	End Property
		
	Public Overridable Property [s_ValDescontoCondicional_rea]() As String
		Get
		    If Me.IsColumnNull(ColumnNames.ValDescontoCondicional_rea) Then
		        Return String.Empty
		    Else
			    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDescontoCondicional_rea, "ValDescontoCondicional_rea"))
			End If
		End Get
		Set
		If String.Empty = value Then
		    Me.SetColumnNull(ColumnNames.ValDescontoCondicional_rea)
		Else
		    Me.[ValDescontoCondicional_rea] = MyBase.SetDoubleAsString(value)
		End If
		End Set
	End Property
		
	Public Overridable Property [s_DataLimiteDescCond_rea]() As String
		Get
		    If Me.IsColumnNull(ColumnNames.DataLimiteDescCond_rea) Then
		        Return String.Empty
		    Else
			    Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataLimiteDescCond_rea, "DataLimiteDescCond_rea"))
			End If
		End Get
		Set
		If String.Empty = value Then
		    Me.SetColumnNull(ColumnNames.DataLimiteDescCond_rea)
		Else
		    Me.[DataLimiteDescCond_rea] = MyBase.SetDateTimeAsString(value)
		End If
		End Set
	End Property
		
	''' <summary>
	''' Backing field for Where; stays Nothing until the property is first read.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Creates one WhereClause bound to this entity on the first read and returns it afterwards.
	''' Its per-column properties reach this entity's Query and QuerySource through the stored
	''' reference.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' Same lazy pattern as Where. The backing field _aggregateClause is declared after this
	''' property, which VB allows for class fields.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If
		
				return _aggregateClause
        	End Get
	End Property

	
	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' The insert text is built from the parameter collection itself. For example, the 20 non-key
	''' parameters give "[Banco_rea],...,[DataLimiteDescCond_rea]" and "?,...,?" with 20 markers,
	''' and the trailing SELECT adds a 21st "?" for the 21st parameter, Num_rea. ADO binds ? markers
	''' by position, so the text relies on CreateParameters appending Num_rea last.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    	Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
    	
   		Dim strColunas As New System.Text.StringBuilder()
   		Dim strValues As New System.Text.StringBuilder()
    	cmd.CommandType = CommandTypeEnum.adCmdText
    	CreateParameters(cmd)
    	For Each oP As UAUADODB.Parameter In cmd.Parameters
	        ' Only the identity column is skipped. Column names come from stripping "@" off each
	        ' parameter name, so a parameter name must match its column name apart from that
	        ' prefix.
	        If oP.Name <> _PropostaRecebAuto.Parameters.Num_rea.Name Then	
	            strColunas.Append("[")
	            strColunas.Append(oP.Name.Replace("@", ""))
	            strColunas.Append("],")
	            strValues.Append("?,")
			End IF
   	    Next
   	    Dim paramRetorno As UAUADODB.Parameter = New ParameterClass
		
		' The key parameter is looked up by name and switched to output, so the value written by
		' the SELECT after the INSERT comes back through it.
		paramRetorno = cmd.Parameters(_PropostaRecebAuto.Parameters.Num_rea.Name)
		paramRetorno.Direction = ParameterDirectionEnum.adParamOutput
		
		' ToString(0, Length - 1) trims the trailing comma left by the loop. SCOPE_IDENTITY() is
		' the SQL Server function that returns the last identity value generated in the current
		' scope, which here is the new row's Num_rea.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " + " SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, strColunas.ToString(0, strColunas.Length - 1), strValues.ToString(0, strValues.Length - 1), "?"})

    	Return cmd 
	End Function
	
	''' <summary>
	''' Uses the same 21 parameters in the same order as the insert. The command text comes from the
	''' base GetSQLUpdate, which is given this parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
   		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
    	cmd.CommandType = CommandTypeEnum.adCmdText
    	
    	CreateParameters(cmd) 
    
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
    	Return cmd 
	End Function
	
	''' <summary>
	''' Only the key parameter is attached. The text starts with the declaration prefix from
	''' CriaDeclaracaoParametros and then has the DELETE appended with +=, so the prefix stays in
	''' front; assigning with = on the second step would drop it.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strColunas As New System.Text.StringBuilder()
   		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
    	cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_rea)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		with cmd
			.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
    	end with
			
    	Return cmd 
	End Function
	
	''' <summary>
	''' Order of appends is significant: positional ? markers in GetInsertCommand pair with
	''' parameters in this order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		'CRIA UM COMMAND ADODB PASSADO POR PARAMETRO A PARTIR DOS PARÂMETROS PERSONALIZADOS DA CLASSE FILHA
		cmd.Parameters.Append(Parameters.Banco_rea)
		cmd.Parameters.Append(Parameters.SeuNum_rea)
		cmd.Parameters.Append(Parameters.NumParcGerPpar_rea)
		cmd.Parameters.Append(Parameters.TipoPpar_rea)
		cmd.Parameters.Append(Parameters.NumParcPpar_rea)
		cmd.Parameters.Append(Parameters.NumProp_rea)
		cmd.Parameters.Append(Parameters.Agrupado_rea)
		cmd.Parameters.Append(Parameters.DataEmis_rea)
		cmd.Parameters.Append(Parameters.ValorPar_rea)
		cmd.Parameters.Append(Parameters.Status_rea)
		cmd.Parameters.Append(Parameters.ComRes_rea)
		cmd.Parameters.Append(Parameters.ValorRes_rea)
		cmd.Parameters.Append(Parameters.DataGera_rea)
		cmd.Parameters.Append(Parameters.NumArq_rea)
		cmd.Parameters.Append(Parameters.Antecipado_rea)
		cmd.Parameters.Append(Parameters.StatusCarteira_rea)
		cmd.Parameters.Append(Parameters.ValDesc_rea)
		cmd.Parameters.Append(Parameters.ValRecebido_rea)
		cmd.Parameters.Append(Parameters.ValDescontoCondicional_rea)
		cmd.Parameters.Append(Parameters.DataLimiteDescCond_rea)
		' Appended last on purpose. The final ? of the insert text, the one after
		' SCOPE_IDENTITY(), binds to this parameter, so moving it would shift every column onto
		' the wrong value.
		cmd.Parameters.Append(Parameters.Num_rea)
    End Sub
    
    
    ''' <summary>
    ''' Num_rea is the single key column reported to the base class.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
			return new String(){"Num_rea"}
    End Function

    ''' <summary>
    ''' The identity column named here is the one GetInsertCommand leaves out of the column list and
    ''' reads back through the output parameter.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        return "Num_rea"
    End Function

	''' <summary>
	''' Positions the cursor by zero-based index by rewinding and stepping forward, so cost grows
	''' with Index. Index 0, or any negative value, leaves the first row current. Index equal to or
	''' above RowCount steps RowCount - 1 times from the first row, to the last row. With 10 rows,
	''' Item(3) makes the fourth row current and Item(15) moves 9 times, ending on the tenth row.
	''' With no rows any index only rewinds.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
        ' Each branch rewinds before stepping, so the final position depends only on Index and
        ' RowCount, not on where the cursor stood before the call.
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            ' The loop runs from 0 to RowCount - 2, that is RowCount - 1 moves. With RowCount 1 or
            ' 0 the range is empty and the cursor stays where Rewind left it.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Exit Sub
        End If
        If (Index <= 0) Then
            Me.Rewind()
            Exit Sub
        End If
        Me.Rewind()
        ' Reached only with 0 < Index < RowCount. The loop runs Index times from the first row, so
        ' Index 3 moves three times and lands on the fourth row.
        For i As Integer = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub

	''' <summary>
	''' Backing field for Joins; set once and then reused.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' On the first read, creates the JoinsProxy and registers it with Query.SetJoins, which
	''' happens only once. Later reads return that same proxy, so joins added through it stay
	''' attached to this entity's Query.
	''' </summary>
	Public ReadOnly Property [Joins] As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)	
			End If
			
			return _joins
		End Get
	End Property
	
	' -------- Métodos para Validação
	Private Sub ValidaDados(objPropostaRecebAutoInfo As PropostaRecebAutoInfo)
		' Throw with no operand rethrows the caught exception with its stack trace intact, so
		' callers see the original ExceptionValoresInvalidos from ValidaDadosNotNull.
		Try 
			ValidaDadosNotNull(objPropostaRecebAutoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_rea As Long)

	End Sub
	
	''' <summary>
	''' Builds a comma-terminated list of required columns that are Nothing on the info object and
	''' throws once if the list is not empty. Only TipoPpar_rea is checked: when it is Nothing, resp
	''' becomes "TipoPpar_rea," and the exception carries that text. An empty string passes.
	''' </summary>
	Private Sub ValidaDadosNotNull(objPropostaRecebAutoInfo As PropostaRecebAutoInfo)
		Dim resp As String = ""

		Try
			If objPropostaRecebAutoInfo.TipoPpar_rea Is Nothing Then
				resp += "TipoPpar_rea,"
			End If
		
		    If resp <> "" Then
		        Throw New ExceptionValoresInvalidos("", resp)
		    End If

		Catch ex As Exception
			Throw
		End Try

	End Sub
	' -------- Fim dos Métodos para Validação

	Public Overloads Sub AddNew(ByVal objPropostaRecebAutoInfo As PropostaRecebAutoInfo) 
		Try
            ValidaDados(objPropostaRecebAutoInfo)

		    ' With no rows loaded, a new row is always added. Otherwise the key is searched first,
		    ' and an existing row with the same Num_rea becomes current and is overwritten below
		    ' instead of being duplicated.
		    If Me.RowCount <> 0 Then
		        Me.FindByPrimaryKey(objPropostaRecebAutoInfo)
                ' After FindByPrimaryKey, EOF means no row matched the info object's key, so a new
                ' row is added. When a row matched, that row stays current for the assignments
                ' that follow.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' ADD
            Me.[Banco_rea] = objPropostaRecebAutoInfo.Banco_rea

            ' ADD
            Me.[SeuNum_rea] = objPropostaRecebAutoInfo.SeuNum_rea

            ' ADD
            Me.[NumParcGerPpar_rea] = objPropostaRecebAutoInfo.NumParcGerPpar_rea

            ' ADD
            Me.[TipoPpar_rea] = objPropostaRecebAutoInfo.TipoPpar_rea

            ' ADD
            Me.[NumParcPpar_rea] = objPropostaRecebAutoInfo.NumParcPpar_rea

            ' ADD
            Me.[NumProp_rea] = objPropostaRecebAutoInfo.NumProp_rea

            ' ADD
            Me.[Agrupado_rea] = objPropostaRecebAutoInfo.Agrupado_rea

            ' ADD
            If objPropostaRecebAutoInfo.IsColumnNull(objPropostaRecebAutoInfo.ColumnNames().DataEmis_rea) Then
                ' Null on the info object is carried over as a null column, not a default value.
                ' The eight columns handled this way match the eight that GetInfoData checks with
                ' IsColumnNull before copying.
                Me.SetColumnNull(objPropostaRecebAutoInfo.ColumnNames().DataEmis_rea)
            Else
                Me.[DataEmis_rea] = objPropostaRecebAutoInfo.DataEmis_rea
            End If

            ' ADD
            If objPropostaRecebAutoInfo.IsColumnNull(objPropostaRecebAutoInfo.ColumnNames().ValorPar_rea) Then
                Me.SetColumnNull(objPropostaRecebAutoInfo.ColumnNames().ValorPar_rea)
            Else
                Me.[ValorPar_rea] = objPropostaRecebAutoInfo.ValorPar_rea
            End If

            ' ADD
            If objPropostaRecebAutoInfo.IsColumnNull(objPropostaRecebAutoInfo.ColumnNames().Status_rea) Then
                Me.SetColumnNull(objPropostaRecebAutoInfo.ColumnNames().Status_rea)
            Else
                Me.[Status_rea] = objPropostaRecebAutoInfo.Status_rea
            End If

            ' ADD
            Me.[ComRes_rea] = objPropostaRecebAutoInfo.ComRes_rea

            ' ADD
            Me.[ValorRes_rea] = objPropostaRecebAutoInfo.ValorRes_rea

            ' ADD
            If objPropostaRecebAutoInfo.IsColumnNull(objPropostaRecebAutoInfo.ColumnNames().DataGera_rea) Then
                Me.SetColumnNull(objPropostaRecebAutoInfo.ColumnNames().DataGera_rea)
            Else
                Me.[DataGera_rea] = objPropostaRecebAutoInfo.DataGera_rea
            End If

            ' ADD
            If objPropostaRecebAutoInfo.IsColumnNull(objPropostaRecebAutoInfo.ColumnNames().NumArq_rea) Then
                Me.SetColumnNull(objPropostaRecebAutoInfo.ColumnNames().NumArq_rea)
            Else
                Me.[NumArq_rea] = objPropostaRecebAutoInfo.NumArq_rea
            End If

            ' ADD
            Me.[Antecipado_rea] = objPropostaRecebAutoInfo.Antecipado_rea

            ' ADD
            Me.[StatusCarteira_rea] = objPropostaRecebAutoInfo.StatusCarteira_rea

            ' ADD
            If objPropostaRecebAutoInfo.IsColumnNull(objPropostaRecebAutoInfo.ColumnNames().ValDesc_rea) Then
                Me.SetColumnNull(objPropostaRecebAutoInfo.ColumnNames().ValDesc_rea)
            Else
                Me.[ValDesc_rea] = objPropostaRecebAutoInfo.ValDesc_rea
            End If

            ' ADD
            If objPropostaRecebAutoInfo.IsColumnNull(objPropostaRecebAutoInfo.ColumnNames().ValRecebido_rea) Then
                Me.SetColumnNull(objPropostaRecebAutoInfo.ColumnNames().ValRecebido_rea)
            Else
                Me.[ValRecebido_rea] = objPropostaRecebAutoInfo.ValRecebido_rea
            End If

            ' ADD
            Me.[ValDescontoCondicional_rea] = objPropostaRecebAutoInfo.ValDescontoCondicional_rea

            ' ADD
            If objPropostaRecebAutoInfo.IsColumnNull(objPropostaRecebAutoInfo.ColumnNames().DataLimiteDescCond_rea) Then
                ' Num_rea itself is never assigned in this method. A newly added row keeps
                ' whatever key AddNew gives it, and an overwritten row keeps its existing key.
                Me.SetColumnNull(objPropostaRecebAutoInfo.ColumnNames().DataLimiteDescCond_rea)
            Else
                Me.[DataLimiteDescCond_rea] = objPropostaRecebAutoInfo.DataLimiteDescCond_rea
            End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

    

    ''' <summary>
    ''' Validation runs before anything reaches the base Insert. The result is the info object's
    ''' Num_rea as it stands after MyBase.Insert, narrowed by CInt; a value outside the Integer
    ''' range raises OverflowException.
    ''' </summary>
    Public Function Insert(ByVal objPropostaRecebAutoInfo As PropostaRecebAutoInfo) As Integer
        Try
            ValidaDados(objPropostaRecebAutoInfo)
            MyBase.Insert(objPropostaRecebAutoInfo)
            Return CInt(objPropostaRecebAutoInfo.Num_rea)
        Catch ex As Exception
            Throw
        End Try
    End Function
    
   	''' <summary>
   	''' Validation runs first, so an info object whose TipoPpar_rea is Nothing is rejected before
   	''' MyBase.Alter is called.
   	''' </summary>
   	Public Sub Alter(ByVal objPropostaRecebAutoInfo As PropostaRecebAutoInfo)
		Try
            ValidaDados(objPropostaRecebAutoInfo)
			MyBase.Alter(objPropostaRecebAutoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub	

	''' <summary>
	''' Wraps the key in a new info object with only Num_rea set and forwards to the info overload,
	''' so both Delete paths end in the same base call and in-memory cleanup.
	''' </summary>
	Public Sub Delete(ByVal Num_rea As Long)
		Try 
			ValidaDELETE(Num_rea)
			Dim objPropostaRecebAutoInfo As New PropostaRecebAutoInfo
			objPropostaRecebAutoInfo.Num_rea = Num_rea
			Delete(objPropostaRecebAutoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub	

	''' <summary>
	''' The database delete comes first. Only if it returns without throwing and rows are loaded is
	''' the matching row removed from the local recordset, so a failed delete leaves the loaded rows
	''' as they were.
	''' </summary>
	Public Sub Delete(ByVal objPropostaRecebAutoInfo As PropostaRecebAutoInfo)

		Dim entPropostaRecebAuto As PropostaRecebAuto = New PropostaRecebAuto()
		Try 
			ValidaDELETE(objPropostaRecebAutoInfo.Num_rea)
			MyBase.Delete(objPropostaRecebAutoInfo)
			If Me.RowCount <> 0 Then
				' The position and filter are saved because FindByPrimaryKey moves the cursor.
				' RestaurarPosicaoFiltro then puts the caller's view back once the row is gone.
				Me.ArmazenarPosicaoEFiltro()
				Dim objPropostaRecebAutoInfoPK As PropostaRecebAutoInfo = New PropostaRecebAutoInfo()
				 objPropostaRecebAutoInfoPK.Num_rea = objPropostaRecebAutoInfo.Num_rea
				Me.FindByPrimaryKey(objPropostaRecebAutoInfoPK)
				If Not Me.DefaultView.EOF Then
					' Only the current row, the one found by key, is deleted and accepted.
					' AcceptChanges limited to adAffectCurrent keeps the removal from being queued
					' as a pending change for a later save.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new info object. The If is false when EOF or BOF is set, that
	''' is, when there is no current row. The object then comes back with nothing copied, never
	''' Nothing.
	''' </summary>
	Public Function GetInfoData() As PropostaRecebAutoInfo

		Dim objPropostaRecebAutoInfo As New PropostaRecebAutoInfo
		
		If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then

			' Unlike AddNew, this copy includes the key, so an info object returned here can be
			' passed straight to Alter or Delete.
			objPropostaRecebAutoInfo.Num_rea = Me.Num_rea
			objPropostaRecebAutoInfo.Banco_rea = Me.Banco_rea
			objPropostaRecebAutoInfo.SeuNum_rea = Me.SeuNum_rea
			objPropostaRecebAutoInfo.NumParcGerPpar_rea = Me.NumParcGerPpar_rea
			objPropostaRecebAutoInfo.TipoPpar_rea = Me.TipoPpar_rea
			objPropostaRecebAutoInfo.NumParcPpar_rea = Me.NumParcPpar_rea
			objPropostaRecebAutoInfo.NumProp_rea = Me.NumProp_rea
			objPropostaRecebAutoInfo.Agrupado_rea = Me.Agrupado_rea
			' For a null column the matching info field is not assigned and keeps the value of a
			' new PropostaRecebAutoInfo.
			If Not Me.IsColumnNull(ColumnNames.DataEmis_rea) Then
				objPropostaRecebAutoInfo.DataEmis_rea = Me.DataEmis_rea
			End If 
			If Not Me.IsColumnNull(ColumnNames.ValorPar_rea) Then
				objPropostaRecebAutoInfo.ValorPar_rea = Me.ValorPar_rea
			End If 
			If Not Me.IsColumnNull(ColumnNames.Status_rea) Then
				objPropostaRecebAutoInfo.Status_rea = Me.Status_rea
			End If 
			' ComRes_rea and ValorRes_rea are copied with no null check, as are the other columns
			' outside the eight checked ones, matching how AddNew writes them.
			objPropostaRecebAutoInfo.ComRes_rea = Me.ComRes_rea
			objPropostaRecebAutoInfo.ValorRes_rea = Me.ValorRes_rea
			If Not Me.IsColumnNull(ColumnNames.DataGera_rea) Then
				objPropostaRecebAutoInfo.DataGera_rea = Me.DataGera_rea
			End If 
			If Not Me.IsColumnNull(ColumnNames.NumArq_rea) Then
				objPropostaRecebAutoInfo.NumArq_rea = Me.NumArq_rea
			End If 
			objPropostaRecebAutoInfo.Antecipado_rea = Me.Antecipado_rea
			objPropostaRecebAutoInfo.StatusCarteira_rea = Me.StatusCarteira_rea
			If Not Me.IsColumnNull(ColumnNames.ValDesc_rea) Then
				objPropostaRecebAutoInfo.ValDesc_rea = Me.ValDesc_rea
			End If 
			If Not Me.IsColumnNull(ColumnNames.ValRecebido_rea) Then
				objPropostaRecebAutoInfo.ValRecebido_rea = Me.ValRecebido_rea
			End If 
			objPropostaRecebAutoInfo.ValDescontoCondicional_rea = Me.ValDescontoCondicional_rea
			If Not Me.IsColumnNull(ColumnNames.DataLimiteDescCond_rea) Then
				objPropostaRecebAutoInfo.DataLimiteDescCond_rea = Me.DataLimiteDescCond_rea
			End If 
		End If

		Return objPropostaRecebAutoInfo

    End Function

	#Region "Parameters"

	''' <summary>
	''' Every shared property below calls CriaADODBAParameter on each read, so callers receive a
	''' parameter built at that moment. The "@" prefix in each name is stripped by GetInsertCommand
	''' and JoinClause.AddJoinCondition to recover column names.
	''' </summary>
	<ComVisible(false)>
	Public class Parameters 
	'CRIAÇÃO DE COMMAND ADODB PASSADOS POR PARAMETROS COMO PARAMETERS PERSONALIZADOS

	
		Public Shared ReadOnly Property Num_rea As Parameter 
			Get
				' Key parameter, BigInt to match the Long Num_rea. GetInsertCommand switches it to
				' output, and it is the only parameter given to the delete command.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_rea", SqlDbType.BigInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Banco_rea As Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Banco_rea", SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property SeuNum_rea As Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@SeuNum_rea", SqlDbType.BigInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property NumParcGerPpar_rea As Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcGerPpar_rea", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property TipoPpar_rea As Parameter 
			Get
				' The only parameter with a non-zero size, 3, matching the VarChar column; the
				' fixed-size types pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoPpar_rea", SqlDbType.VarChar, 3)
			End Get
		End Property
	
		Public Shared ReadOnly Property NumParcPpar_rea As Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcPpar_rea", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property NumProp_rea As Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProp_rea", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Agrupado_rea As Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Agrupado_rea", SqlDbType.TinyInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property DataEmis_rea As Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataEmis_rea", SqlDbType.DateTime, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property ValorPar_rea As Parameter 
			Get
				' Built through the overload taking UAUADODB.DataTypeEnum.adDouble plus 18 and
				' CShort(6), the same call used for every Double column.
				Return UAUADODBUtil.CriaADODBAParameter("@ValorPar_rea", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property
	
		Public Shared ReadOnly Property Status_rea As Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Status_rea", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property ComRes_rea As Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ComRes_rea", SqlDbType.TinyInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property ValorRes_rea As Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorRes_rea", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property
	
		Public Shared ReadOnly Property DataGera_rea As Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataGera_rea", SqlDbType.DateTime, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property NumArq_rea As Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumArq_rea", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Antecipado_rea As Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Antecipado_rea", SqlDbType.TinyInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property StatusCarteira_rea As Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@StatusCarteira_rea", SqlDbType.TinyInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property ValDesc_rea As Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValDesc_rea", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property
	
		Public Shared ReadOnly Property ValRecebido_rea As Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValRecebido_rea", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property
	
		Public Shared ReadOnly Property ValDescontoCondicional_rea As Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValDescontoCondicional_rea", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property
	
		Public Shared ReadOnly Property DataLimiteDescCond_rea As Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataLimiteDescCond_rea", SqlDbType.DateTime, 0)
			End Get
		End Property
	
	End Class
	#End Region	
	
	#Region "ColumnNames"

	''' <summary>
	''' Enumera as colunas da tabela/view no banco de dados.
	''' </summary>
	''' <remarks>
	''' É utilizada uma classe interna
	''' para que as chaves não conflitem com os nomes dos parâmetros.
	''' </remarks>
    <ComClass()>
	Public class PropostaRecebAutoColumnNames
		
	''' <summary>
	''' Each property returns the same literal as the matching ColumnNames constant. A column rename
	''' has to change both classes, the Parameters name and the MyFields and property literals
	''' together.
	''' </summary>
	Public ReadOnly Property [Num_rea]() As String
            Get
                Return "Num_rea"
            End Get
    	End Property
	
	Public ReadOnly Property [Banco_rea]() As String
            Get
                Return "Banco_rea"
            End Get
    	End Property
	
	Public ReadOnly Property [SeuNum_rea]() As String
            Get
                Return "SeuNum_rea"
            End Get
    	End Property
	
	Public ReadOnly Property [NumParcGerPpar_rea]() As String
            Get
                Return "NumParcGerPpar_rea"
            End Get
    	End Property
	
	Public ReadOnly Property [TipoPpar_rea]() As String
            Get
                Return "TipoPpar_rea"
            End Get
    	End Property
	
	Public ReadOnly Property [NumParcPpar_rea]() As String
            Get
                Return "NumParcPpar_rea"
            End Get
    	End Property
	
	Public ReadOnly Property [NumProp_rea]() As String
            Get
                Return "NumProp_rea"
            End Get
    	End Property
	
	Public ReadOnly Property [Agrupado_rea]() As String
            Get
                Return "Agrupado_rea"
            End Get
    	End Property
	
	Public ReadOnly Property [DataEmis_rea]() As String
            Get
                Return "DataEmis_rea"
            End Get
    	End Property
	
	Public ReadOnly Property [ValorPar_rea]() As String
            Get
                Return "ValorPar_rea"
            End Get
    	End Property
	
	Public ReadOnly Property [Status_rea]() As String
            Get
                Return "Status_rea"
            End Get
    	End Property
	
	Public ReadOnly Property [ComRes_rea]() As String
            Get
                Return "ComRes_rea"
            End Get
    	End Property
	
	Public ReadOnly Property [ValorRes_rea]() As String
            Get
                Return "ValorRes_rea"
            End Get
    	End Property
	
	Public ReadOnly Property [DataGera_rea]() As String
            Get
                Return "DataGera_rea"
            End Get
    	End Property
	
	Public ReadOnly Property [NumArq_rea]() As String
            Get
                Return "NumArq_rea"
            End Get
    	End Property
	
	Public ReadOnly Property [Antecipado_rea]() As String
            Get
                Return "Antecipado_rea"
            End Get
    	End Property
	
	Public ReadOnly Property [StatusCarteira_rea]() As String
            Get
                Return "StatusCarteira_rea"
            End Get
    	End Property
	
	Public ReadOnly Property [ValDesc_rea]() As String
            Get
                Return "ValDesc_rea"
            End Get
    	End Property
	
	Public ReadOnly Property [ValRecebido_rea]() As String
            Get
                Return "ValRecebido_rea"
            End Get
    	End Property
	
	Public ReadOnly Property [ValDescontoCondicional_rea]() As String
            Get
                Return "ValDescontoCondicional_rea"
            End Get
    	End Property
	
	Public ReadOnly Property [DataLimiteDescCond_rea]() As String
            Get
                Return "DataLimiteDescCond_rea"
            End Get
    	End Property

	End Class
	#End Region	

	''' <summary>
	''' Constants passed to IsColumnNull and SetColumnNull and used to build WhereParameter and
	''' AggregateParameter. Insert derives column names from parameter names instead, so these
	''' strings must equal the Parameters names without "@".
	''' </summary>
	<ComVisible(False)>
		Public Class ColumnNames
	
  		Public Const [Num_rea] As String = "Num_rea"
  		Public Const [Banco_rea] As String = "Banco_rea"
  		Public Const [SeuNum_rea] As String = "SeuNum_rea"
  		Public Const [NumParcGerPpar_rea] As String = "NumParcGerPpar_rea"
  		Public Const [TipoPpar_rea] As String = "TipoPpar_rea"
  		Public Const [NumParcPpar_rea] As String = "NumParcPpar_rea"
  		Public Const [NumProp_rea] As String = "NumProp_rea"
  		Public Const [Agrupado_rea] As String = "Agrupado_rea"
  		Public Const [DataEmis_rea] As String = "DataEmis_rea"
  		Public Const [ValorPar_rea] As String = "ValorPar_rea"
  		Public Const [Status_rea] As String = "Status_rea"
  		Public Const [ComRes_rea] As String = "ComRes_rea"
  		Public Const [ValorRes_rea] As String = "ValorRes_rea"
  		Public Const [DataGera_rea] As String = "DataGera_rea"
  		Public Const [NumArq_rea] As String = "NumArq_rea"
  		Public Const [Antecipado_rea] As String = "Antecipado_rea"
  		Public Const [StatusCarteira_rea] As String = "StatusCarteira_rea"
  		Public Const [ValDesc_rea] As String = "ValDesc_rea"
  		Public Const [ValRecebido_rea] As String = "ValRecebido_rea"
  		Public Const [ValDescontoCondicional_rea] As String = "ValDescontoCondicional_rea"
  		Public Const [DataLimiteDescCond_rea] As String = "DataLimiteDescCond_rea"
		
	End Class


	''' <summary>
	''' Auto-properties that start as Nothing, one per column, and are passed to GetField with the
	''' matching name by each typed property of the entity.
	''' </summary>
	Private Class MyFields
		Public Property [Num_rea]() As UAUADODB.Field
		Public Property [Banco_rea]() As UAUADODB.Field
		Public Property [SeuNum_rea]() As UAUADODB.Field
		Public Property [NumParcGerPpar_rea]() As UAUADODB.Field
		Public Property [TipoPpar_rea]() As UAUADODB.Field
		Public Property [NumParcPpar_rea]() As UAUADODB.Field
		Public Property [NumProp_rea]() As UAUADODB.Field
		Public Property [Agrupado_rea]() As UAUADODB.Field
		Public Property [DataEmis_rea]() As UAUADODB.Field
		Public Property [ValorPar_rea]() As UAUADODB.Field
		Public Property [Status_rea]() As UAUADODB.Field
		Public Property [ComRes_rea]() As UAUADODB.Field
		Public Property [ValorRes_rea]() As UAUADODB.Field
		Public Property [DataGera_rea]() As UAUADODB.Field
		Public Property [NumArq_rea]() As UAUADODB.Field
		Public Property [Antecipado_rea]() As UAUADODB.Field
		Public Property [StatusCarteira_rea]() As UAUADODB.Field
		Public Property [ValDesc_rea]() As UAUADODB.Field
		Public Property [ValRecebido_rea]() As UAUADODB.Field
		Public Property [ValDescontoCondicional_rea]() As UAUADODB.Field
		Public Property [DataLimiteDescCond_rea]() As UAUADODB.Field
	End Class
	#Region "WhereClause"
   	''' <summary>
   	''' Each column property caches the WhereParameter from its TearOff, because a TearOff read
   	''' registers a new condition with the Query every time. With the cache, repeated reads of the
   	''' same Where property reuse one condition instead of stacking duplicates.
   	''' </summary>
   	<ComVisible(False)>
	Public class WhereClause

        ''' <summary>
        ''' The entity is stored so the tear-offs can reach its Query and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' One TearOffWhereParameter per clause, created on first read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter
	
	''' <summary>
	''' The first read registers an equality condition on Num_rea with the Query, and later reads
	''' return that same object until WhereClauseReset clears the cache.
	''' </summary>
	Public ReadOnly Property [Num_rea]() As WhereParameter
		Get
			If _Num_rea_W Is Nothing Then
				_Num_rea_W = TearOff.[Num_rea]
			End If
			Return _Num_rea_W
		End Get
	End Property

	Private _Num_rea_W As WhereParameter = Nothing
	Public ReadOnly Property [Banco_rea]() As WhereParameter
		Get
			If _Banco_rea_W Is Nothing Then
				_Banco_rea_W = TearOff.[Banco_rea]
			End If
			Return _Banco_rea_W
		End Get
	End Property

	Private _Banco_rea_W As WhereParameter = Nothing
	Public ReadOnly Property [SeuNum_rea]() As WhereParameter
		Get
			If _SeuNum_rea_W Is Nothing Then
				_SeuNum_rea_W = TearOff.[SeuNum_rea]
			End If
			Return _SeuNum_rea_W
		End Get
	End Property

	Private _SeuNum_rea_W As WhereParameter = Nothing
	Public ReadOnly Property [NumParcGerPpar_rea]() As WhereParameter
		Get
			If _NumParcGerPpar_rea_W Is Nothing Then
				_NumParcGerPpar_rea_W = TearOff.[NumParcGerPpar_rea]
			End If
			Return _NumParcGerPpar_rea_W
		End Get
	End Property

	Private _NumParcGerPpar_rea_W As WhereParameter = Nothing
	Public ReadOnly Property [TipoPpar_rea]() As WhereParameter
		Get
			If _TipoPpar_rea_W Is Nothing Then
				_TipoPpar_rea_W = TearOff.[TipoPpar_rea]
			End If
			Return _TipoPpar_rea_W
		End Get
	End Property

	Private _TipoPpar_rea_W As WhereParameter = Nothing
	Public ReadOnly Property [NumParcPpar_rea]() As WhereParameter
		Get
			If _NumParcPpar_rea_W Is Nothing Then
				_NumParcPpar_rea_W = TearOff.[NumParcPpar_rea]
			End If
			Return _NumParcPpar_rea_W
		End Get
	End Property

	Private _NumParcPpar_rea_W As WhereParameter = Nothing
	Public ReadOnly Property [NumProp_rea]() As WhereParameter
		Get
			If _NumProp_rea_W Is Nothing Then
				_NumProp_rea_W = TearOff.[NumProp_rea]
			End If
			Return _NumProp_rea_W
		End Get
	End Property

	Private _NumProp_rea_W As WhereParameter = Nothing
	Public ReadOnly Property [Agrupado_rea]() As WhereParameter
		Get
			If _Agrupado_rea_W Is Nothing Then
				_Agrupado_rea_W = TearOff.[Agrupado_rea]
			End If
			Return _Agrupado_rea_W
		End Get
	End Property

	Private _Agrupado_rea_W As WhereParameter = Nothing
	Public ReadOnly Property [DataEmis_rea]() As WhereParameter
		Get
			If _DataEmis_rea_W Is Nothing Then
				_DataEmis_rea_W = TearOff.[DataEmis_rea]
			End If
			Return _DataEmis_rea_W
		End Get
	End Property

	Private _DataEmis_rea_W As WhereParameter = Nothing
	Public ReadOnly Property [ValorPar_rea]() As WhereParameter
		Get
			If _ValorPar_rea_W Is Nothing Then
				_ValorPar_rea_W = TearOff.[ValorPar_rea]
			End If
			Return _ValorPar_rea_W
		End Get
	End Property

	Private _ValorPar_rea_W As WhereParameter = Nothing
	Public ReadOnly Property [Status_rea]() As WhereParameter
		Get
			If _Status_rea_W Is Nothing Then
				_Status_rea_W = TearOff.[Status_rea]
			End If
			Return _Status_rea_W
		End Get
	End Property

	Private _Status_rea_W As WhereParameter = Nothing
	Public ReadOnly Property [ComRes_rea]() As WhereParameter
		Get
			If _ComRes_rea_W Is Nothing Then
				_ComRes_rea_W = TearOff.[ComRes_rea]
			End If
			Return _ComRes_rea_W
		End Get
	End Property

	Private _ComRes_rea_W As WhereParameter = Nothing
	Public ReadOnly Property [ValorRes_rea]() As WhereParameter
		Get
			If _ValorRes_rea_W Is Nothing Then
				_ValorRes_rea_W = TearOff.[ValorRes_rea]
			End If
			Return _ValorRes_rea_W
		End Get
	End Property

	Private _ValorRes_rea_W As WhereParameter = Nothing
	Public ReadOnly Property [DataGera_rea]() As WhereParameter
		Get
			If _DataGera_rea_W Is Nothing Then
				_DataGera_rea_W = TearOff.[DataGera_rea]
			End If
			Return _DataGera_rea_W
		End Get
	End Property

	Private _DataGera_rea_W As WhereParameter = Nothing
	Public ReadOnly Property [NumArq_rea]() As WhereParameter
		Get
			If _NumArq_rea_W Is Nothing Then
				_NumArq_rea_W = TearOff.[NumArq_rea]
			End If
			Return _NumArq_rea_W
		End Get
	End Property

	Private _NumArq_rea_W As WhereParameter = Nothing
	Public ReadOnly Property [Antecipado_rea]() As WhereParameter
		Get
			If _Antecipado_rea_W Is Nothing Then
				_Antecipado_rea_W = TearOff.[Antecipado_rea]
			End If
			Return _Antecipado_rea_W
		End Get
	End Property

	Private _Antecipado_rea_W As WhereParameter = Nothing
	Public ReadOnly Property [StatusCarteira_rea]() As WhereParameter
		Get
			If _StatusCarteira_rea_W Is Nothing Then
				_StatusCarteira_rea_W = TearOff.[StatusCarteira_rea]
			End If
			Return _StatusCarteira_rea_W
		End Get
	End Property

	Private _StatusCarteira_rea_W As WhereParameter = Nothing
	Public ReadOnly Property [ValDesc_rea]() As WhereParameter
		Get
			If _ValDesc_rea_W Is Nothing Then
				_ValDesc_rea_W = TearOff.[ValDesc_rea]
			End If
			Return _ValDesc_rea_W
		End Get
	End Property

	Private _ValDesc_rea_W As WhereParameter = Nothing
	Public ReadOnly Property [ValRecebido_rea]() As WhereParameter
		Get
			If _ValRecebido_rea_W Is Nothing Then
				_ValRecebido_rea_W = TearOff.[ValRecebido_rea]
			End If
			Return _ValRecebido_rea_W
		End Get
	End Property

	Private _ValRecebido_rea_W As WhereParameter = Nothing
	Public ReadOnly Property [ValDescontoCondicional_rea]() As WhereParameter
		Get
			If _ValDescontoCondicional_rea_W Is Nothing Then
				_ValDescontoCondicional_rea_W = TearOff.[ValDescontoCondicional_rea]
			End If
			Return _ValDescontoCondicional_rea_W
		End Get
	End Property

	Private _ValDescontoCondicional_rea_W As WhereParameter = Nothing
	Public ReadOnly Property [DataLimiteDescCond_rea]() As WhereParameter
		Get
			If _DataLimiteDescCond_rea_W Is Nothing Then
				_DataLimiteDescCond_rea_W = TearOff.[DataLimiteDescCond_rea]
			End If
			Return _DataLimiteDescCond_rea_W
		End Get
	End Property

	Private _DataLimiteDescCond_rea_W As WhereParameter = Nothing

	''' <summary>
	''' Clears every cached condition and flushes the Query's where parameters together. Doing only
	''' one would leave the cache and the Query out of step: cached objects no longer in the Query,
	''' or Query conditions the cache no longer points to.
	''' </summary>
	Public Sub WhereClauseReset()

		_Num_rea_W = Nothing
		_Banco_rea_W = Nothing
		_SeuNum_rea_W = Nothing
		_NumParcGerPpar_rea_W = Nothing
		_TipoPpar_rea_W = Nothing
		_NumParcPpar_rea_W = Nothing
		_NumProp_rea_W = Nothing
		_Agrupado_rea_W = Nothing
		_DataEmis_rea_W = Nothing
		_ValorPar_rea_W = Nothing
		_Status_rea_W = Nothing
		_ComRes_rea_W = Nothing
		_ValorRes_rea_W = Nothing
		_DataGera_rea_W = Nothing
		_NumArq_rea_W = Nothing
		_Antecipado_rea_W = Nothing
		_StatusCarteira_rea_W = Nothing
		_ValDesc_rea_W = Nothing
		_ValRecebido_rea_W = Nothing
		_ValDescontoCondicional_rea_W = Nothing
		_DataLimiteDescCond_rea_W = Nothing
		Me._entity.Query.FlushWhereParameters()

	End Sub
	
	''' <summary>
	''' Read by TearOffWhereParameter through its _clause reference; a nested class can reach this
	''' private member of its containing class.
	''' </summary>
	Private _entity As BusinessEntity
		''' <summary>
		''' Unlike the cached properties of WhereClause, every property read here builds and
		''' registers a new condition, so reading the same TearOff property twice puts two
		''' conditions on one column.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property [Num_rea]() As WhereParameter
			Get
				' Each condition starts with Operand.Equal and refers to the parameter definition
				' for its column; it is registered under QuerySource on the next line.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_rea, Parameters.Num_rea, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [Banco_rea]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_rea, Parameters.Banco_rea, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [SeuNum_rea]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.SeuNum_rea, Parameters.SeuNum_rea, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [NumParcGerPpar_rea]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGerPpar_rea, Parameters.NumParcGerPpar_rea, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [TipoPpar_rea]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPpar_rea, Parameters.TipoPpar_rea, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [NumParcPpar_rea]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcPpar_rea, Parameters.NumParcPpar_rea, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [NumProp_rea]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProp_rea, Parameters.NumProp_rea, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [Agrupado_rea]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Agrupado_rea, Parameters.Agrupado_rea, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [DataEmis_rea]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataEmis_rea, Parameters.DataEmis_rea, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ValorPar_rea]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorPar_rea, Parameters.ValorPar_rea, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [Status_rea]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_rea, Parameters.Status_rea, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ComRes_rea]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ComRes_rea, Parameters.ComRes_rea, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ValorRes_rea]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorRes_rea, Parameters.ValorRes_rea, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [DataGera_rea]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataGera_rea, Parameters.DataGera_rea, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [NumArq_rea]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumArq_rea, Parameters.NumArq_rea, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [Antecipado_rea]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Antecipado_rea, Parameters.Antecipado_rea, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [StatusCarteira_rea]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusCarteira_rea, Parameters.StatusCarteira_rea, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ValDesc_rea]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValDesc_rea, Parameters.ValDesc_rea, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ValRecebido_rea]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValRecebido_rea, Parameters.ValRecebido_rea, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ValDescontoCondicional_rea]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValDescontoCondicional_rea, Parameters.ValDescontoCondicional_rea, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [DataLimiteDescCond_rea]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataLimiteDescCond_rea, Parameters.DataLimiteDescCond_rea, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


			Private _clause as WhereClause
		End Class
	End Class
	#End Region	
	
	#Region "Aggregate Clause"
	''' <summary>
	''' Same caching scheme as WhereClause, but for AggregateParameter objects registered through
	''' AddAggregateParameter, which is given no table name.
	''' </summary>
	<ComVisible(False)>
	Public class AggregateClause

		''' <summary>
		''' The entity is stored so the aggregate tear-offs can reach its Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' One TearOffAggregateParameter per clause, created on first read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter
	
	
	''' <summary>
	''' The first read registers an aggregate on Num_rea, and later reads reuse it until
	''' AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property [Num_rea]() As AggregateParameter
		Get
			If _Num_rea_W Is Nothing Then
				_Num_rea_W = TearOff.[Num_rea]
			End If
			Return _Num_rea_W
		End Get
	End Property

	Private _Num_rea_W As AggregateParameter = Nothing
	Public ReadOnly Property [Banco_rea]() As AggregateParameter
		Get
			If _Banco_rea_W Is Nothing Then
				_Banco_rea_W = TearOff.[Banco_rea]
			End If
			Return _Banco_rea_W
		End Get
	End Property

	Private _Banco_rea_W As AggregateParameter = Nothing
	Public ReadOnly Property [SeuNum_rea]() As AggregateParameter
		Get
			If _SeuNum_rea_W Is Nothing Then
				_SeuNum_rea_W = TearOff.[SeuNum_rea]
			End If
			Return _SeuNum_rea_W
		End Get
	End Property

	Private _SeuNum_rea_W As AggregateParameter = Nothing
	Public ReadOnly Property [NumParcGerPpar_rea]() As AggregateParameter
		Get
			If _NumParcGerPpar_rea_W Is Nothing Then
				_NumParcGerPpar_rea_W = TearOff.[NumParcGerPpar_rea]
			End If
			Return _NumParcGerPpar_rea_W
		End Get
	End Property

	Private _NumParcGerPpar_rea_W As AggregateParameter = Nothing
	Public ReadOnly Property [TipoPpar_rea]() As AggregateParameter
		Get
			If _TipoPpar_rea_W Is Nothing Then
				_TipoPpar_rea_W = TearOff.[TipoPpar_rea]
			End If
			Return _TipoPpar_rea_W
		End Get
	End Property

	Private _TipoPpar_rea_W As AggregateParameter = Nothing
	Public ReadOnly Property [NumParcPpar_rea]() As AggregateParameter
		Get
			If _NumParcPpar_rea_W Is Nothing Then
				_NumParcPpar_rea_W = TearOff.[NumParcPpar_rea]
			End If
			Return _NumParcPpar_rea_W
		End Get
	End Property

	Private _NumParcPpar_rea_W As AggregateParameter = Nothing
	Public ReadOnly Property [NumProp_rea]() As AggregateParameter
		Get
			If _NumProp_rea_W Is Nothing Then
				_NumProp_rea_W = TearOff.[NumProp_rea]
			End If
			Return _NumProp_rea_W
		End Get
	End Property

	Private _NumProp_rea_W As AggregateParameter = Nothing
	Public ReadOnly Property [Agrupado_rea]() As AggregateParameter
		Get
			If _Agrupado_rea_W Is Nothing Then
				_Agrupado_rea_W = TearOff.[Agrupado_rea]
			End If
			Return _Agrupado_rea_W
		End Get
	End Property

	Private _Agrupado_rea_W As AggregateParameter = Nothing
	Public ReadOnly Property [DataEmis_rea]() As AggregateParameter
		Get
			If _DataEmis_rea_W Is Nothing Then
				_DataEmis_rea_W = TearOff.[DataEmis_rea]
			End If
			Return _DataEmis_rea_W
		End Get
	End Property

	Private _DataEmis_rea_W As AggregateParameter = Nothing
	Public ReadOnly Property [ValorPar_rea]() As AggregateParameter
		Get
			If _ValorPar_rea_W Is Nothing Then
				_ValorPar_rea_W = TearOff.[ValorPar_rea]
			End If
			Return _ValorPar_rea_W
		End Get
	End Property

	Private _ValorPar_rea_W As AggregateParameter = Nothing
	Public ReadOnly Property [Status_rea]() As AggregateParameter
		Get
			If _Status_rea_W Is Nothing Then
				_Status_rea_W = TearOff.[Status_rea]
			End If
			Return _Status_rea_W
		End Get
	End Property

	Private _Status_rea_W As AggregateParameter = Nothing
	Public ReadOnly Property [ComRes_rea]() As AggregateParameter
		Get
			If _ComRes_rea_W Is Nothing Then
				_ComRes_rea_W = TearOff.[ComRes_rea]
			End If
			Return _ComRes_rea_W
		End Get
	End Property

	Private _ComRes_rea_W As AggregateParameter = Nothing
	Public ReadOnly Property [ValorRes_rea]() As AggregateParameter
		Get
			If _ValorRes_rea_W Is Nothing Then
				_ValorRes_rea_W = TearOff.[ValorRes_rea]
			End If
			Return _ValorRes_rea_W
		End Get
	End Property

	Private _ValorRes_rea_W As AggregateParameter = Nothing
	Public ReadOnly Property [DataGera_rea]() As AggregateParameter
		Get
			If _DataGera_rea_W Is Nothing Then
				_DataGera_rea_W = TearOff.[DataGera_rea]
			End If
			Return _DataGera_rea_W
		End Get
	End Property

	Private _DataGera_rea_W As AggregateParameter = Nothing
	Public ReadOnly Property [NumArq_rea]() As AggregateParameter
		Get
			If _NumArq_rea_W Is Nothing Then
				_NumArq_rea_W = TearOff.[NumArq_rea]
			End If
			Return _NumArq_rea_W
		End Get
	End Property

	Private _NumArq_rea_W As AggregateParameter = Nothing
	Public ReadOnly Property [Antecipado_rea]() As AggregateParameter
		Get
			If _Antecipado_rea_W Is Nothing Then
				_Antecipado_rea_W = TearOff.[Antecipado_rea]
			End If
			Return _Antecipado_rea_W
		End Get
	End Property

	Private _Antecipado_rea_W As AggregateParameter = Nothing
	Public ReadOnly Property [StatusCarteira_rea]() As AggregateParameter
		Get
			If _StatusCarteira_rea_W Is Nothing Then
				_StatusCarteira_rea_W = TearOff.[StatusCarteira_rea]
			End If
			Return _StatusCarteira_rea_W
		End Get
	End Property

	Private _StatusCarteira_rea_W As AggregateParameter = Nothing
	Public ReadOnly Property [ValDesc_rea]() As AggregateParameter
		Get
			If _ValDesc_rea_W Is Nothing Then
				_ValDesc_rea_W = TearOff.[ValDesc_rea]
			End If
			Return _ValDesc_rea_W
		End Get
	End Property

	Private _ValDesc_rea_W As AggregateParameter = Nothing
	Public ReadOnly Property [ValRecebido_rea]() As AggregateParameter
		Get
			If _ValRecebido_rea_W Is Nothing Then
				_ValRecebido_rea_W = TearOff.[ValRecebido_rea]
			End If
			Return _ValRecebido_rea_W
		End Get
	End Property

	Private _ValRecebido_rea_W As AggregateParameter = Nothing
	Public ReadOnly Property [ValDescontoCondicional_rea]() As AggregateParameter
		Get
			If _ValDescontoCondicional_rea_W Is Nothing Then
				_ValDescontoCondicional_rea_W = TearOff.[ValDescontoCondicional_rea]
			End If
			Return _ValDescontoCondicional_rea_W
		End Get
	End Property

	Private _ValDescontoCondicional_rea_W As AggregateParameter = Nothing
	Public ReadOnly Property [DataLimiteDescCond_rea]() As AggregateParameter
		Get
			If _DataLimiteDescCond_rea_W Is Nothing Then
				_DataLimiteDescCond_rea_W = TearOff.[DataLimiteDescCond_rea]
			End If
			Return _DataLimiteDescCond_rea_W
		End Get
	End Property

	Private _DataLimiteDescCond_rea_W As AggregateParameter = Nothing

	''' <summary>
	''' Clears every cached aggregate and flushes the Query's aggregate parameters in the same call,
	''' keeping cache and Query in step as WhereClauseReset does for conditions.
	''' </summary>
	Public Sub AggregateClauseReset()

	_Num_rea_W = Nothing
	_Banco_rea_W = Nothing
	_SeuNum_rea_W = Nothing
	_NumParcGerPpar_rea_W = Nothing
	_TipoPpar_rea_W = Nothing
	_NumParcPpar_rea_W = Nothing
	_NumProp_rea_W = Nothing
	_Agrupado_rea_W = Nothing
	_DataEmis_rea_W = Nothing
	_ValorPar_rea_W = Nothing
	_Status_rea_W = Nothing
	_ComRes_rea_W = Nothing
	_ValorRes_rea_W = Nothing
	_DataGera_rea_W = Nothing
	_NumArq_rea_W = Nothing
	_Antecipado_rea_W = Nothing
	_StatusCarteira_rea_W = Nothing
	_ValDesc_rea_W = Nothing
	_ValRecebido_rea_W = Nothing
	_ValDescontoCondicional_rea_W = Nothing
	_DataLimiteDescCond_rea_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub
	
	''' <summary>
	''' Read by TearOffAggregateParameter through its _clause reference to reach the Query.
	''' </summary>
	Private _entity As BusinessEntity
		''' <summary>
		''' Every property read builds a new AggregateParameter from the column name and parameter
		''' definition and adds it to the Query, so repeated direct reads add repeated aggregates.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
	Public ReadOnly Property [Num_rea]() As AggregateParameter
		Get
			' No operand is passed here, unlike the where tear-offs; the parameter pairs only
			' column name and definition.
			Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Num_rea, Parameters.Num_rea)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [Banco_rea]() As AggregateParameter
		Get
			Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Banco_rea, Parameters.Banco_rea)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [SeuNum_rea]() As AggregateParameter
		Get
			Dim where As AggregateParameter = new AggregateParameter(ColumnNames.SeuNum_rea, Parameters.SeuNum_rea)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [NumParcGerPpar_rea]() As AggregateParameter
		Get
			Dim where As AggregateParameter = new AggregateParameter(ColumnNames.NumParcGerPpar_rea, Parameters.NumParcGerPpar_rea)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [TipoPpar_rea]() As AggregateParameter
		Get
			Dim where As AggregateParameter = new AggregateParameter(ColumnNames.TipoPpar_rea, Parameters.TipoPpar_rea)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [NumParcPpar_rea]() As AggregateParameter
		Get
			Dim where As AggregateParameter = new AggregateParameter(ColumnNames.NumParcPpar_rea, Parameters.NumParcPpar_rea)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [NumProp_rea]() As AggregateParameter
		Get
			Dim where As AggregateParameter = new AggregateParameter(ColumnNames.NumProp_rea, Parameters.NumProp_rea)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [Agrupado_rea]() As AggregateParameter
		Get
			Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Agrupado_rea, Parameters.Agrupado_rea)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [DataEmis_rea]() As AggregateParameter
		Get
			Dim where As AggregateParameter = new AggregateParameter(ColumnNames.DataEmis_rea, Parameters.DataEmis_rea)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [ValorPar_rea]() As AggregateParameter
		Get
			Dim where As AggregateParameter = new AggregateParameter(ColumnNames.ValorPar_rea, Parameters.ValorPar_rea)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [Status_rea]() As AggregateParameter
		Get
			Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Status_rea, Parameters.Status_rea)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [ComRes_rea]() As AggregateParameter
		Get
			Dim where As AggregateParameter = new AggregateParameter(ColumnNames.ComRes_rea, Parameters.ComRes_rea)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [ValorRes_rea]() As AggregateParameter
		Get
			Dim where As AggregateParameter = new AggregateParameter(ColumnNames.ValorRes_rea, Parameters.ValorRes_rea)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [DataGera_rea]() As AggregateParameter
		Get
			Dim where As AggregateParameter = new AggregateParameter(ColumnNames.DataGera_rea, Parameters.DataGera_rea)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [NumArq_rea]() As AggregateParameter
		Get
			Dim where As AggregateParameter = new AggregateParameter(ColumnNames.NumArq_rea, Parameters.NumArq_rea)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [Antecipado_rea]() As AggregateParameter
		Get
			Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Antecipado_rea, Parameters.Antecipado_rea)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [StatusCarteira_rea]() As AggregateParameter
		Get
			Dim where As AggregateParameter = new AggregateParameter(ColumnNames.StatusCarteira_rea, Parameters.StatusCarteira_rea)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [ValDesc_rea]() As AggregateParameter
		Get
			Dim where As AggregateParameter = new AggregateParameter(ColumnNames.ValDesc_rea, Parameters.ValDesc_rea)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [ValRecebido_rea]() As AggregateParameter
		Get
			Dim where As AggregateParameter = new AggregateParameter(ColumnNames.ValRecebido_rea, Parameters.ValRecebido_rea)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [ValDescontoCondicional_rea]() As AggregateParameter
		Get
			Dim where As AggregateParameter = new AggregateParameter(ColumnNames.ValDescontoCondicional_rea, Parameters.ValDescontoCondicional_rea)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property [DataLimiteDescCond_rea]() As AggregateParameter
		Get
			Dim where As AggregateParameter = new AggregateParameter(ColumnNames.DataLimiteDescCond_rea, Parameters.DataLimiteDescCond_rea)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


			Private _clause as AggregateClause
		End Class
	End Class	
	#End Region	

	''' <summary>
	''' Wraps one JoinParameter and adds column-level join conditions to it. The cached _J fields
	''' dedupe per wrapper, and the JoinConditions dictionary on the JoinParameter dedupes across
	''' wrappers.
	''' </summary>
	<ComVisible(False)>
	Public class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        
	
	''' <summary>
	''' Forwards the column name to the wrapped JoinParameter so the joined table's column is added
	''' to the result.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub
			
	''' <summary>
	''' Forwards to the JoinParameter, removing the result columns added from the joined table.
	''' </summary>
	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub
			
		''' <summary>
		''' One TearOffJoinParameter per wrapper, built on the same JoinParameter, so conditions it
		''' creates land in the shared dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter
		Private _joinparameter As JoinParameter
	
		''' <summary>
		''' Clears the dictionary and every cached field together. If only the dictionary were
		''' cleared, the cached conditions would still be returned by the column properties although
		''' no longer part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_rea_J = Nothing
			Me._Banco_rea_J = Nothing
			Me._SeuNum_rea_J = Nothing
			Me._NumParcGerPpar_rea_J = Nothing
			Me._TipoPpar_rea_J = Nothing
			Me._NumParcPpar_rea_J = Nothing
			Me._NumProp_rea_J = Nothing
			Me._Agrupado_rea_J = Nothing
			Me._DataEmis_rea_J = Nothing
			Me._ValorPar_rea_J = Nothing
			Me._Status_rea_J = Nothing
			Me._ComRes_rea_J = Nothing
			Me._ValorRes_rea_J = Nothing
			Me._DataGera_rea_J = Nothing
			Me._NumArq_rea_J = Nothing
			Me._Antecipado_rea_J = Nothing
			Me._StatusCarteira_rea_J = Nothing
			Me._ValDesc_rea_J = Nothing
			Me._ValRecebido_rea_J = Nothing
			Me._ValDescontoCondicional_rea_J = Nothing
			Me._DataLimiteDescCond_rea_J = Nothing
		End Sub
			
		
			''' <summary>
			''' Names the condition by the column alone when FromJoinClause is Nothing. For example,
			''' Parameters.NumProp_rea gives "NumProp_rea", while a clause whose JoinedAlias is "p"
			''' gives "[p].[NumProp_rea]". When that key already exists, the stored condition is
			''' returned and the Operand argument is not applied to it.
			''' </summary>
			Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
			    Dim ColumnName as String
				if FromJoinClause is nothing then
					ColumnName = ColumnParameter.Name.Replace("@", "")
				Else
					ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
				End if
				
				if Me._joinparameter.JoinConditions.ContainsKey(ColumnName) then
					Return Me._joinparameter.JoinConditions(ColumnName)
				Else
					' Unlike the tear-off conditions, which pass "PropostaRecebAuto" as the last
					' argument, conditions created here pass Nothing there. With no FromJoinClause
					' they still use the bare column name, the same key the tear-off uses, so both
					' routes find each other's entry.
					Dim jc as JoinCondition = new JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
					Me._joinparameter.AddJoinCondition(jc)
					Return jc
				end if
			End Function
		
	
	''' <summary>
	''' The first read takes the condition from the tear-off, which reuses an existing dictionary
	''' entry if there is one; later reads return the cached object until ClearJoinConditions.
	''' </summary>
	Public ReadOnly Property [Num_rea]() As JoinCondition
		Get
			If _Num_rea_J Is Nothing Then
				_Num_rea_J = TearOff.[Num_rea]
			End If
			Return _Num_rea_J
		End Get
	End Property

	Private _Num_rea_J As JoinCondition = Nothing
	Public ReadOnly Property [Banco_rea]() As JoinCondition
		Get
			If _Banco_rea_J Is Nothing Then
				_Banco_rea_J = TearOff.[Banco_rea]
			End If
			Return _Banco_rea_J
		End Get
	End Property

	Private _Banco_rea_J As JoinCondition = Nothing
	Public ReadOnly Property [SeuNum_rea]() As JoinCondition
		Get
			If _SeuNum_rea_J Is Nothing Then
				_SeuNum_rea_J = TearOff.[SeuNum_rea]
			End If
			Return _SeuNum_rea_J
		End Get
	End Property

	Private _SeuNum_rea_J As JoinCondition = Nothing
	Public ReadOnly Property [NumParcGerPpar_rea]() As JoinCondition
		Get
			If _NumParcGerPpar_rea_J Is Nothing Then
				_NumParcGerPpar_rea_J = TearOff.[NumParcGerPpar_rea]
			End If
			Return _NumParcGerPpar_rea_J
		End Get
	End Property

	Private _NumParcGerPpar_rea_J As JoinCondition = Nothing
	Public ReadOnly Property [TipoPpar_rea]() As JoinCondition
		Get
			If _TipoPpar_rea_J Is Nothing Then
				_TipoPpar_rea_J = TearOff.[TipoPpar_rea]
			End If
			Return _TipoPpar_rea_J
		End Get
	End Property

	Private _TipoPpar_rea_J As JoinCondition = Nothing
	Public ReadOnly Property [NumParcPpar_rea]() As JoinCondition
		Get
			If _NumParcPpar_rea_J Is Nothing Then
				_NumParcPpar_rea_J = TearOff.[NumParcPpar_rea]
			End If
			Return _NumParcPpar_rea_J
		End Get
	End Property

	Private _NumParcPpar_rea_J As JoinCondition = Nothing
	Public ReadOnly Property [NumProp_rea]() As JoinCondition
		Get
			If _NumProp_rea_J Is Nothing Then
				_NumProp_rea_J = TearOff.[NumProp_rea]
			End If
			Return _NumProp_rea_J
		End Get
	End Property

	Private _NumProp_rea_J As JoinCondition = Nothing
	Public ReadOnly Property [Agrupado_rea]() As JoinCondition
		Get
			If _Agrupado_rea_J Is Nothing Then
				_Agrupado_rea_J = TearOff.[Agrupado_rea]
			End If
			Return _Agrupado_rea_J
		End Get
	End Property

	Private _Agrupado_rea_J As JoinCondition = Nothing
	Public ReadOnly Property [DataEmis_rea]() As JoinCondition
		Get
			If _DataEmis_rea_J Is Nothing Then
				_DataEmis_rea_J = TearOff.[DataEmis_rea]
			End If
			Return _DataEmis_rea_J
		End Get
	End Property

	Private _DataEmis_rea_J As JoinCondition = Nothing
	Public ReadOnly Property [ValorPar_rea]() As JoinCondition
		Get
			If _ValorPar_rea_J Is Nothing Then
				_ValorPar_rea_J = TearOff.[ValorPar_rea]
			End If
			Return _ValorPar_rea_J
		End Get
	End Property

	Private _ValorPar_rea_J As JoinCondition = Nothing
	Public ReadOnly Property [Status_rea]() As JoinCondition
		Get
			If _Status_rea_J Is Nothing Then
				_Status_rea_J = TearOff.[Status_rea]
			End If
			Return _Status_rea_J
		End Get
	End Property

	Private _Status_rea_J As JoinCondition = Nothing
	Public ReadOnly Property [ComRes_rea]() As JoinCondition
		Get
			If _ComRes_rea_J Is Nothing Then
				_ComRes_rea_J = TearOff.[ComRes_rea]
			End If
			Return _ComRes_rea_J
		End Get
	End Property

	Private _ComRes_rea_J As JoinCondition = Nothing
	Public ReadOnly Property [ValorRes_rea]() As JoinCondition
		Get
			If _ValorRes_rea_J Is Nothing Then
				_ValorRes_rea_J = TearOff.[ValorRes_rea]
			End If
			Return _ValorRes_rea_J
		End Get
	End Property

	Private _ValorRes_rea_J As JoinCondition = Nothing
	Public ReadOnly Property [DataGera_rea]() As JoinCondition
		Get
			If _DataGera_rea_J Is Nothing Then
				_DataGera_rea_J = TearOff.[DataGera_rea]
			End If
			Return _DataGera_rea_J
		End Get
	End Property

	Private _DataGera_rea_J As JoinCondition = Nothing
	Public ReadOnly Property [NumArq_rea]() As JoinCondition
		Get
			If _NumArq_rea_J Is Nothing Then
				_NumArq_rea_J = TearOff.[NumArq_rea]
			End If
			Return _NumArq_rea_J
		End Get
	End Property

	Private _NumArq_rea_J As JoinCondition = Nothing
	Public ReadOnly Property [Antecipado_rea]() As JoinCondition
		Get
			If _Antecipado_rea_J Is Nothing Then
				_Antecipado_rea_J = TearOff.[Antecipado_rea]
			End If
			Return _Antecipado_rea_J
		End Get
	End Property

	Private _Antecipado_rea_J As JoinCondition = Nothing
	Public ReadOnly Property [StatusCarteira_rea]() As JoinCondition
		Get
			If _StatusCarteira_rea_J Is Nothing Then
				_StatusCarteira_rea_J = TearOff.[StatusCarteira_rea]
			End If
			Return _StatusCarteira_rea_J
		End Get
	End Property

	Private _StatusCarteira_rea_J As JoinCondition = Nothing
	Public ReadOnly Property [ValDesc_rea]() As JoinCondition
		Get
			If _ValDesc_rea_J Is Nothing Then
				_ValDesc_rea_J = TearOff.[ValDesc_rea]
			End If
			Return _ValDesc_rea_J
		End Get
	End Property

	Private _ValDesc_rea_J As JoinCondition = Nothing
	Public ReadOnly Property [ValRecebido_rea]() As JoinCondition
		Get
			If _ValRecebido_rea_J Is Nothing Then
				_ValRecebido_rea_J = TearOff.[ValRecebido_rea]
			End If
			Return _ValRecebido_rea_J
		End Get
	End Property

	Private _ValRecebido_rea_J As JoinCondition = Nothing
	Public ReadOnly Property [ValDescontoCondicional_rea]() As JoinCondition
		Get
			If _ValDescontoCondicional_rea_J Is Nothing Then
				_ValDescontoCondicional_rea_J = TearOff.[ValDescontoCondicional_rea]
			End If
			Return _ValDescontoCondicional_rea_J
		End Get
	End Property

	Private _ValDescontoCondicional_rea_J As JoinCondition = Nothing
	Public ReadOnly Property [DataLimiteDescCond_rea]() As JoinCondition
		Get
			If _DataLimiteDescCond_rea_J Is Nothing Then
				_DataLimiteDescCond_rea_J = TearOff.[DataLimiteDescCond_rea]
			End If
			Return _DataLimiteDescCond_rea_J
		End Get
	End Property

	Private _DataLimiteDescCond_rea_J As JoinCondition = Nothing

		''' <summary>
		''' Every property here is get-or-create keyed by the bare column name, so, unlike the where
		''' and aggregate tear-offs, repeated reads never add a second condition for the same
		''' column.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property [Num_rea]() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("Num_rea") Then
					where = _clause.JoinConditions("Num_rea")
				Else
					' New conditions use the column name as key, the column's parameter
					' definition, Operand.Equal and the literal table name "PropostaRecebAuto",
					' then are added to the shared dictionary.
					where = New JoinCondition("Num_rea", Parameters.Num_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAuto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [Banco_rea]() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("Banco_rea") Then
					where = _clause.JoinConditions("Banco_rea")
				Else
					where = New JoinCondition("Banco_rea", Parameters.Banco_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAuto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [SeuNum_rea]() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("SeuNum_rea") Then
					where = _clause.JoinConditions("SeuNum_rea")
				Else
					where = New JoinCondition("SeuNum_rea", Parameters.SeuNum_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAuto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [NumParcGerPpar_rea]() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("NumParcGerPpar_rea") Then
					where = _clause.JoinConditions("NumParcGerPpar_rea")
				Else
					where = New JoinCondition("NumParcGerPpar_rea", Parameters.NumParcGerPpar_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAuto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [TipoPpar_rea]() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("TipoPpar_rea") Then
					where = _clause.JoinConditions("TipoPpar_rea")
				Else
					where = New JoinCondition("TipoPpar_rea", Parameters.TipoPpar_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAuto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [NumParcPpar_rea]() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("NumParcPpar_rea") Then
					where = _clause.JoinConditions("NumParcPpar_rea")
				Else
					where = New JoinCondition("NumParcPpar_rea", Parameters.NumParcPpar_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAuto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [NumProp_rea]() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("NumProp_rea") Then
					where = _clause.JoinConditions("NumProp_rea")
				Else
					where = New JoinCondition("NumProp_rea", Parameters.NumProp_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAuto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [Agrupado_rea]() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("Agrupado_rea") Then
					where = _clause.JoinConditions("Agrupado_rea")
				Else
					where = New JoinCondition("Agrupado_rea", Parameters.Agrupado_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAuto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [DataEmis_rea]() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("DataEmis_rea") Then
					where = _clause.JoinConditions("DataEmis_rea")
				Else
					where = New JoinCondition("DataEmis_rea", Parameters.DataEmis_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAuto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [ValorPar_rea]() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("ValorPar_rea") Then
					where = _clause.JoinConditions("ValorPar_rea")
				Else
					where = New JoinCondition("ValorPar_rea", Parameters.ValorPar_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAuto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [Status_rea]() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("Status_rea") Then
					where = _clause.JoinConditions("Status_rea")
				Else
					where = New JoinCondition("Status_rea", Parameters.Status_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAuto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [ComRes_rea]() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("ComRes_rea") Then
					where = _clause.JoinConditions("ComRes_rea")
				Else
					where = New JoinCondition("ComRes_rea", Parameters.ComRes_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAuto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [ValorRes_rea]() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("ValorRes_rea") Then
					where = _clause.JoinConditions("ValorRes_rea")
				Else
					where = New JoinCondition("ValorRes_rea", Parameters.ValorRes_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAuto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [DataGera_rea]() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("DataGera_rea") Then
					where = _clause.JoinConditions("DataGera_rea")
				Else
					where = New JoinCondition("DataGera_rea", Parameters.DataGera_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAuto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [NumArq_rea]() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("NumArq_rea") Then
					where = _clause.JoinConditions("NumArq_rea")
				Else
					where = New JoinCondition("NumArq_rea", Parameters.NumArq_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAuto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [Antecipado_rea]() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("Antecipado_rea") Then
					where = _clause.JoinConditions("Antecipado_rea")
				Else
					where = New JoinCondition("Antecipado_rea", Parameters.Antecipado_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAuto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [StatusCarteira_rea]() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("StatusCarteira_rea") Then
					where = _clause.JoinConditions("StatusCarteira_rea")
				Else
					where = New JoinCondition("StatusCarteira_rea", Parameters.StatusCarteira_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAuto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [ValDesc_rea]() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("ValDesc_rea") Then
					where = _clause.JoinConditions("ValDesc_rea")
				Else
					where = New JoinCondition("ValDesc_rea", Parameters.ValDesc_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAuto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [ValRecebido_rea]() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("ValRecebido_rea") Then
					where = _clause.JoinConditions("ValRecebido_rea")
				Else
					where = New JoinCondition("ValRecebido_rea", Parameters.ValRecebido_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAuto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [ValDescontoCondicional_rea]() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("ValDescontoCondicional_rea") Then
					where = _clause.JoinConditions("ValDescontoCondicional_rea")
				Else
					where = New JoinCondition("ValDescontoCondicional_rea", Parameters.ValDescontoCondicional_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAuto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [DataLimiteDescCond_rea]() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey("DataLimiteDescCond_rea") Then
					where = _clause.JoinConditions("DataLimiteDescCond_rea")
				Else
					where = New JoinCondition("DataLimiteDescCond_rea", Parameters.DataLimiteDescCond_rea, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaRecebAuto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

			Private _clause as JoinParameter
		End Class
		
	End Class

    ''' <summary>
    ''' Typed view over the joins list that Joins hands to the Query, looked up by joined alias.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Shadows the base indexer. Each read with a known alias returns a new JoinClause over the
        ''' stored JoinParameter, so _J caches do not carry over between reads while the dictionary
        ''' does. An unknown alias returns Nothing, which callers must check before use.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(JoinedAlias As String) As JoinClause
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
