' Maps the JornadaTrabalhoEmp table onto an ADODB row-set entity. The typed properties and the s_
' properties read and write the columns of the current row. LoadAll and LoadByPrimaryKey fill the
' row set, and the GetInsertCommand, GetUpdateCommand and GetDeleteCommand overrides build the SQL
' text that the base class runs. AddNew, Insert, Alter, Delete and GetInfoData move data between a
' JornadaTrabalhoEmpInfo and this entity; every writing path runs ValidaDados first. Where,
' Aggregate and Joins each create their helper once and register conditions on the shared
' MyBase.Query, so those conditions stay until the matching reset is called. Parameters,
' ColumnNames and GetPrimaryKeyFields supply the column names, SQL types and key order used
' everywhere else.
#Region "Usings"
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
#End Region

''' <summary>
''' Declared MustInherit, so instances come from a derived type. Every member works on the inherited
''' SqlClientEntity row set and its current-row cursor, and nothing here keeps row data apart from
''' that.
''' </summary>
Public MustInherit Class _JornadaTrabalhoEmp
	Inherits SqlClientEntity

	''' <summary>
	''' QuerySource is set before any other member runs. LoadAll, LoadByPrimaryKey, the INSERT and
	''' DELETE text, and every where tear-off read the table name from it. Changing it here
	''' redirects all of them at once.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "JornadaTrabalhoEmp"
	End Sub
	
	''' <summary>
	''' Only forwards to the base. The info-taking overload further down does not call this
	''' override; it calls MyBase.AddNew directly and then fills in the columns itself.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew
				
	End Sub
	
	Public Function LoadAll() As Boolean 

		' A Nothing parameter list means LoadFromSql gets no parameters. This matches a SELECT
		' that has no WHERE and so returns every row of the table. Here the table name is not
		' wrapped in brackets, unlike in LoadByPrimaryKey and the command builders.
		Dim parametros As ListDictionary = Nothing 
		
   		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
 			
	End Function

	
	''' <summary>
	''' Loads the rows whose two key columns equal the arguments. The Boolean result is simply what
	''' MyBase.LoadFromSql returns for the built text, so its meaning on zero matches depends on the
	''' base class.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodEmp_JorTrEmp As System.Int16, ByVal NumJorn_JorTrEmp As System.Int32) As Boolean
	
		' The dictionary holds the key values under the Parameter objects from the nested
		' Parameters class. The same dictionary is used twice: once to generate the declaration
		' text and once to run the query.
		Dim parametros As ListDictionary = New ListDictionary()
		Dim strClause As String = ""
		' NumJorn_JorTrEmp goes in before CodEmp_JorTrEmp, the same order GetDeleteCommand appends
		' its parameters. GetPrimaryKeyFields lists the keys the other way round.
		parametros.Add(_JornadaTrabalhoEmp.Parameters.NumJorn_JorTrEmp, NumJorn_JorTrEmp)
		parametros.Add(_JornadaTrabalhoEmp.Parameters.CodEmp_JorTrEmp, CodEmp_JorTrEmp)
			
		' The command text starts with whatever UAUADODBUtil.CriaDeclaracaoParametros returns for
		' these two parameters. The SELECT is appended after it, so both parts reach LoadFromSql
		' as a single text.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
			
	
		' strClause is never assigned, so everything after WHERE is exactly the text returned by
		' MyBase.GetWherePrimaryKey. Putting a filter into strClause would need its own trailing
		' AND or similar, because it is joined directly to that text.
		sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strClause & Me.GetWherePrimaryKey()
 		
		Return MyBase.LoadFromSql(sql, parametros, CommandTypeEnum.adCmdText)
 		
	End Function

	''' <summary>
	''' Starts as Nothing and is created on the first ColumnNamesCOM call. Each entity instance then
	''' keeps returning that same object.
	''' </summary>
	Dim __columnNames As JornadaTrabalhoEmpColumnNames
	
	''' <summary>
	''' Gives COM clients the column names through instance properties. ColumnNames is marked
	''' ComVisible(False) and holds only constants, which COM cannot reach.
	''' </summary>
	Public Function ColumnNamesCOM() As JornadaTrabalhoEmpColumnNames
	
		If __columnNames Is Nothing Then
		
			__columnNames = New JornadaTrabalhoEmpColumnNames()

		End If
		
		Return __columnNames

	End Function
	
	''' <summary>
	''' Each typed property passes its MyFields slot and its column name to MyBase.GetField, then
	''' calls the accessor that matches the parameter's SQL type: GetInteger and SetInteger here,
	''' because NumJorn_JorTrEmp is declared SqlDbType.Int. The getter does not test IsColumnNull
	''' first; only the s_ form does that.
	''' </summary>
	Public Overridable Property NumJorn_JorTrEmp As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumJorn_JorTrEmp, "NumJorn_JorTrEmp"))
		End Get
		Set(value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumJorn_JorTrEmp, "NumJorn_JorTrEmp"), value)
		End Set
 		End Property
	
	''' <summary>
	''' Int16 because its parameter is SqlDbType.SmallInt, so GetShort and SetShort are used. It is
	''' the first name returned by GetPrimaryKeyFields and is part of the key used by
	''' LoadByPrimaryKey, FindByPrimaryKey and Delete.
	''' </summary>
	Public Overridable Property CodEmp_JorTrEmp As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.CodEmp_JorTrEmp, "CodEmp_JorTrEmp"))
		End Get
		Set(value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.CodEmp_JorTrEmp, "CodEmp_JorTrEmp"), value)
		End Set
 		End Property
	
	''' <summary>
	''' Backed by a VarChar(100) parameter. ValidaDadosNotNull rejects an info object whose
	''' Desc_JorTrEmp is Nothing, and AddNew copies this column without any null test.
	''' </summary>
	Public Overridable Property Desc_JorTrEmp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Desc_JorTrEmp, "Desc_JorTrEmp"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Desc_JorTrEmp, "Desc_JorTrEmp"), value)
		End Set
 		End Property
	
	''' <summary>
	''' The TinyInt column is exposed as Byte, so any value must lie in 0..255. AddNew and
	''' GetInfoData both copy this column unconditionally, unlike TipoIntervalo_JorTrEmp, which they
	''' treat as nullable.
	''' </summary>
	Public Overridable Property TipoJornada_JorTrEmp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoJornada_JorTrEmp, "TipoJornada_JorTrEmp"))
		End Get
		Set(value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoJornada_JorTrEmp, "TipoJornada_JorTrEmp"), value)
		End Set
 		End Property
	
	''' <summary>
	''' Same VarChar(100) shape as Desc_JorTrEmp, but the copy logic treats it as nullable. AddNew
	''' nulls it when the info column is null, and GetInfoData skips it when this row holds null.
	''' </summary>
	Public Overridable Property DescTipoJornada_JorTrEmp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.DescTipoJornada_JorTrEmp, "DescTipoJornada_JorTrEmp"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.DescTipoJornada_JorTrEmp, "DescTipoJornada_JorTrEmp"), value)
		End Set
 		End Property
	
	''' <summary>
	''' First of the Int32 columns that AddNew and GetInfoData treat as nullable. These columns run
	''' through DurIntervaloMin_JorTrEmp, skipping the Byte column TipoIntervalo_JorTrEmp. Because
	''' this getter reads GetInteger without a null test, code that may meet a null row value should
	''' check IsColumnNull or use s_EntraJornada_JorTrEmp.
	''' </summary>
	Public Overridable Property EntraJornada_JorTrEmp As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.EntraJornada_JorTrEmp, "EntraJornada_JorTrEmp"))
		End Get
		Set(value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.EntraJornada_JorTrEmp, "EntraJornada_JorTrEmp"), value)
		End Set
 		End Property
	
	''' <summary>
	''' Tested for null separately from EntraJornada_JorTrEmp in both copy methods. A row can
	''' therefore carry a value in one of the two columns and null in the other.
	''' </summary>
	Public Overridable Property SaidaJornada_JorTrEmp As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.SaidaJornada_JorTrEmp, "SaidaJornada_JorTrEmp"))
		End Get
		Set(value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.SaidaJornada_JorTrEmp, "SaidaJornada_JorTrEmp"), value)
		End Set
 		End Property
	
	''' <summary>
	''' The length of the working period is split across two Int columns, this one and
	''' DurJornadaMin_JorTrEmp. Nothing in this class combines them or checks one against the other.
	''' </summary>
	Public Overridable Property DurJornadaHor_JorTrEmp As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.DurJornadaHor_JorTrEmp, "DurJornadaHor_JorTrEmp"))
		End Get
		Set(value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.DurJornadaHor_JorTrEmp, "DurJornadaHor_JorTrEmp"), value)
		End Set
 		End Property
	
	''' <summary>
	''' A plain Int column with parameter size 0. Its only special handling is the null test in
	''' AddNew and GetInfoData.
	''' </summary>
	Public Overridable Property VariacaoEntrada_JorTrEmp As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.VariacaoEntrada_JorTrEmp, "VariacaoEntrada_JorTrEmp"))
		End Get
		Set(value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.VariacaoEntrada_JorTrEmp, "VariacaoEntrada_JorTrEmp"), value)
		End Set
 		End Property
	
	''' <summary>
	''' Same handling as VariacaoEntrada_JorTrEmp. Each of the two has its own parameter, where
	''' tear-off and join condition, so they can be filtered independently.
	''' </summary>
	Public Overridable Property VariacaoSaida_JorTrEmp As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.VariacaoSaida_JorTrEmp, "VariacaoSaida_JorTrEmp"))
		End Get
		Set(value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.VariacaoSaida_JorTrEmp, "VariacaoSaida_JorTrEmp"), value)
		End Set
 		End Property
	
	''' <summary>
	''' The minutes counterpart to DurJornadaHor_JorTrEmp. No range check is applied here, so any
	''' Int32 value reaches the row.
	''' </summary>
	Public Overridable Property DurJornadaMin_JorTrEmp As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.DurJornadaMin_JorTrEmp, "DurJornadaMin_JorTrEmp"))
		End Get
		Set(value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.DurJornadaMin_JorTrEmp, "DurJornadaMin_JorTrEmp"), value)
		End Set
 		End Property
	
	''' <summary>
	''' A Byte column like TipoJornada_JorTrEmp, but nullable in the copy logic. AddNew can clear
	''' it, and GetInfoData leaves the info default when this row holds null.
	''' </summary>
	Public Overridable Property TipoIntervalo_JorTrEmp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoIntervalo_JorTrEmp, "TipoIntervalo_JorTrEmp"))
		End Get
		Set(value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoIntervalo_JorTrEmp, "TipoIntervalo_JorTrEmp"), value)
		End Set
 		End Property
	
	''' <summary>
	''' An Int column. It appears in the same position in CreateParameters, the where tear-offs and
	''' the join tear-offs, so every SQL built here lists it between TipoIntervalo_JorTrEmp and
	''' TerminoIntervalo_JorTrEmp.
	''' </summary>
	Public Overridable Property InicioIntervalo_JorTrEmp As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.InicioIntervalo_JorTrEmp, "InicioIntervalo_JorTrEmp"))
		End Get
		Set(value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.InicioIntervalo_JorTrEmp, "InicioIntervalo_JorTrEmp"), value)
		End Set
 		End Property
	
	''' <summary>
	''' An Int column handled like InicioIntervalo_JorTrEmp. No ordering rule between the two is
	''' enforced in this class.
	''' </summary>
	Public Overridable Property TerminoIntervalo_JorTrEmp As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.TerminoIntervalo_JorTrEmp, "TerminoIntervalo_JorTrEmp"))
		End Get
		Set(value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.TerminoIntervalo_JorTrEmp, "TerminoIntervalo_JorTrEmp"), value)
		End Set
 		End Property
	
	''' <summary>
	''' The hours part of the interval duration. It pairs with DurIntervaloMin_JorTrEmp the same way
	''' DurJornadaHor_JorTrEmp pairs with DurJornadaMin_JorTrEmp.
	''' </summary>
	Public Overridable Property DurIntervaloHor_JorTrEmp As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.DurIntervaloHor_JorTrEmp, "DurIntervaloHor_JorTrEmp"))
		End Get
		Set(value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.DurIntervaloHor_JorTrEmp, "DurIntervaloHor_JorTrEmp"), value)
		End Set
 		End Property
	
	''' <summary>
	''' The last of the nullable Int32 columns. After it the copy methods switch back to
	''' unconditional assignment for DataAlt_JorTrEmp, UsrAlt_JorTrEmp and PerHorFlexivel_JorTrEmp.
	''' </summary>
	Public Overridable Property DurIntervaloMin_JorTrEmp As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.DurIntervaloMin_JorTrEmp, "DurIntervaloMin_JorTrEmp"))
		End Get
		Set(value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.DurIntervaloMin_JorTrEmp, "DurIntervaloMin_JorTrEmp"), value)
		End Set
 		End Property
	
	''' <summary>
	''' Uses DateTime accessors because the parameter is SqlDbType.DateTime. ValidaDadosNotNull
	''' checks this column before any write, and both copy methods move it without a null test.
	''' </summary>
	Public Overridable Property DataAlt_JorTrEmp As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_JorTrEmp, "DataAlt_JorTrEmp"))
		End Get
		Set(value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_JorTrEmp, "DataAlt_JorTrEmp"), value)
		End Set
 		End Property
	
	''' <summary>
	''' The parameter is VarChar with size 8, a much narrower limit than the two description
	''' columns. An info value of Nothing is rejected by ValidaDadosNotNull.
	''' </summary>
	Public Overridable Property UsrAlt_JorTrEmp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_JorTrEmp, "UsrAlt_JorTrEmp"))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_JorTrEmp, "UsrAlt_JorTrEmp"), value)
		End Set
 		End Property
	
	''' <summary>
	''' A Byte column copied unconditionally by AddNew and GetInfoData. If the row holds null here,
	''' GetInfoData still reads it through GetByte.
	''' </summary>
	Public Overridable Property PerHorFlexivel_JorTrEmp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.PerHorFlexivel_JorTrEmp, "PerHorFlexivel_JorTrEmp"))
		End Get
		Set(value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.PerHorFlexivel_JorTrEmp, "PerHorFlexivel_JorTrEmp"), value)
		End Set
 		End Property
	
	''' <summary>
	''' A nullable DateTime in the copy logic. When the info column is null, AddNew clears it rather
	''' than writing a default date.
	''' </summary>
	Public Overridable Property DataInicio_JorTrEmp As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataInicio_JorTrEmp, "DataInicio_JorTrEmp"))
		End Get
		Set(value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataInicio_JorTrEmp, "DataInicio_JorTrEmp"), value)
		End Set
 		End Property
	
	''' <summary>
	''' Handled exactly like DataInicio_JorTrEmp. No check here requires it to be later than that
	''' start date.
	''' </summary>
	Public Overridable Property DataTermino_JorTrEmp As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataTermino_JorTrEmp, "DataTermino_JorTrEmp"))
		End Get
		Set(value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataTermino_JorTrEmp, "DataTermino_JorTrEmp"), value)
		End Set
 		End Property
	

''' <summary>
''' The string view of the column. The getter returns String.Empty for a null column and otherwise
''' the base GetIntegerAsString of the field. The setter maps String.Empty to SetColumnNull; any
''' other text goes through SetIntegerAsString and the result is assigned through NumJorn_JorTrEmp.
''' For example, "" nulls the key column, while "12" is converted and stored through the typed
''' setter.
''' </summary>
Public Overridable Property s_NumJorn_JorTrEmp As String
	Get
		If Me.IsColumnNull("NumJorn_JorTrEmp") Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumJorn_JorTrEmp, "NumJorn_JorTrEmp"))
		End If
	End Get
	Set(value As String)
		' VB's = treats Nothing and String.Empty as equal, so assigning Nothing also nulls the
		' column. A string of spaces is not empty and goes to the converter.
		If (String.Empty = value) Then
			MyBase.SetColumnNull("NumJorn_JorTrEmp")
		Else
			Me.NumJorn_JorTrEmp = MyBase.SetIntegerAsString(value)
		End If
	End Set
End Property			

''' <summary>
''' The same pattern with Short conversion, matching the Int16 typed property. Like
''' s_NumJorn_JorTrEmp, it can null a key column, which the key-based lookups then cannot match.
''' </summary>
Public Overridable Property s_CodEmp_JorTrEmp As String
	Get
		If Me.IsColumnNull("CodEmp_JorTrEmp") Then
			Return String.Empty
		Else
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.CodEmp_JorTrEmp, "CodEmp_JorTrEmp"))
		End If
	End Get
	Set(value As String)
		If (String.Empty = value) Then
			MyBase.SetColumnNull("CodEmp_JorTrEmp")
		Else
			Me.CodEmp_JorTrEmp = MyBase.SetShortAsString(value)
		End If
	End Set
End Property			

''' <summary>
''' Because "" means null here, a real empty description cannot be stored through this property.
''' Assign Desc_JorTrEmp directly for that, keeping in mind that ValidaDadosNotNull tests the info
''' object only for Nothing.
''' </summary>
Public Overridable Property s_Desc_JorTrEmp As String
	Get
		If Me.IsColumnNull("Desc_JorTrEmp") Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Desc_JorTrEmp, "Desc_JorTrEmp"))
		End If
	End Get
	Set(value As String)
		If (String.Empty = value) Then
			MyBase.SetColumnNull("Desc_JorTrEmp")
		Else
			Me.Desc_JorTrEmp = MyBase.SetStringAsString(value)
		End If
	End Set
End Property			

''' <summary>
''' The converted text is assigned to a Byte property, so the value has to fit 0..255 after
''' SetByteAsString.
''' </summary>
Public Overridable Property s_TipoJornada_JorTrEmp As String
	Get
		If Me.IsColumnNull("TipoJornada_JorTrEmp") Then
			Return String.Empty
		Else
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoJornada_JorTrEmp, "TipoJornada_JorTrEmp"))
		End If
	End Get
	Set(value As String)
		If (String.Empty = value) Then
			MyBase.SetColumnNull("TipoJornada_JorTrEmp")
		Else
			Me.TipoJornada_JorTrEmp = MyBase.SetByteAsString(value)
		End If
	End Set
End Property			

''' <summary>
''' The string form for the nullable description. Reading a null gives String.Empty, which cannot be
''' told apart from an empty value through this property; IsColumnNull can.
''' </summary>
Public Overridable Property s_DescTipoJornada_JorTrEmp As String
	Get
		If Me.IsColumnNull("DescTipoJornada_JorTrEmp") Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.DescTipoJornada_JorTrEmp, "DescTipoJornada_JorTrEmp"))
		End If
	End Get
	Set(value As String)
		If (String.Empty = value) Then
			MyBase.SetColumnNull("DescTipoJornada_JorTrEmp")
		Else
			Me.DescTipoJornada_JorTrEmp = MyBase.SetStringAsString(value)
		End If
	End Set
End Property			

''' <summary>
''' An empty string in and an empty string out both stand for null. For example, setting "" and then
''' reading gives "", and IsColumnNull("EntraJornada_JorTrEmp") becomes true.
''' </summary>
Public Overridable Property s_EntraJornada_JorTrEmp As String
	Get
		If Me.IsColumnNull("EntraJornada_JorTrEmp") Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.EntraJornada_JorTrEmp, "EntraJornada_JorTrEmp"))
		End If
	End Get
	Set(value As String)
		If (String.Empty = value) Then
			MyBase.SetColumnNull("EntraJornada_JorTrEmp")
		Else
			Me.EntraJornada_JorTrEmp = MyBase.SetIntegerAsString(value)
		End If
	End Set
End Property			

''' <summary>
''' Same string and null mapping as s_EntraJornada_JorTrEmp, routed through the
''' SaidaJornada_JorTrEmp typed setter.
''' </summary>
Public Overridable Property s_SaidaJornada_JorTrEmp As String
	Get
		If Me.IsColumnNull("SaidaJornada_JorTrEmp") Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.SaidaJornada_JorTrEmp, "SaidaJornada_JorTrEmp"))
		End If
	End Get
	Set(value As String)
		If (String.Empty = value) Then
			MyBase.SetColumnNull("SaidaJornada_JorTrEmp")
		Else
			Me.SaidaJornada_JorTrEmp = MyBase.SetIntegerAsString(value)
		End If
	End Set
End Property			

''' <summary>
''' The text is turned into an Int by SetIntegerAsString. How non-numeric text is handled is decided
''' there, not here.
''' </summary>
Public Overridable Property s_DurJornadaHor_JorTrEmp As String
	Get
		If Me.IsColumnNull("DurJornadaHor_JorTrEmp") Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.DurJornadaHor_JorTrEmp, "DurJornadaHor_JorTrEmp"))
		End If
	End Get
	Set(value As String)
		If (String.Empty = value) Then
			MyBase.SetColumnNull("DurJornadaHor_JorTrEmp")
		Else
			Me.DurJornadaHor_JorTrEmp = MyBase.SetIntegerAsString(value)
		End If
	End Set
End Property			

''' <summary>
''' The string form of VariacaoEntrada_JorTrEmp. Only the typed property is used by the info copy
''' methods; the s_ forms serve text-based callers.
''' </summary>
Public Overridable Property s_VariacaoEntrada_JorTrEmp As String
	Get
		If Me.IsColumnNull("VariacaoEntrada_JorTrEmp") Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.VariacaoEntrada_JorTrEmp, "VariacaoEntrada_JorTrEmp"))
		End If
	End Get
	Set(value As String)
		If (String.Empty = value) Then
			MyBase.SetColumnNull("VariacaoEntrada_JorTrEmp")
		Else
			Me.VariacaoEntrada_JorTrEmp = MyBase.SetIntegerAsString(value)
		End If
	End Set
End Property			

''' <summary>
''' Mirrors s_VariacaoEntrada_JorTrEmp for the exit variation column.
''' </summary>
Public Overridable Property s_VariacaoSaida_JorTrEmp As String
	Get
		If Me.IsColumnNull("VariacaoSaida_JorTrEmp") Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.VariacaoSaida_JorTrEmp, "VariacaoSaida_JorTrEmp"))
		End If
	End Get
	Set(value As String)
		If (String.Empty = value) Then
			MyBase.SetColumnNull("VariacaoSaida_JorTrEmp")
		Else
			Me.VariacaoSaida_JorTrEmp = MyBase.SetIntegerAsString(value)
		End If
	End Set
End Property			

''' <summary>
''' The string form of the minutes duration. Null maps to "" and "" maps to null.
''' </summary>
Public Overridable Property s_DurJornadaMin_JorTrEmp As String
	Get
		If Me.IsColumnNull("DurJornadaMin_JorTrEmp") Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.DurJornadaMin_JorTrEmp, "DurJornadaMin_JorTrEmp"))
		End If
	End Get
	Set(value As String)
		If (String.Empty = value) Then
			MyBase.SetColumnNull("DurJornadaMin_JorTrEmp")
		Else
			Me.DurJornadaMin_JorTrEmp = MyBase.SetIntegerAsString(value)
		End If
	End Set
End Property			

''' <summary>
''' Byte conversion, as in s_TipoJornada_JorTrEmp. This column is nullable in the copy logic, so the
''' null branch here matches how AddNew treats it.
''' </summary>
Public Overridable Property s_TipoIntervalo_JorTrEmp As String
	Get
		If Me.IsColumnNull("TipoIntervalo_JorTrEmp") Then
			Return String.Empty
		Else
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoIntervalo_JorTrEmp, "TipoIntervalo_JorTrEmp"))
		End If
	End Get
	Set(value As String)
		If (String.Empty = value) Then
			MyBase.SetColumnNull("TipoIntervalo_JorTrEmp")
		Else
			Me.TipoIntervalo_JorTrEmp = MyBase.SetByteAsString(value)
		End If
	End Set
End Property			

''' <summary>
''' The Int string form. A value written here is stored through InicioIntervalo_JorTrEmp, so any
''' override of that typed property also applies.
''' </summary>
Public Overridable Property s_InicioIntervalo_JorTrEmp As String
	Get
		If Me.IsColumnNull("InicioIntervalo_JorTrEmp") Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.InicioIntervalo_JorTrEmp, "InicioIntervalo_JorTrEmp"))
		End If
	End Get
	Set(value As String)
		If (String.Empty = value) Then
			MyBase.SetColumnNull("InicioIntervalo_JorTrEmp")
		Else
			Me.InicioIntervalo_JorTrEmp = MyBase.SetIntegerAsString(value)
		End If
	End Set
End Property			

''' <summary>
''' Same pattern for TerminoIntervalo_JorTrEmp. Null reads as "".
''' </summary>
Public Overridable Property s_TerminoIntervalo_JorTrEmp As String
	Get
		If Me.IsColumnNull("TerminoIntervalo_JorTrEmp") Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.TerminoIntervalo_JorTrEmp, "TerminoIntervalo_JorTrEmp"))
		End If
	End Get
	Set(value As String)
		If (String.Empty = value) Then
			MyBase.SetColumnNull("TerminoIntervalo_JorTrEmp")
		Else
			Me.TerminoIntervalo_JorTrEmp = MyBase.SetIntegerAsString(value)
		End If
	End Set
End Property			

''' <summary>
''' Same pattern for DurIntervaloHor_JorTrEmp.
''' </summary>
Public Overridable Property s_DurIntervaloHor_JorTrEmp As String
	Get
		If Me.IsColumnNull("DurIntervaloHor_JorTrEmp") Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.DurIntervaloHor_JorTrEmp, "DurIntervaloHor_JorTrEmp"))
		End If
	End Get
	Set(value As String)
		If (String.Empty = value) Then
			MyBase.SetColumnNull("DurIntervaloHor_JorTrEmp")
		Else
			Me.DurIntervaloHor_JorTrEmp = MyBase.SetIntegerAsString(value)
		End If
	End Set
End Property			

''' <summary>
''' Same pattern for DurIntervaloMin_JorTrEmp.
''' </summary>
Public Overridable Property s_DurIntervaloMin_JorTrEmp As String
	Get
		If Me.IsColumnNull("DurIntervaloMin_JorTrEmp") Then
			Return String.Empty
		Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.DurIntervaloMin_JorTrEmp, "DurIntervaloMin_JorTrEmp"))
		End If
	End Get
	Set(value As String)
		If (String.Empty = value) Then
			MyBase.SetColumnNull("DurIntervaloMin_JorTrEmp")
		Else
			Me.DurIntervaloMin_JorTrEmp = MyBase.SetIntegerAsString(value)
		End If
	End Set
End Property			

''' <summary>
''' Date text goes through GetDateTimeAsString and SetDateTimeAsString, so the accepted format and
''' the output format come from the base class. A round trip keeps the value only if those two
''' agree.
''' </summary>
Public Overridable Property s_DataAlt_JorTrEmp As String
	Get
		If Me.IsColumnNull("DataAlt_JorTrEmp") Then
			Return String.Empty
		Else
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_JorTrEmp, "DataAlt_JorTrEmp"))
		End If
	End Get
	Set(value As String)
		If (String.Empty = value) Then
			MyBase.SetColumnNull("DataAlt_JorTrEmp")
		Else
			Me.DataAlt_JorTrEmp = MyBase.SetDateTimeAsString(value)
		End If
	End Set
End Property			

''' <summary>
''' Text other than "" is passed through SetStringAsString before being stored. An empty user name
''' therefore becomes null in the row.
''' </summary>
Public Overridable Property s_UsrAlt_JorTrEmp As String
	Get
		If Me.IsColumnNull("UsrAlt_JorTrEmp") Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_JorTrEmp, "UsrAlt_JorTrEmp"))
		End If
	End Get
	Set(value As String)
		If (String.Empty = value) Then
			MyBase.SetColumnNull("UsrAlt_JorTrEmp")
		Else
			Me.UsrAlt_JorTrEmp = MyBase.SetStringAsString(value)
		End If
	End Set
End Property			

''' <summary>
''' The Byte string form of the column that AddNew and GetInfoData copy without a null test.
''' </summary>
Public Overridable Property s_PerHorFlexivel_JorTrEmp As String
	Get
		If Me.IsColumnNull("PerHorFlexivel_JorTrEmp") Then
			Return String.Empty
		Else
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.PerHorFlexivel_JorTrEmp, "PerHorFlexivel_JorTrEmp"))
		End If
	End Get
	Set(value As String)
		If (String.Empty = value) Then
			MyBase.SetColumnNull("PerHorFlexivel_JorTrEmp")
		Else
			Me.PerHorFlexivel_JorTrEmp = MyBase.SetByteAsString(value)
		End If
	End Set
End Property			

''' <summary>
''' The date string form. Setting "" clears the column, which AddNew also does when the info column
''' is null.
''' </summary>
Public Overridable Property s_DataInicio_JorTrEmp As String
	Get
		If Me.IsColumnNull("DataInicio_JorTrEmp") Then
			Return String.Empty
		Else
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataInicio_JorTrEmp, "DataInicio_JorTrEmp"))
		End If
	End Get
	Set(value As String)
		If (String.Empty = value) Then
			MyBase.SetColumnNull("DataInicio_JorTrEmp")
		Else
			Me.DataInicio_JorTrEmp = MyBase.SetDateTimeAsString(value)
		End If
	End Set
End Property			

''' <summary>
''' Same mapping as s_DataInicio_JorTrEmp, applied to the end-date column.
''' </summary>
Public Overridable Property s_DataTermino_JorTrEmp As String
	Get
		If Me.IsColumnNull("DataTermino_JorTrEmp") Then
			Return String.Empty
		Else
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataTermino_JorTrEmp, "DataTermino_JorTrEmp"))
		End If
	End Get
	Set(value As String)
		If (String.Empty = value) Then
			MyBase.SetColumnNull("DataTermino_JorTrEmp")
		Else
			Me.DataTermino_JorTrEmp = MyBase.SetDateTimeAsString(value)
		End If
	End Set
End Property			


	''' <summary>
	''' Created on first access, bound to Me, and kept for the entity's lifetime. Conditions added
	''' through it therefore stay on MyBase.Query across loads until WhereClauseReset runs.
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
	''' Lazily created like Where and bound to this entity. Aggregate parameters stay registered
	''' until AggregateClauseReset flushes them.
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
	''' Builds a positional INSERT over all columns that CreateParameters appends. For example, the
	''' text begins INSERT INTO [JornadaTrabalhoEmp] ([NumJorn_JorTrEmp],[CodEmp_JorTrEmp],... and
	''' has one "?" per column.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command 			
		Dim cmd As Command = New CommandClass()
		Dim parameterNames As New StringBuilder()
		Dim parameterValues As New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText
		' CreateParameters always appends 21 parameters, so both builders end up non-empty. That
		' is what makes the Length - 1 trim below safe to call.
		CreateParameters(cmd)

		' The column list and the "?" list are built in the same loop, so the Nth placeholder
		' always lines up with the Nth parameter. A parameter name such as "@Desc_JorTrEmp"
		' becomes the column "[Desc_JorTrEmp]" once "@" is removed.
		For Each p As Parameter In cmd.Parameters
			parameterNames.Append("[" & p.Name.Replace("@", "") & "],")
			parameterValues.Append("?,")
		Next
		
		' ToString(0, Length - 1) drops the trailing comma each loop iteration leaves. For
		' example, "?,?," becomes "?,?".
		cmd.CommandText = [String].Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, parameterNames.ToString(0, parameterNames.Length - 1), parameterValues.ToString(0, parameterValues.Length - 1))
		
		
		Return cmd

	End Function

	''' <summary>
	''' Uses the same 21 parameters as the INSERT. The SET and WHERE text comes from
	''' MyBase.GetSQLUpdate, built from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
			

	End Function

	
	''' <summary>
	''' Only the two key parameters are appended, NumJorn_JorTrEmp and then CodEmp_JorTrEmp. The
	''' declaration text produced for them starts the command, and the DELETE filtered by
	''' GetWherePrimaryKey follows it.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command 
	
		Dim parameterValues As New StringBuilder()
		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_JornadaTrabalhoEmp.Parameters.NumJorn_JorTrEmp)
		cmd.Parameters.Append(_JornadaTrabalhoEmp.Parameters.CodEmp_JorTrEmp)
		' CommandText is first set to the declaration text and then extended with &=. Reversing
		' these two steps would put the DELETE before the declarations.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " & Me.GetWherePrimaryKey()


		Return cmd
			

	End Function
	
	''' <summary>
	''' Fixes the single column order used by the INSERT and UPDATE builders. A new column must be
	''' appended here, and given a Parameters entry, for it to appear in either statement.
	''' </summary>
	Private Overloads Sub CreateParameters(ByVal cmd as Command)
	
		cmd.Parameters.Append(_JornadaTrabalhoEmp.Parameters.NumJorn_JorTrEmp)
		cmd.Parameters.Append(_JornadaTrabalhoEmp.Parameters.CodEmp_JorTrEmp)
		cmd.Parameters.Append(_JornadaTrabalhoEmp.Parameters.Desc_JorTrEmp)
		cmd.Parameters.Append(_JornadaTrabalhoEmp.Parameters.TipoJornada_JorTrEmp)
		cmd.Parameters.Append(_JornadaTrabalhoEmp.Parameters.DescTipoJornada_JorTrEmp)
		cmd.Parameters.Append(_JornadaTrabalhoEmp.Parameters.EntraJornada_JorTrEmp)
		cmd.Parameters.Append(_JornadaTrabalhoEmp.Parameters.SaidaJornada_JorTrEmp)
		cmd.Parameters.Append(_JornadaTrabalhoEmp.Parameters.DurJornadaHor_JorTrEmp)
		cmd.Parameters.Append(_JornadaTrabalhoEmp.Parameters.VariacaoEntrada_JorTrEmp)
		cmd.Parameters.Append(_JornadaTrabalhoEmp.Parameters.VariacaoSaida_JorTrEmp)
		cmd.Parameters.Append(_JornadaTrabalhoEmp.Parameters.DurJornadaMin_JorTrEmp)
		cmd.Parameters.Append(_JornadaTrabalhoEmp.Parameters.TipoIntervalo_JorTrEmp)
		cmd.Parameters.Append(_JornadaTrabalhoEmp.Parameters.InicioIntervalo_JorTrEmp)
		cmd.Parameters.Append(_JornadaTrabalhoEmp.Parameters.TerminoIntervalo_JorTrEmp)
		cmd.Parameters.Append(_JornadaTrabalhoEmp.Parameters.DurIntervaloHor_JorTrEmp)
		cmd.Parameters.Append(_JornadaTrabalhoEmp.Parameters.DurIntervaloMin_JorTrEmp)
		cmd.Parameters.Append(_JornadaTrabalhoEmp.Parameters.DataAlt_JorTrEmp)
		cmd.Parameters.Append(_JornadaTrabalhoEmp.Parameters.UsrAlt_JorTrEmp)
		cmd.Parameters.Append(_JornadaTrabalhoEmp.Parameters.PerHorFlexivel_JorTrEmp)
		cmd.Parameters.Append(_JornadaTrabalhoEmp.Parameters.DataInicio_JorTrEmp)
		cmd.Parameters.Append(_JornadaTrabalhoEmp.Parameters.DataTermino_JorTrEmp)

	End Sub

	''' <summary>
	''' Each property calls UAUADODBUtil.CriaADODBAParameter on every read instead of caching a
	''' shared object. The size argument is 0 for fixed-width types and the VarChar length
	''' otherwise: 100, 100 and 8.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters 
	
	Public Shared ReadOnly Property NumJorn_JorTrEmp As Parameter
		Get
			' The "@"-prefixed name is also the source of column names: GetInsertCommand and
			' JoinClause.AddJoinCondition strip the "@" to get the bare column.
			Return UAUADODBUtil.CriaADODBAParameter("@NumJorn_JorTrEmp", SqlDbType.Int, 0)
		End Get
	End Property
	
	Public Shared ReadOnly Property CodEmp_JorTrEmp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@CodEmp_JorTrEmp", SqlDbType.SmallInt, 0)
		End Get
	End Property
	
	Public Shared ReadOnly Property Desc_JorTrEmp As Parameter
		Get
			' VarChar with size 100. DescTipoJornada_JorTrEmp uses the same type and size.
			Return UAUADODBUtil.CriaADODBAParameter("@Desc_JorTrEmp", SqlDbType.VarChar, 100)
		End Get
	End Property
	
	Public Shared ReadOnly Property TipoJornada_JorTrEmp As Parameter
		Get
			' TinyInt, matching the Byte typed property. TipoIntervalo_JorTrEmp and
			' PerHorFlexivel_JorTrEmp use the same type.
			Return UAUADODBUtil.CriaADODBAParameter("@TipoJornada_JorTrEmp", SqlDbType.TinyInt, 0)
		End Get
	End Property
	
	Public Shared ReadOnly Property DescTipoJornada_JorTrEmp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@DescTipoJornada_JorTrEmp", SqlDbType.VarChar, 100)
		End Get
	End Property
	
	Public Shared ReadOnly Property EntraJornada_JorTrEmp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@EntraJornada_JorTrEmp", SqlDbType.Int, 0)
		End Get
	End Property
	
	Public Shared ReadOnly Property SaidaJornada_JorTrEmp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@SaidaJornada_JorTrEmp", SqlDbType.Int, 0)
		End Get
	End Property
	
	Public Shared ReadOnly Property DurJornadaHor_JorTrEmp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@DurJornadaHor_JorTrEmp", SqlDbType.Int, 0)
		End Get
	End Property
	
	Public Shared ReadOnly Property VariacaoEntrada_JorTrEmp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@VariacaoEntrada_JorTrEmp", SqlDbType.Int, 0)
		End Get
	End Property
	
	Public Shared ReadOnly Property VariacaoSaida_JorTrEmp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@VariacaoSaida_JorTrEmp", SqlDbType.Int, 0)
		End Get
	End Property
	
	Public Shared ReadOnly Property DurJornadaMin_JorTrEmp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@DurJornadaMin_JorTrEmp", SqlDbType.Int, 0)
		End Get
	End Property
	
	Public Shared ReadOnly Property TipoIntervalo_JorTrEmp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@TipoIntervalo_JorTrEmp", SqlDbType.TinyInt, 0)
		End Get
	End Property
	
	Public Shared ReadOnly Property InicioIntervalo_JorTrEmp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@InicioIntervalo_JorTrEmp", SqlDbType.Int, 0)
		End Get
	End Property
	
	Public Shared ReadOnly Property TerminoIntervalo_JorTrEmp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@TerminoIntervalo_JorTrEmp", SqlDbType.Int, 0)
		End Get
	End Property
	
	Public Shared ReadOnly Property DurIntervaloHor_JorTrEmp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@DurIntervaloHor_JorTrEmp", SqlDbType.Int, 0)
		End Get
	End Property
	
	Public Shared ReadOnly Property DurIntervaloMin_JorTrEmp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@DurIntervaloMin_JorTrEmp", SqlDbType.Int, 0)
		End Get
	End Property
	
	Public Shared ReadOnly Property DataAlt_JorTrEmp As Parameter
		Get
			' DateTime parameters pass size 0 like the numeric ones. DataInicio_JorTrEmp and
			' DataTermino_JorTrEmp are declared the same way.
			Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_JorTrEmp", SqlDbType.DateTime, 0)
		End Get
	End Property
	
	Public Shared ReadOnly Property UsrAlt_JorTrEmp As Parameter
		Get
			' The only short VarChar, with size 8, matching the narrow UsrAlt_JorTrEmp column used
			' for the user stamp.
			Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_JorTrEmp", SqlDbType.VarChar, 8)
		End Get
	End Property
	
	Public Shared ReadOnly Property PerHorFlexivel_JorTrEmp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@PerHorFlexivel_JorTrEmp", SqlDbType.TinyInt, 0)
		End Get
	End Property
	
	Public Shared ReadOnly Property DataInicio_JorTrEmp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_JorTrEmp", SqlDbType.DateTime, 0)
		End Get
	End Property
	
	Public Shared ReadOnly Property DataTermino_JorTrEmp As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_JorTrEmp", SqlDbType.DateTime, 0)
		End Get
	End Property
	
	End Class
	
	''' <summary>
	''' Lists CodEmp_JorTrEmp before NumJorn_JorTrEmp, which is the reverse of the order
	''' LoadByPrimaryKey and GetDeleteCommand add their key parameters.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(){"CodEmp_JorTrEmp", "NumJorn_JorTrEmp"}
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, clamping any
	''' out-of-range value to the first or last row. It has no result; callers read the row through
	''' the properties afterwards.
	''' </summary>
	Public Sub Item(ByVal Index As Integer) 

		Dim i As Integer
		
		' An index at or past RowCount rewinds and then calls MoveNext RowCount - 1 times.
		' This leaves the cursor on the last row.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
	    
			' With RowCount 0, an Index of 0 already takes this branch, and the loop runs from 0
			' to -2, which is not at all. Only the Rewind happens. With 5 rows and Index 9 there
			' are four MoveNext calls, ending on row 4.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next			
			Return
		End If
		
		' Zero or negative indexes clamp to the first row. The check runs after the upper bound
		' test, so an empty set with a negative index is caught there first.
		If Index <= 0 Then
			MyBase.Rewind()
			Return
		End If
		
		MyBase.Rewind()
	    
		' The loop runs Index times. For example, Index 2 with 5 rows rewinds and calls MoveNext
		' for i = 0 and 1, ending on the third row, index 2.
		For i = 0 To  Index - 1
			MyBase.MoveNext()
		Next

	End Sub
	
 	  
	''' <summary>
	''' Starts as Nothing. The first Joins read both creates it and hands it to
	''' MyBase.Query.SetJoins.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' SetJoins runs only when the proxy is created, so the query keeps this one proxy
			' instance. Join definitions added through it later need no further registration.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()

				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
    
	End Property

#Region "Validações"

	''' <summary>
	''' The shared check for AddNew, Insert and Alter. It runs ValidaDadosNotNull, and the bare
	''' Throw in the catch rethrows the same exception with its original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objJornadaTrabalhoEmpInfo As JornadaTrabalhoEmpInfo)

		Try

			ValidaDadosNotNull(objJornadaTrabalhoEmpInfo)

		Catch ex As Exception

			Throw

		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal CodEmp_JorTrEmp As Int16, ByVal NumJorn_JorTrEmp As Int32)

	End Sub

	''' <summary>
	''' Gathers every failing column before throwing, so a single exception names them all. Each
	''' name is followed by a comma; for example, Desc and UsrAlt both Nothing gives
	''' "Desc_JorTrEmp,UsrAlt_JorTrEmp,".
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objJornadaTrabalhoEmpInfo As JornadaTrabalhoEmpInfo)


		Dim msgErro As String = ""

		Try

			'Valores de todas as colunas não-premitindo nulos não podem ser nulos
			With objJornadaTrabalhoEmpInfo
				If .Desc_JorTrEmp Is Nothing Then
					msgErro = msgErro & "Desc_JorTrEmp,"
				End If
			End With
			With objJornadaTrabalhoEmpInfo
				' Unlike the two string checks, this one compares the date with a fixed literal
				' instead of testing Is Nothing. A match adds DataAlt_JorTrEmp to the list.
				If .DataAlt_JorTrEmp = "#12:00:00 AM#" Then
					msgErro = msgErro & "DataAlt_JorTrEmp,"
				End If
			End With
			With objJornadaTrabalhoEmpInfo
				If .UsrAlt_JorTrEmp Is Nothing Then
					msgErro = msgErro & "UsrAlt_JorTrEmp,"
				End If
			End With

			' An empty msgErro means all three checks passed and nothing is thrown. Otherwise
			' ExceptionValoresInvalidos gets "" as its first argument and the comma-terminated
			' list as its second.
			If msgErro <> "" Then
				Throw New ExceptionValoresInvalidos("", msgErro)
			End If
		Catch ex As Exception

			Throw

		End Try

	End Sub

#End Region

	''' <summary>
	''' Puts the info object's values on a row of this entity. It reuses the loaded row with the
	''' same key when there is one, and appends a new row otherwise. Validation runs first, so a
	''' failing info object changes nothing.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objJornadaTrabalhoEmpInfo As JornadaTrabalhoEmpInfo)

		Try

			ValidaDados(objJornadaTrabalhoEmpInfo)

			' RowCount is used as a Boolean, so any non-zero count searches the loaded rows first.
			' If FindByPrimaryKey leaves the view at EOF, no row matched and a new row is added.
			' Otherwise the matched row stays current and the assignments below overwrite it
			' instead of creating a second row with the same key.
			If Me.RowCount Then
				Me.FindByPrimaryKey(objJornadaTrabalhoEmpInfo)
				If Me.DefaultView.EOF = True Then
					MyBase.AddNew()
				End If
			Else
				' With no rows loaded there is nothing to search, so a new row is added every
				' time.
				MyBase.AddNew()
			End If

			' The two keys are written first, then the remaining columns in the same order
			' CreateParameters uses.
			Me.NumJorn_JorTrEmp = objJornadaTrabalhoEmpInfo.NumJorn_JorTrEmp
			Me.CodEmp_JorTrEmp = objJornadaTrabalhoEmpInfo.CodEmp_JorTrEmp
			Me.Desc_JorTrEmp = objJornadaTrabalhoEmpInfo.Desc_JorTrEmp
			Me.TipoJornada_JorTrEmp = objJornadaTrabalhoEmpInfo.TipoJornada_JorTrEmp
			' Each nullable column is copied only if the info object holds a value; otherwise this
			' row's column is set null. A null in the info therefore clears an existing value when
			' a matched row is being overwritten.
			If objJornadaTrabalhoEmpInfo.IsColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.DescTipoJornada_JorTrEmp) Then
				Me.SetColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.DescTipoJornada_JorTrEmp)
			Else
				Me.DescTipoJornada_JorTrEmp = objJornadaTrabalhoEmpInfo.DescTipoJornada_JorTrEmp
			End If
			If objJornadaTrabalhoEmpInfo.IsColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.EntraJornada_JorTrEmp) Then
				Me.SetColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.EntraJornada_JorTrEmp)
			Else
				Me.EntraJornada_JorTrEmp = objJornadaTrabalhoEmpInfo.EntraJornada_JorTrEmp
			End If
			If objJornadaTrabalhoEmpInfo.IsColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.SaidaJornada_JorTrEmp) Then
				Me.SetColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.SaidaJornada_JorTrEmp)
			Else
				Me.SaidaJornada_JorTrEmp = objJornadaTrabalhoEmpInfo.SaidaJornada_JorTrEmp
			End If
			If objJornadaTrabalhoEmpInfo.IsColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.DurJornadaHor_JorTrEmp) Then
				Me.SetColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.DurJornadaHor_JorTrEmp)
			Else
				Me.DurJornadaHor_JorTrEmp = objJornadaTrabalhoEmpInfo.DurJornadaHor_JorTrEmp
			End If
			If objJornadaTrabalhoEmpInfo.IsColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.VariacaoEntrada_JorTrEmp) Then
				Me.SetColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.VariacaoEntrada_JorTrEmp)
			Else
				Me.VariacaoEntrada_JorTrEmp = objJornadaTrabalhoEmpInfo.VariacaoEntrada_JorTrEmp
			End If
			If objJornadaTrabalhoEmpInfo.IsColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.VariacaoSaida_JorTrEmp) Then
				Me.SetColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.VariacaoSaida_JorTrEmp)
			Else
				Me.VariacaoSaida_JorTrEmp = objJornadaTrabalhoEmpInfo.VariacaoSaida_JorTrEmp
			End If
			If objJornadaTrabalhoEmpInfo.IsColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.DurJornadaMin_JorTrEmp) Then
				Me.SetColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.DurJornadaMin_JorTrEmp)
			Else
				Me.DurJornadaMin_JorTrEmp = objJornadaTrabalhoEmpInfo.DurJornadaMin_JorTrEmp
			End If
			If objJornadaTrabalhoEmpInfo.IsColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.TipoIntervalo_JorTrEmp) Then
				Me.SetColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.TipoIntervalo_JorTrEmp)
			Else
				Me.TipoIntervalo_JorTrEmp = objJornadaTrabalhoEmpInfo.TipoIntervalo_JorTrEmp
			End If
			If objJornadaTrabalhoEmpInfo.IsColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.InicioIntervalo_JorTrEmp) Then
				Me.SetColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.InicioIntervalo_JorTrEmp)
			Else
				Me.InicioIntervalo_JorTrEmp = objJornadaTrabalhoEmpInfo.InicioIntervalo_JorTrEmp
			End If
			If objJornadaTrabalhoEmpInfo.IsColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.TerminoIntervalo_JorTrEmp) Then
				Me.SetColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.TerminoIntervalo_JorTrEmp)
			Else
				Me.TerminoIntervalo_JorTrEmp = objJornadaTrabalhoEmpInfo.TerminoIntervalo_JorTrEmp
			End If
			If objJornadaTrabalhoEmpInfo.IsColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.DurIntervaloHor_JorTrEmp) Then
				Me.SetColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.DurIntervaloHor_JorTrEmp)
			Else
				Me.DurIntervaloHor_JorTrEmp = objJornadaTrabalhoEmpInfo.DurIntervaloHor_JorTrEmp
			End If
			If objJornadaTrabalhoEmpInfo.IsColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.DurIntervaloMin_JorTrEmp) Then
				Me.SetColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.DurIntervaloMin_JorTrEmp)
			Else
				Me.DurIntervaloMin_JorTrEmp = objJornadaTrabalhoEmpInfo.DurIntervaloMin_JorTrEmp
			End If
			' DataAlt_JorTrEmp, UsrAlt_JorTrEmp and PerHorFlexivel_JorTrEmp skip the null test, so
			' the info values are written as they are. The first two were already checked by
			' ValidaDados.
			Me.DataAlt_JorTrEmp = objJornadaTrabalhoEmpInfo.DataAlt_JorTrEmp
			Me.UsrAlt_JorTrEmp = objJornadaTrabalhoEmpInfo.UsrAlt_JorTrEmp
			Me.PerHorFlexivel_JorTrEmp = objJornadaTrabalhoEmpInfo.PerHorFlexivel_JorTrEmp
			If objJornadaTrabalhoEmpInfo.IsColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.DataInicio_JorTrEmp) Then
				Me.SetColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.DataInicio_JorTrEmp)
			Else
				Me.DataInicio_JorTrEmp = objJornadaTrabalhoEmpInfo.DataInicio_JorTrEmp
			End If
			If objJornadaTrabalhoEmpInfo.IsColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.DataTermino_JorTrEmp) Then
				Me.SetColumnNull(objJornadaTrabalhoEmpInfo.ColumnNames.DataTermino_JorTrEmp)
			Else
				Me.DataTermino_JorTrEmp = objJornadaTrabalhoEmpInfo.DataTermino_JorTrEmp
			End If

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Validates, then passes the info object to the base Insert. Unlike AddNew, this method itself
	''' never searches or changes the loaded rows.
	''' </summary>
	Public Sub Insert(ByVal objJornadaTrabalhoEmpInfo As JornadaTrabalhoEmpInfo)

		Try
			ValidaDados(objJornadaTrabalhoEmpInfo)

			MyBase.Insert(objJornadaTrabalhoEmpInfo)

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' The same validate-then-delegate shape as Insert, using MyBase.Alter for an existing record.
	''' </summary>
	Public Sub Alter(ByVal objJornadaTrabalhoEmpInfo As JornadaTrabalhoEmpInfo)

		Try

			ValidaDados(objJornadaTrabalhoEmpInfo)

			MyBase.Alter(objJornadaTrabalhoEmpInfo)

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Wraps the two key values in a new info object and delegates, so both overloads share one
	''' path. The shown Delete(info) code reads only the two keys from it.
	''' </summary>
	Public Overloads Sub Delete(ByVal CodEmp_JorTrEmp As Int16, ByVal NumJorn_JorTrEmp As Int32)

		Try

			ValidaDELETE(CodEmp_JorTrEmp, NumJorn_JorTrEmp)

			Dim objJornadaTrabalhoEmpInfo As New JornadaTrabalhoEmpInfo

			objJornadaTrabalhoEmpInfo.NumJorn_JorTrEmp = NumJorn_JorTrEmp
			objJornadaTrabalhoEmpInfo.CodEmp_JorTrEmp = CodEmp_JorTrEmp

			Me.Delete(objJornadaTrabalhoEmpInfo)


		Catch ex As Exception

			Throw

		End Try

	End Sub


	''' <summary>
	''' Deletes through the base class first. If rows are loaded, it then removes the same key from
	''' the in-memory set, so the loaded data no longer shows the removed record. If MyBase.Delete
	''' throws, the local rows are left untouched.
	''' </summary>
	Public Overloads Sub Delete(ByVal objJornadaTrabalhoEmpInfo As JornadaTrabalhoEmpInfo)

		Dim obj As New JornadaTrabalhoEmp()

		Try
			ValidaDELETE(objJornadaTrabalhoEmpInfo.CodEmp_JorTrEmp, objJornadaTrabalhoEmpInfo.NumJorn_JorTrEmp)

			MyBase.Delete(objJornadaTrabalhoEmpInfo)

			' The local clean-up is skipped when nothing is loaded. A zero RowCount converts to
			' False.
			If Me.RowCount Then
				'ARMAZENAR A ULTIMA POSIÇÃO
				' E REMOVER FILTRO
				Me.ArmazenarPosicaoEFiltro()
				' EXCUTAR COMANDO
				Dim temp As New JornadaTrabalhoEmpInfo
				' The search uses a new info with only the keys, so FindByPrimaryKey is driven by
				' the two key values alone and not by the caller's other columns.
				temp.NumJorn_JorTrEmp = objJornadaTrabalhoEmpInfo.NumJorn_JorTrEmp
				temp.CodEmp_JorTrEmp = objJornadaTrabalhoEmpInfo.CodEmp_JorTrEmp
				Me.FindByPrimaryKey(temp)

				' EOF after the search means the key was not among the loaded rows, and the local
				' view is left as it was.
				If Me.DefaultView.EOF = False Then
					' Both calls pass adAffectCurrent, so only the found record is deleted and
					' accepted, and other rows with pending edits are not touched.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' RECUPERAR O FILTRO E A POSICAO
				Me.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Copies the current row into a new JornadaTrabalhoEmpInfo. This method never moves the
	''' cursor, so call Item or a find first to pick the row.
	''' </summary>
	Public Function GetInfoData() As JornadaTrabalhoEmpInfo

		Dim objJornadaTrabalhoEmpInfo As New JornadaTrabalhoEmpInfo()

		' No row is copied when EOF or BOF is true, that is, when there is no current row.
		' In that case the caller gets an info object with default values only.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

			objJornadaTrabalhoEmpInfo.NumJorn_JorTrEmp = Me.NumJorn_JorTrEmp
			objJornadaTrabalhoEmpInfo.CodEmp_JorTrEmp = Me.CodEmp_JorTrEmp
			objJornadaTrabalhoEmpInfo.Desc_JorTrEmp = Me.Desc_JorTrEmp
			objJornadaTrabalhoEmpInfo.TipoJornada_JorTrEmp = Me.TipoJornada_JorTrEmp
			' Nullable columns are read only when not null. A null leaves the info property at the
			' default JornadaTrabalhoEmpInfo gives it, the same null AddNew would recreate from
			' that info.
			If Not Me.IsColumnNull("DescTipoJornada_JorTrEmp") Then
				objJornadaTrabalhoEmpInfo.DescTipoJornada_JorTrEmp = Me.DescTipoJornada_JorTrEmp
			End If
			If Not Me.IsColumnNull("EntraJornada_JorTrEmp") Then
				objJornadaTrabalhoEmpInfo.EntraJornada_JorTrEmp = Me.EntraJornada_JorTrEmp
			End If
			If Not Me.IsColumnNull("SaidaJornada_JorTrEmp") Then
				objJornadaTrabalhoEmpInfo.SaidaJornada_JorTrEmp = Me.SaidaJornada_JorTrEmp
			End If
			If Not Me.IsColumnNull("DurJornadaHor_JorTrEmp") Then
				objJornadaTrabalhoEmpInfo.DurJornadaHor_JorTrEmp = Me.DurJornadaHor_JorTrEmp
			End If
			If Not Me.IsColumnNull("VariacaoEntrada_JorTrEmp") Then
				objJornadaTrabalhoEmpInfo.VariacaoEntrada_JorTrEmp = Me.VariacaoEntrada_JorTrEmp
			End If
			If Not Me.IsColumnNull("VariacaoSaida_JorTrEmp") Then
				objJornadaTrabalhoEmpInfo.VariacaoSaida_JorTrEmp = Me.VariacaoSaida_JorTrEmp
			End If
			If Not Me.IsColumnNull("DurJornadaMin_JorTrEmp") Then
				objJornadaTrabalhoEmpInfo.DurJornadaMin_JorTrEmp = Me.DurJornadaMin_JorTrEmp
			End If
			If Not Me.IsColumnNull("TipoIntervalo_JorTrEmp") Then
				objJornadaTrabalhoEmpInfo.TipoIntervalo_JorTrEmp = Me.TipoIntervalo_JorTrEmp
			End If
			If Not Me.IsColumnNull("InicioIntervalo_JorTrEmp") Then
				objJornadaTrabalhoEmpInfo.InicioIntervalo_JorTrEmp = Me.InicioIntervalo_JorTrEmp
			End If
			If Not Me.IsColumnNull("TerminoIntervalo_JorTrEmp") Then
				objJornadaTrabalhoEmpInfo.TerminoIntervalo_JorTrEmp = Me.TerminoIntervalo_JorTrEmp
			End If
			If Not Me.IsColumnNull("DurIntervaloHor_JorTrEmp") Then
				objJornadaTrabalhoEmpInfo.DurIntervaloHor_JorTrEmp = Me.DurIntervaloHor_JorTrEmp
			End If
			If Not Me.IsColumnNull("DurIntervaloMin_JorTrEmp") Then
				objJornadaTrabalhoEmpInfo.DurIntervaloMin_JorTrEmp = Me.DurIntervaloMin_JorTrEmp
			End If
			' Read without a null test, matching the unconditional writes in AddNew.
			objJornadaTrabalhoEmpInfo.DataAlt_JorTrEmp = Me.DataAlt_JorTrEmp
			objJornadaTrabalhoEmpInfo.UsrAlt_JorTrEmp = Me.UsrAlt_JorTrEmp
			objJornadaTrabalhoEmpInfo.PerHorFlexivel_JorTrEmp = Me.PerHorFlexivel_JorTrEmp
			If Not Me.IsColumnNull("DataInicio_JorTrEmp") Then
				objJornadaTrabalhoEmpInfo.DataInicio_JorTrEmp = Me.DataInicio_JorTrEmp
			End If
			If Not Me.IsColumnNull("DataTermino_JorTrEmp") Then
				objJornadaTrabalhoEmpInfo.DataTermino_JorTrEmp = Me.DataTermino_JorTrEmp
			End If
		End If

		Return objJornadaTrabalhoEmpInfo

	End Function
	
	''' <summary>
	''' One MyFields per entity instance. Its Field slots start as Nothing and are passed to
	''' MyBase.GetField by every typed property.
	''' </summary>
	Dim fields As MyFields = New MyFields()
	

	''' <summary>
	''' A holder with one Field reference per column, under the same 21 names as ColumnNames. It has
	''' no logic of its own, and the base GetField call decides what is stored in each slot.
	''' </summary>
	Private Class MyFields
		
		Dim _NumJorn_JorTrEmp As Field
		Public Property NumJorn_JorTrEmp As Field
			Get
				Return _NumJorn_JorTrEmp
			End Get
			Set(value As Field)
				_NumJorn_JorTrEmp = value
			End Set
		End Property
		
		Dim _CodEmp_JorTrEmp As Field
		Public Property CodEmp_JorTrEmp As Field
			Get
				Return _CodEmp_JorTrEmp
			End Get
			Set(value As Field)
				_CodEmp_JorTrEmp = value
			End Set
		End Property
		
		Dim _Desc_JorTrEmp As Field
		Public Property Desc_JorTrEmp As Field
			Get
				Return _Desc_JorTrEmp
			End Get
			Set(value As Field)
				_Desc_JorTrEmp = value
			End Set
		End Property
		
		Dim _TipoJornada_JorTrEmp As Field
		Public Property TipoJornada_JorTrEmp As Field
			Get
				Return _TipoJornada_JorTrEmp
			End Get
			Set(value As Field)
				_TipoJornada_JorTrEmp = value
			End Set
		End Property
		
		Dim _DescTipoJornada_JorTrEmp As Field
		Public Property DescTipoJornada_JorTrEmp As Field
			Get
				Return _DescTipoJornada_JorTrEmp
			End Get
			Set(value As Field)
				_DescTipoJornada_JorTrEmp = value
			End Set
		End Property
		
		Dim _EntraJornada_JorTrEmp As Field
		Public Property EntraJornada_JorTrEmp As Field
			Get
				Return _EntraJornada_JorTrEmp
			End Get
			Set(value As Field)
				_EntraJornada_JorTrEmp = value
			End Set
		End Property
		
		Dim _SaidaJornada_JorTrEmp As Field
		Public Property SaidaJornada_JorTrEmp As Field
			Get
				Return _SaidaJornada_JorTrEmp
			End Get
			Set(value As Field)
				_SaidaJornada_JorTrEmp = value
			End Set
		End Property
		
		Dim _DurJornadaHor_JorTrEmp As Field
		Public Property DurJornadaHor_JorTrEmp As Field
			Get
				Return _DurJornadaHor_JorTrEmp
			End Get
			Set(value As Field)
				_DurJornadaHor_JorTrEmp = value
			End Set
		End Property
		
		Dim _VariacaoEntrada_JorTrEmp As Field
		Public Property VariacaoEntrada_JorTrEmp As Field
			Get
				Return _VariacaoEntrada_JorTrEmp
			End Get
			Set(value As Field)
				_VariacaoEntrada_JorTrEmp = value
			End Set
		End Property
		
		Dim _VariacaoSaida_JorTrEmp As Field
		Public Property VariacaoSaida_JorTrEmp As Field
			Get
				Return _VariacaoSaida_JorTrEmp
			End Get
			Set(value As Field)
				_VariacaoSaida_JorTrEmp = value
			End Set
		End Property
		
		Dim _DurJornadaMin_JorTrEmp As Field
		Public Property DurJornadaMin_JorTrEmp As Field
			Get
				Return _DurJornadaMin_JorTrEmp
			End Get
			Set(value As Field)
				_DurJornadaMin_JorTrEmp = value
			End Set
		End Property
		
		Dim _TipoIntervalo_JorTrEmp As Field
		Public Property TipoIntervalo_JorTrEmp As Field
			Get
				Return _TipoIntervalo_JorTrEmp
			End Get
			Set(value As Field)
				_TipoIntervalo_JorTrEmp = value
			End Set
		End Property
		
		Dim _InicioIntervalo_JorTrEmp As Field
		Public Property InicioIntervalo_JorTrEmp As Field
			Get
				Return _InicioIntervalo_JorTrEmp
			End Get
			Set(value As Field)
				_InicioIntervalo_JorTrEmp = value
			End Set
		End Property
		
		Dim _TerminoIntervalo_JorTrEmp As Field
		Public Property TerminoIntervalo_JorTrEmp As Field
			Get
				Return _TerminoIntervalo_JorTrEmp
			End Get
			Set(value As Field)
				_TerminoIntervalo_JorTrEmp = value
			End Set
		End Property
		
		Dim _DurIntervaloHor_JorTrEmp As Field
		Public Property DurIntervaloHor_JorTrEmp As Field
			Get
				Return _DurIntervaloHor_JorTrEmp
			End Get
			Set(value As Field)
				_DurIntervaloHor_JorTrEmp = value
			End Set
		End Property
		
		Dim _DurIntervaloMin_JorTrEmp As Field
		Public Property DurIntervaloMin_JorTrEmp As Field
			Get
				Return _DurIntervaloMin_JorTrEmp
			End Get
			Set(value As Field)
				_DurIntervaloMin_JorTrEmp = value
			End Set
		End Property
		
		Dim _DataAlt_JorTrEmp As Field
		Public Property DataAlt_JorTrEmp As Field
			Get
				Return _DataAlt_JorTrEmp
			End Get
			Set(value As Field)
				_DataAlt_JorTrEmp = value
			End Set
		End Property
		
		Dim _UsrAlt_JorTrEmp As Field
		Public Property UsrAlt_JorTrEmp As Field
			Get
				Return _UsrAlt_JorTrEmp
			End Get
			Set(value As Field)
				_UsrAlt_JorTrEmp = value
			End Set
		End Property
		
		Dim _PerHorFlexivel_JorTrEmp As Field
		Public Property PerHorFlexivel_JorTrEmp As Field
			Get
				Return _PerHorFlexivel_JorTrEmp
			End Get
			Set(value As Field)
				_PerHorFlexivel_JorTrEmp = value
			End Set
		End Property
		
		Dim _DataInicio_JorTrEmp As Field
		Public Property DataInicio_JorTrEmp As Field
			Get
				Return _DataInicio_JorTrEmp
			End Get
			Set(value As Field)
				_DataInicio_JorTrEmp = value
			End Set
		End Property
		
		Dim _DataTermino_JorTrEmp As Field
		Public Property DataTermino_JorTrEmp As Field
			Get
				Return _DataTermino_JorTrEmp
			End Get
			Set(value As Field)
				_DataTermino_JorTrEmp = value
			End Set
		End Property
		
	End Class

	''' <summary>
	''' Builds WHERE conditions on the entity's Query. The properties on this class cache one
	''' WhereParameter per column. TearOff instead creates and registers a new parameter on every
	''' read, which is how the same column can be filtered twice, for example with a lower and an
	''' upper bound.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause
	
		''' <summary>
		''' The entity is taken as BusinessEntity, and its Query and QuerySource are what every
		''' tear-off registers against.
		''' </summary>
		Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' Created once per WhereClause. It holds no state of its own beyond the back-reference, so
		''' sharing it is harmless.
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
	
	#Region "TearOff's"
	''' <summary>
	''' Each property read creates a WhereParameter with the column name, a new Parameter and the
	''' Equal operand. It registers that parameter on the entity's query under QuerySource through
	''' AddWhereParemeter and returns it for the caller to set up.
	''' </summary>
	<ComVisible(False)>
	Public class TearOffWhereParameter

		Public Sub New(clause As WhereClause)
			Me._clause = clause
		End Sub
	

		Public ReadOnly Property NumJorn_JorTrEmp() As WhereParameter
			Get
				' A second read of this property adds a second, separate condition on
				' NumJorn_JorTrEmp to the query. No check for an existing one is made here.
				Dim param As WhereParameter = New WhereParameter(ColumnNames.NumJorn_JorTrEmp, Parameters.NumJorn_JorTrEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
				Return param
			End Get
		End Property

		Public ReadOnly Property CodEmp_JorTrEmp() As WhereParameter
			Get
				Dim param As WhereParameter = New WhereParameter(ColumnNames.CodEmp_JorTrEmp, Parameters.CodEmp_JorTrEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
				Return param
			End Get
		End Property

		Public ReadOnly Property Desc_JorTrEmp() As WhereParameter
			Get
				Dim param As WhereParameter = New WhereParameter(ColumnNames.Desc_JorTrEmp, Parameters.Desc_JorTrEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
				Return param
			End Get
		End Property

		Public ReadOnly Property TipoJornada_JorTrEmp() As WhereParameter
			Get
				Dim param As WhereParameter = New WhereParameter(ColumnNames.TipoJornada_JorTrEmp, Parameters.TipoJornada_JorTrEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
				Return param
			End Get
		End Property

		Public ReadOnly Property DescTipoJornada_JorTrEmp() As WhereParameter
			Get
				Dim param As WhereParameter = New WhereParameter(ColumnNames.DescTipoJornada_JorTrEmp, Parameters.DescTipoJornada_JorTrEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
				Return param
			End Get
		End Property

		Public ReadOnly Property EntraJornada_JorTrEmp() As WhereParameter
			Get
				Dim param As WhereParameter = New WhereParameter(ColumnNames.EntraJornada_JorTrEmp, Parameters.EntraJornada_JorTrEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
				Return param
			End Get
		End Property

		Public ReadOnly Property SaidaJornada_JorTrEmp() As WhereParameter
			Get
				Dim param As WhereParameter = New WhereParameter(ColumnNames.SaidaJornada_JorTrEmp, Parameters.SaidaJornada_JorTrEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
				Return param
			End Get
		End Property

		Public ReadOnly Property DurJornadaHor_JorTrEmp() As WhereParameter
			Get
				Dim param As WhereParameter = New WhereParameter(ColumnNames.DurJornadaHor_JorTrEmp, Parameters.DurJornadaHor_JorTrEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
				Return param
			End Get
		End Property

		Public ReadOnly Property VariacaoEntrada_JorTrEmp() As WhereParameter
			Get
				Dim param As WhereParameter = New WhereParameter(ColumnNames.VariacaoEntrada_JorTrEmp, Parameters.VariacaoEntrada_JorTrEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
				Return param
			End Get
		End Property

		Public ReadOnly Property VariacaoSaida_JorTrEmp() As WhereParameter
			Get
				Dim param As WhereParameter = New WhereParameter(ColumnNames.VariacaoSaida_JorTrEmp, Parameters.VariacaoSaida_JorTrEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
				Return param
			End Get
		End Property

		Public ReadOnly Property DurJornadaMin_JorTrEmp() As WhereParameter
			Get
				Dim param As WhereParameter = New WhereParameter(ColumnNames.DurJornadaMin_JorTrEmp, Parameters.DurJornadaMin_JorTrEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
				Return param
			End Get
		End Property

		Public ReadOnly Property TipoIntervalo_JorTrEmp() As WhereParameter
			Get
				Dim param As WhereParameter = New WhereParameter(ColumnNames.TipoIntervalo_JorTrEmp, Parameters.TipoIntervalo_JorTrEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
				Return param
			End Get
		End Property

		Public ReadOnly Property InicioIntervalo_JorTrEmp() As WhereParameter
			Get
				Dim param As WhereParameter = New WhereParameter(ColumnNames.InicioIntervalo_JorTrEmp, Parameters.InicioIntervalo_JorTrEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
				Return param
			End Get
		End Property

		Public ReadOnly Property TerminoIntervalo_JorTrEmp() As WhereParameter
			Get
				Dim param As WhereParameter = New WhereParameter(ColumnNames.TerminoIntervalo_JorTrEmp, Parameters.TerminoIntervalo_JorTrEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
				Return param
			End Get
		End Property

		Public ReadOnly Property DurIntervaloHor_JorTrEmp() As WhereParameter
			Get
				Dim param As WhereParameter = New WhereParameter(ColumnNames.DurIntervaloHor_JorTrEmp, Parameters.DurIntervaloHor_JorTrEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
				Return param
			End Get
		End Property

		Public ReadOnly Property DurIntervaloMin_JorTrEmp() As WhereParameter
			Get
				Dim param As WhereParameter = New WhereParameter(ColumnNames.DurIntervaloMin_JorTrEmp, Parameters.DurIntervaloMin_JorTrEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
				Return param
			End Get
		End Property

		Public ReadOnly Property DataAlt_JorTrEmp() As WhereParameter
			Get
				Dim param As WhereParameter = New WhereParameter(ColumnNames.DataAlt_JorTrEmp, Parameters.DataAlt_JorTrEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
				Return param
			End Get
		End Property

		Public ReadOnly Property UsrAlt_JorTrEmp() As WhereParameter
			Get
				Dim param As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_JorTrEmp, Parameters.UsrAlt_JorTrEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
				Return param
			End Get
		End Property

		Public ReadOnly Property PerHorFlexivel_JorTrEmp() As WhereParameter
			Get
				Dim param As WhereParameter = New WhereParameter(ColumnNames.PerHorFlexivel_JorTrEmp, Parameters.PerHorFlexivel_JorTrEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
				Return param
			End Get
		End Property

		Public ReadOnly Property DataInicio_JorTrEmp() As WhereParameter
			Get
				Dim param As WhereParameter = New WhereParameter(ColumnNames.DataInicio_JorTrEmp, Parameters.DataInicio_JorTrEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
				Return param
			End Get
		End Property

		Public ReadOnly Property DataTermino_JorTrEmp() As WhereParameter
			Get
				Dim param As WhereParameter = New WhereParameter(ColumnNames.DataTermino_JorTrEmp, Parameters.DataTermino_JorTrEmp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
				Return param
			End Get
		End Property


		Private _clause as WhereClause
	End Class
	#End Region	

		''' <summary>
		''' Reading this property twice returns the same WhereParameter and registers it only once,
		''' because the first TearOff result is kept in _NumJorn_JorTrEmp_W.
		''' </summary>
		Public ReadOnly Property NumJorn_JorTrEmp() As WhereParameter 
			Get
				If _NumJorn_JorTrEmp_W Is Nothing Then
					_NumJorn_JorTrEmp_W = TearOff.NumJorn_JorTrEmp
				End If
				Return _NumJorn_JorTrEmp_W
			End Get
		End Property

		Public ReadOnly Property CodEmp_JorTrEmp() As WhereParameter 
			Get
				If _CodEmp_JorTrEmp_W Is Nothing Then
					_CodEmp_JorTrEmp_W = TearOff.CodEmp_JorTrEmp
				End If
				Return _CodEmp_JorTrEmp_W
			End Get
		End Property

		Public ReadOnly Property Desc_JorTrEmp() As WhereParameter 
			Get
				If _Desc_JorTrEmp_W Is Nothing Then
					_Desc_JorTrEmp_W = TearOff.Desc_JorTrEmp
				End If
				Return _Desc_JorTrEmp_W
			End Get
		End Property

		''' <summary>
		''' The same caching applies to each column property in this block. Once created, a cached
		''' parameter stays in the query until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property TipoJornada_JorTrEmp() As WhereParameter 
			Get
				If _TipoJornada_JorTrEmp_W Is Nothing Then
					_TipoJornada_JorTrEmp_W = TearOff.TipoJornada_JorTrEmp
				End If
				Return _TipoJornada_JorTrEmp_W
			End Get
		End Property

		Public ReadOnly Property DescTipoJornada_JorTrEmp() As WhereParameter 
			Get
				If _DescTipoJornada_JorTrEmp_W Is Nothing Then
					_DescTipoJornada_JorTrEmp_W = TearOff.DescTipoJornada_JorTrEmp
				End If
				Return _DescTipoJornada_JorTrEmp_W
			End Get
		End Property

		Public ReadOnly Property EntraJornada_JorTrEmp() As WhereParameter 
			Get
				If _EntraJornada_JorTrEmp_W Is Nothing Then
					_EntraJornada_JorTrEmp_W = TearOff.EntraJornada_JorTrEmp
				End If
				Return _EntraJornada_JorTrEmp_W
			End Get
		End Property

		Public ReadOnly Property SaidaJornada_JorTrEmp() As WhereParameter 
			Get
				If _SaidaJornada_JorTrEmp_W Is Nothing Then
					_SaidaJornada_JorTrEmp_W = TearOff.SaidaJornada_JorTrEmp
				End If
				Return _SaidaJornada_JorTrEmp_W
			End Get
		End Property

		Public ReadOnly Property DurJornadaHor_JorTrEmp() As WhereParameter 
			Get
				If _DurJornadaHor_JorTrEmp_W Is Nothing Then
					_DurJornadaHor_JorTrEmp_W = TearOff.DurJornadaHor_JorTrEmp
				End If
				Return _DurJornadaHor_JorTrEmp_W
			End Get
		End Property

		Public ReadOnly Property VariacaoEntrada_JorTrEmp() As WhereParameter 
			Get
				If _VariacaoEntrada_JorTrEmp_W Is Nothing Then
					_VariacaoEntrada_JorTrEmp_W = TearOff.VariacaoEntrada_JorTrEmp
				End If
				Return _VariacaoEntrada_JorTrEmp_W
			End Get
		End Property

		Public ReadOnly Property VariacaoSaida_JorTrEmp() As WhereParameter 
			Get
				If _VariacaoSaida_JorTrEmp_W Is Nothing Then
					_VariacaoSaida_JorTrEmp_W = TearOff.VariacaoSaida_JorTrEmp
				End If
				Return _VariacaoSaida_JorTrEmp_W
			End Get
		End Property

		Public ReadOnly Property DurJornadaMin_JorTrEmp() As WhereParameter 
			Get
				If _DurJornadaMin_JorTrEmp_W Is Nothing Then
					_DurJornadaMin_JorTrEmp_W = TearOff.DurJornadaMin_JorTrEmp
				End If
				Return _DurJornadaMin_JorTrEmp_W
			End Get
		End Property

		Public ReadOnly Property TipoIntervalo_JorTrEmp() As WhereParameter 
			Get
				If _TipoIntervalo_JorTrEmp_W Is Nothing Then
					_TipoIntervalo_JorTrEmp_W = TearOff.TipoIntervalo_JorTrEmp
				End If
				Return _TipoIntervalo_JorTrEmp_W
			End Get
		End Property

		Public ReadOnly Property InicioIntervalo_JorTrEmp() As WhereParameter 
			Get
				If _InicioIntervalo_JorTrEmp_W Is Nothing Then
					_InicioIntervalo_JorTrEmp_W = TearOff.InicioIntervalo_JorTrEmp
				End If
				Return _InicioIntervalo_JorTrEmp_W
			End Get
		End Property

		Public ReadOnly Property TerminoIntervalo_JorTrEmp() As WhereParameter 
			Get
				If _TerminoIntervalo_JorTrEmp_W Is Nothing Then
					_TerminoIntervalo_JorTrEmp_W = TearOff.TerminoIntervalo_JorTrEmp
				End If
				Return _TerminoIntervalo_JorTrEmp_W
			End Get
		End Property

		Public ReadOnly Property DurIntervaloHor_JorTrEmp() As WhereParameter 
			Get
				If _DurIntervaloHor_JorTrEmp_W Is Nothing Then
					_DurIntervaloHor_JorTrEmp_W = TearOff.DurIntervaloHor_JorTrEmp
				End If
				Return _DurIntervaloHor_JorTrEmp_W
			End Get
		End Property

		Public ReadOnly Property DurIntervaloMin_JorTrEmp() As WhereParameter 
			Get
				If _DurIntervaloMin_JorTrEmp_W Is Nothing Then
					_DurIntervaloMin_JorTrEmp_W = TearOff.DurIntervaloMin_JorTrEmp
				End If
				Return _DurIntervaloMin_JorTrEmp_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_JorTrEmp() As WhereParameter 
			Get
				If _DataAlt_JorTrEmp_W Is Nothing Then
					_DataAlt_JorTrEmp_W = TearOff.DataAlt_JorTrEmp
				End If
				Return _DataAlt_JorTrEmp_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_JorTrEmp() As WhereParameter 
			Get
				If _UsrAlt_JorTrEmp_W Is Nothing Then
					_UsrAlt_JorTrEmp_W = TearOff.UsrAlt_JorTrEmp
				End If
				Return _UsrAlt_JorTrEmp_W
			End Get
		End Property

		Public ReadOnly Property PerHorFlexivel_JorTrEmp() As WhereParameter 
			Get
				If _PerHorFlexivel_JorTrEmp_W Is Nothing Then
					_PerHorFlexivel_JorTrEmp_W = TearOff.PerHorFlexivel_JorTrEmp
				End If
				Return _PerHorFlexivel_JorTrEmp_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_JorTrEmp() As WhereParameter 
			Get
				If _DataInicio_JorTrEmp_W Is Nothing Then
					_DataInicio_JorTrEmp_W = TearOff.DataInicio_JorTrEmp
				End If
				Return _DataInicio_JorTrEmp_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_JorTrEmp() As WhereParameter 
			Get
				If _DataTermino_JorTrEmp_W Is Nothing Then
					_DataTermino_JorTrEmp_W = TearOff.DataTermino_JorTrEmp
				End If
				Return _DataTermino_JorTrEmp_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. These slots are cleared only by WhereClauseReset, never by a
		''' load.
		''' </summary>
		Private _NumJorn_JorTrEmp_W As WhereParameter = Nothing
		Private _CodEmp_JorTrEmp_W As WhereParameter = Nothing
		Private _Desc_JorTrEmp_W As WhereParameter = Nothing
		Private _TipoJornada_JorTrEmp_W As WhereParameter = Nothing
		Private _DescTipoJornada_JorTrEmp_W As WhereParameter = Nothing
		Private _EntraJornada_JorTrEmp_W As WhereParameter = Nothing
		Private _SaidaJornada_JorTrEmp_W As WhereParameter = Nothing
		Private _DurJornadaHor_JorTrEmp_W As WhereParameter = Nothing
		Private _VariacaoEntrada_JorTrEmp_W As WhereParameter = Nothing
		Private _VariacaoSaida_JorTrEmp_W As WhereParameter = Nothing
		Private _DurJornadaMin_JorTrEmp_W As WhereParameter = Nothing
		Private _TipoIntervalo_JorTrEmp_W As WhereParameter = Nothing
		Private _InicioIntervalo_JorTrEmp_W As WhereParameter = Nothing
		Private _TerminoIntervalo_JorTrEmp_W As WhereParameter = Nothing
		Private _DurIntervaloHor_JorTrEmp_W As WhereParameter = Nothing
		Private _DurIntervaloMin_JorTrEmp_W As WhereParameter = Nothing
		Private _DataAlt_JorTrEmp_W As WhereParameter = Nothing
		Private _UsrAlt_JorTrEmp_W As WhereParameter = Nothing
		Private _PerHorFlexivel_JorTrEmp_W As WhereParameter = Nothing
		Private _DataInicio_JorTrEmp_W As WhereParameter = Nothing
		Private _DataTermino_JorTrEmp_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the per-column cache and flushes the entity's where parameters. Both steps are
		''' needed: flushing alone would leave cached properties returning parameters that are no
		''' longer in the query, and clearing alone would leave the old conditions in the query.
		''' </summary>
		Public Sub WhereClauseReset() 
	
			_NumJorn_JorTrEmp_W = Nothing
			_CodEmp_JorTrEmp_W = Nothing
			_Desc_JorTrEmp_W = Nothing
			_TipoJornada_JorTrEmp_W = Nothing
			_DescTipoJornada_JorTrEmp_W = Nothing
			_EntraJornada_JorTrEmp_W = Nothing
			_SaidaJornada_JorTrEmp_W = Nothing
			_DurJornadaHor_JorTrEmp_W = Nothing
			_VariacaoEntrada_JorTrEmp_W = Nothing
			_VariacaoSaida_JorTrEmp_W = Nothing
			_DurJornadaMin_JorTrEmp_W = Nothing
			_TipoIntervalo_JorTrEmp_W = Nothing
			_InicioIntervalo_JorTrEmp_W = Nothing
			_TerminoIntervalo_JorTrEmp_W = Nothing
			_DurIntervaloHor_JorTrEmp_W = Nothing
			_DurIntervaloMin_JorTrEmp_W = Nothing
			_DataAlt_JorTrEmp_W = Nothing
			_UsrAlt_JorTrEmp_W = Nothing
			_PerHorFlexivel_JorTrEmp_W = Nothing
			_DataInicio_JorTrEmp_W = Nothing
			_DataTermino_JorTrEmp_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class
			
	''' <summary>
	''' Works like WhereClause, but for aggregate parameters. Cached properties register a parameter
	''' once per column, while TearOff registers a new one on every read.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause
	
		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub
			
		''' <summary>
		''' One tear-off per AggregateClause, created on first access.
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
	
	#Region "AggregateParameter TearOff's"
	''' <summary>
	''' Each read creates an AggregateParameter from the column name and a new Parameter and adds it
	''' to the entity's query. Unlike the where tear-off, AddAggregateParameter gets no table name.
	''' </summary>
	<ComVisible(False)>
	Public class TearOffAggregateParameter

		Public Sub New(clause As AggregateClause)
			Me._clause = clause
		End Sub
	
	
		Public ReadOnly Property NumJorn_JorTrEmp() As AggregateParameter
			Get
				' No operand is passed, so which aggregate is applied has to be set on the
				' returned AggregateParameter.
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumJorn_JorTrEmp, Parameters.NumJorn_JorTrEmp)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property CodEmp_JorTrEmp() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.CodEmp_JorTrEmp, Parameters.CodEmp_JorTrEmp)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property Desc_JorTrEmp() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Desc_JorTrEmp, Parameters.Desc_JorTrEmp)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property TipoJornada_JorTrEmp() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.TipoJornada_JorTrEmp, Parameters.TipoJornada_JorTrEmp)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property DescTipoJornada_JorTrEmp() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DescTipoJornada_JorTrEmp, Parameters.DescTipoJornada_JorTrEmp)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property EntraJornada_JorTrEmp() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.EntraJornada_JorTrEmp, Parameters.EntraJornada_JorTrEmp)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property SaidaJornada_JorTrEmp() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.SaidaJornada_JorTrEmp, Parameters.SaidaJornada_JorTrEmp)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property DurJornadaHor_JorTrEmp() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DurJornadaHor_JorTrEmp, Parameters.DurJornadaHor_JorTrEmp)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property VariacaoEntrada_JorTrEmp() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.VariacaoEntrada_JorTrEmp, Parameters.VariacaoEntrada_JorTrEmp)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property VariacaoSaida_JorTrEmp() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.VariacaoSaida_JorTrEmp, Parameters.VariacaoSaida_JorTrEmp)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property DurJornadaMin_JorTrEmp() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DurJornadaMin_JorTrEmp, Parameters.DurJornadaMin_JorTrEmp)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property TipoIntervalo_JorTrEmp() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.TipoIntervalo_JorTrEmp, Parameters.TipoIntervalo_JorTrEmp)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property InicioIntervalo_JorTrEmp() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.InicioIntervalo_JorTrEmp, Parameters.InicioIntervalo_JorTrEmp)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property TerminoIntervalo_JorTrEmp() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.TerminoIntervalo_JorTrEmp, Parameters.TerminoIntervalo_JorTrEmp)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property DurIntervaloHor_JorTrEmp() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DurIntervaloHor_JorTrEmp, Parameters.DurIntervaloHor_JorTrEmp)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property DurIntervaloMin_JorTrEmp() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DurIntervaloMin_JorTrEmp, Parameters.DurIntervaloMin_JorTrEmp)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property DataAlt_JorTrEmp() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_JorTrEmp, Parameters.DataAlt_JorTrEmp)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property UsrAlt_JorTrEmp() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_JorTrEmp, Parameters.UsrAlt_JorTrEmp)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property PerHorFlexivel_JorTrEmp() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.PerHorFlexivel_JorTrEmp, Parameters.PerHorFlexivel_JorTrEmp)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property DataInicio_JorTrEmp() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_JorTrEmp, Parameters.DataInicio_JorTrEmp)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property

		Public ReadOnly Property DataTermino_JorTrEmp() As AggregateParameter
			Get
				Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_JorTrEmp, Parameters.DataTermino_JorTrEmp)
				Me._clause._entity.Query.AddAggregateParameter(param)
				Return param
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
	#End Region	

	''' <summary>
	''' Caches the first TearOff result, so repeated reads return the same AggregateParameter and it
	''' is added to the query only once.
	''' </summary>
	Public ReadOnly Property NumJorn_JorTrEmp() As AggregateParameter 
		Get
			If _NumJorn_JorTrEmp_W Is Nothing Then
				_NumJorn_JorTrEmp_W = TearOff.NumJorn_JorTrEmp
			End If
			Return _NumJorn_JorTrEmp_W
		End Get
	End Property

	Public ReadOnly Property CodEmp_JorTrEmp() As AggregateParameter 
		Get
			If _CodEmp_JorTrEmp_W Is Nothing Then
				_CodEmp_JorTrEmp_W = TearOff.CodEmp_JorTrEmp
			End If
			Return _CodEmp_JorTrEmp_W
		End Get
	End Property

	Public ReadOnly Property Desc_JorTrEmp() As AggregateParameter 
		Get
			If _Desc_JorTrEmp_W Is Nothing Then
				_Desc_JorTrEmp_W = TearOff.Desc_JorTrEmp
			End If
			Return _Desc_JorTrEmp_W
		End Get
	End Property

	Public ReadOnly Property TipoJornada_JorTrEmp() As AggregateParameter 
		Get
			If _TipoJornada_JorTrEmp_W Is Nothing Then
				_TipoJornada_JorTrEmp_W = TearOff.TipoJornada_JorTrEmp
			End If
			Return _TipoJornada_JorTrEmp_W
		End Get
	End Property

	Public ReadOnly Property DescTipoJornada_JorTrEmp() As AggregateParameter 
		Get
			If _DescTipoJornada_JorTrEmp_W Is Nothing Then
				_DescTipoJornada_JorTrEmp_W = TearOff.DescTipoJornada_JorTrEmp
			End If
			Return _DescTipoJornada_JorTrEmp_W
		End Get
	End Property

	Public ReadOnly Property EntraJornada_JorTrEmp() As AggregateParameter 
		Get
			If _EntraJornada_JorTrEmp_W Is Nothing Then
				_EntraJornada_JorTrEmp_W = TearOff.EntraJornada_JorTrEmp
			End If
			Return _EntraJornada_JorTrEmp_W
		End Get
	End Property

	Public ReadOnly Property SaidaJornada_JorTrEmp() As AggregateParameter 
		Get
			If _SaidaJornada_JorTrEmp_W Is Nothing Then
				_SaidaJornada_JorTrEmp_W = TearOff.SaidaJornada_JorTrEmp
			End If
			Return _SaidaJornada_JorTrEmp_W
		End Get
	End Property

	Public ReadOnly Property DurJornadaHor_JorTrEmp() As AggregateParameter 
		Get
			If _DurJornadaHor_JorTrEmp_W Is Nothing Then
				_DurJornadaHor_JorTrEmp_W = TearOff.DurJornadaHor_JorTrEmp
			End If
			Return _DurJornadaHor_JorTrEmp_W
		End Get
	End Property

	Public ReadOnly Property VariacaoEntrada_JorTrEmp() As AggregateParameter 
		Get
			If _VariacaoEntrada_JorTrEmp_W Is Nothing Then
				_VariacaoEntrada_JorTrEmp_W = TearOff.VariacaoEntrada_JorTrEmp
			End If
			Return _VariacaoEntrada_JorTrEmp_W
		End Get
	End Property

	Public ReadOnly Property VariacaoSaida_JorTrEmp() As AggregateParameter 
		Get
			If _VariacaoSaida_JorTrEmp_W Is Nothing Then
				_VariacaoSaida_JorTrEmp_W = TearOff.VariacaoSaida_JorTrEmp
			End If
			Return _VariacaoSaida_JorTrEmp_W
		End Get
	End Property

	Public ReadOnly Property DurJornadaMin_JorTrEmp() As AggregateParameter 
		Get
			If _DurJornadaMin_JorTrEmp_W Is Nothing Then
				_DurJornadaMin_JorTrEmp_W = TearOff.DurJornadaMin_JorTrEmp
			End If
			Return _DurJornadaMin_JorTrEmp_W
		End Get
	End Property

	Public ReadOnly Property TipoIntervalo_JorTrEmp() As AggregateParameter 
		Get
			If _TipoIntervalo_JorTrEmp_W Is Nothing Then
				_TipoIntervalo_JorTrEmp_W = TearOff.TipoIntervalo_JorTrEmp
			End If
			Return _TipoIntervalo_JorTrEmp_W
		End Get
	End Property

	Public ReadOnly Property InicioIntervalo_JorTrEmp() As AggregateParameter 
		Get
			If _InicioIntervalo_JorTrEmp_W Is Nothing Then
				_InicioIntervalo_JorTrEmp_W = TearOff.InicioIntervalo_JorTrEmp
			End If
			Return _InicioIntervalo_JorTrEmp_W
		End Get
	End Property

	Public ReadOnly Property TerminoIntervalo_JorTrEmp() As AggregateParameter 
		Get
			If _TerminoIntervalo_JorTrEmp_W Is Nothing Then
				_TerminoIntervalo_JorTrEmp_W = TearOff.TerminoIntervalo_JorTrEmp
			End If
			Return _TerminoIntervalo_JorTrEmp_W
		End Get
	End Property

	Public ReadOnly Property DurIntervaloHor_JorTrEmp() As AggregateParameter 
		Get
			If _DurIntervaloHor_JorTrEmp_W Is Nothing Then
				_DurIntervaloHor_JorTrEmp_W = TearOff.DurIntervaloHor_JorTrEmp
			End If
			Return _DurIntervaloHor_JorTrEmp_W
		End Get
	End Property

	Public ReadOnly Property DurIntervaloMin_JorTrEmp() As AggregateParameter 
		Get
			If _DurIntervaloMin_JorTrEmp_W Is Nothing Then
				_DurIntervaloMin_JorTrEmp_W = TearOff.DurIntervaloMin_JorTrEmp
			End If
			Return _DurIntervaloMin_JorTrEmp_W
		End Get
	End Property

	Public ReadOnly Property DataAlt_JorTrEmp() As AggregateParameter 
		Get
			If _DataAlt_JorTrEmp_W Is Nothing Then
				_DataAlt_JorTrEmp_W = TearOff.DataAlt_JorTrEmp
			End If
			Return _DataAlt_JorTrEmp_W
		End Get
	End Property

	Public ReadOnly Property UsrAlt_JorTrEmp() As AggregateParameter 
		Get
			If _UsrAlt_JorTrEmp_W Is Nothing Then
				_UsrAlt_JorTrEmp_W = TearOff.UsrAlt_JorTrEmp
			End If
			Return _UsrAlt_JorTrEmp_W
		End Get
	End Property

	Public ReadOnly Property PerHorFlexivel_JorTrEmp() As AggregateParameter 
		Get
			If _PerHorFlexivel_JorTrEmp_W Is Nothing Then
				_PerHorFlexivel_JorTrEmp_W = TearOff.PerHorFlexivel_JorTrEmp
			End If
			Return _PerHorFlexivel_JorTrEmp_W
		End Get
	End Property

	Public ReadOnly Property DataInicio_JorTrEmp() As AggregateParameter 
		Get
			If _DataInicio_JorTrEmp_W Is Nothing Then
				_DataInicio_JorTrEmp_W = TearOff.DataInicio_JorTrEmp
			End If
			Return _DataInicio_JorTrEmp_W
		End Get
	End Property

	Public ReadOnly Property DataTermino_JorTrEmp() As AggregateParameter 
		Get
			If _DataTermino_JorTrEmp_W Is Nothing Then
				_DataTermino_JorTrEmp_W = TearOff.DataTermino_JorTrEmp
			End If
			Return _DataTermino_JorTrEmp_W
		End Get
	End Property

		''' <summary>
		''' These slots reuse the _W suffix of the where cache but hold AggregateParameter objects.
		''' AggregateClauseReset clears them.
		''' </summary>
		Private _NumJorn_JorTrEmp_W As AggregateParameter = Nothing
		Private _CodEmp_JorTrEmp_W As AggregateParameter = Nothing
		Private _Desc_JorTrEmp_W As AggregateParameter = Nothing
		Private _TipoJornada_JorTrEmp_W As AggregateParameter = Nothing
		Private _DescTipoJornada_JorTrEmp_W As AggregateParameter = Nothing
		Private _EntraJornada_JorTrEmp_W As AggregateParameter = Nothing
		Private _SaidaJornada_JorTrEmp_W As AggregateParameter = Nothing
		Private _DurJornadaHor_JorTrEmp_W As AggregateParameter = Nothing
		Private _VariacaoEntrada_JorTrEmp_W As AggregateParameter = Nothing
		Private _VariacaoSaida_JorTrEmp_W As AggregateParameter = Nothing
		Private _DurJornadaMin_JorTrEmp_W As AggregateParameter = Nothing
		Private _TipoIntervalo_JorTrEmp_W As AggregateParameter = Nothing
		Private _InicioIntervalo_JorTrEmp_W As AggregateParameter = Nothing
		Private _TerminoIntervalo_JorTrEmp_W As AggregateParameter = Nothing
		Private _DurIntervaloHor_JorTrEmp_W As AggregateParameter = Nothing
		Private _DurIntervaloMin_JorTrEmp_W As AggregateParameter = Nothing
		Private _DataAlt_JorTrEmp_W As AggregateParameter = Nothing
		Private _UsrAlt_JorTrEmp_W As AggregateParameter = Nothing
		Private _PerHorFlexivel_JorTrEmp_W As AggregateParameter = Nothing
		Private _DataInicio_JorTrEmp_W As AggregateParameter = Nothing
		Private _DataTermino_JorTrEmp_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears every cached aggregate parameter and flushes them from the query. Without both
		''' steps, later reads would return parameters the query no longer holds, or old aggregates
		''' would stay in the next query.
		''' </summary>
		Public Sub AggregateClauseReset()

			_NumJorn_JorTrEmp_W = Nothing
			_CodEmp_JorTrEmp_W = Nothing
			_Desc_JorTrEmp_W = Nothing
			_TipoJornada_JorTrEmp_W = Nothing
			_DescTipoJornada_JorTrEmp_W = Nothing
			_EntraJornada_JorTrEmp_W = Nothing
			_SaidaJornada_JorTrEmp_W = Nothing
			_DurJornadaHor_JorTrEmp_W = Nothing
			_VariacaoEntrada_JorTrEmp_W = Nothing
			_VariacaoSaida_JorTrEmp_W = Nothing
			_DurJornadaMin_JorTrEmp_W = Nothing
			_TipoIntervalo_JorTrEmp_W = Nothing
			_InicioIntervalo_JorTrEmp_W = Nothing
			_TerminoIntervalo_JorTrEmp_W = Nothing
			_DurIntervaloHor_JorTrEmp_W = Nothing
			_DurIntervaloMin_JorTrEmp_W = Nothing
			_DataAlt_JorTrEmp_W = Nothing
			_UsrAlt_JorTrEmp_W = Nothing
			_PerHorFlexivel_JorTrEmp_W = Nothing
			_DataInicio_JorTrEmp_W = Nothing
			_DataTermino_JorTrEmp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Wraps one JoinParameter from the proxy. Its column properties return that parameter's join
	''' conditions, and AddResultColumn and ClearResultColumn change which joined columns appear in
	''' the result.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause
		Sub New(ByVal JParameter as JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Built on the JoinParameter rather than on this clause, so the tear-off reads and writes
		''' the same JoinConditions dictionary that the clause uses.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Forwards the column name to the JoinParameter's list of columns taken from the joined
		''' table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()			
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub	

		''' <summary>
		''' Clears the JoinParameter's conditions and also this clause's cached conditions.
		''' Otherwise the properties would keep returning conditions that are no longer in the
		''' dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumJorn_JorTrEmp_J = Nothing
			Me._CodEmp_JorTrEmp_J = Nothing
			Me._Desc_JorTrEmp_J = Nothing
			Me._TipoJornada_JorTrEmp_J = Nothing
			Me._DescTipoJornada_JorTrEmp_J = Nothing
			Me._EntraJornada_JorTrEmp_J = Nothing
			Me._SaidaJornada_JorTrEmp_J = Nothing
			Me._DurJornadaHor_JorTrEmp_J = Nothing
			Me._VariacaoEntrada_JorTrEmp_J = Nothing
			Me._VariacaoSaida_JorTrEmp_J = Nothing
			Me._DurJornadaMin_JorTrEmp_J = Nothing
			Me._TipoIntervalo_JorTrEmp_J = Nothing
			Me._InicioIntervalo_JorTrEmp_J = Nothing
			Me._TerminoIntervalo_JorTrEmp_J = Nothing
			Me._DurIntervaloHor_JorTrEmp_J = Nothing
			Me._DurIntervaloMin_JorTrEmp_J = Nothing
			Me._DataAlt_JorTrEmp_J = Nothing
			Me._UsrAlt_JorTrEmp_J = Nothing
			Me._PerHorFlexivel_JorTrEmp_J = Nothing
			Me._DataInicio_JorTrEmp_J = Nothing
			Me._DataTermino_JorTrEmp_J = Nothing
		End Sub

		''' <summary>
		''' Returns the condition stored for the built column name, creating and adding it only if
		''' it is missing. A repeated call with the same arguments returns the first condition
		''' unchanged, including its original operand.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter,
			Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition

			Dim FromcolumnName as String
	
			' Without a source clause the key is the bare column name, for example
			' "CodEmp_JorTrEmp" from "@CodEmp_JorTrEmp".
			If FromJoinClause Is Nothing Then
				FromcolumnName = ColumnParameter.Name.Replace("@","")								
			Else 
				' With a source clause the name is qualified by that clause's alias. For example,
				' alias J1 and parameter "@NumJorn_JorTrEmp" give "[J1].[NumJorn_JorTrEmp]".
				FromcolumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"			
			End If

			Dim cond As JoinCondition
			' The dictionary key is the full built name, so the same column taken from two
			' different aliases gives two separate conditions.
			If me._joinparameter.JoinConditions.ContainsKey(FromcolumnName) Then
				cond = me._joinparameter.JoinConditions(FromcolumnName)
			Else 
				' Created with an empty string and Nothing in the slots the tear-offs fill with
				' Nothing and the table name "JornadaTrabalhoEmp". The operand comes from the
				' optional argument, which defaults to Equal.
				cond = new JoinCondition(FromcolumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)   
				me._joinparameter.AddJoinCondition(cond)
			End If
   
			Return cond
       
		End Function

		''' <summary>
		''' Caches the condition from TearOff in _NumJorn_JorTrEmp_J. Because the tear-off also
		''' looks the condition up by name first, a new JoinClause over the same JoinParameter
		''' returns the same condition.
		''' </summary>
		Public ReadOnly Property NumJorn_JorTrEmp() As JoinCondition 
			Get
				If Me._NumJorn_JorTrEmp_J Is Nothing Then
					Me._NumJorn_JorTrEmp_J = TearOff.NumJorn_JorTrEmp
				End If
				Return Me._NumJorn_JorTrEmp_J
			End Get
		End Property

		Public ReadOnly Property CodEmp_JorTrEmp() As JoinCondition 
			Get
				If Me._CodEmp_JorTrEmp_J Is Nothing Then
					Me._CodEmp_JorTrEmp_J = TearOff.CodEmp_JorTrEmp
				End If
				Return Me._CodEmp_JorTrEmp_J
			End Get
		End Property

		Public ReadOnly Property Desc_JorTrEmp() As JoinCondition 
			Get
				If Me._Desc_JorTrEmp_J Is Nothing Then
					Me._Desc_JorTrEmp_J = TearOff.Desc_JorTrEmp
				End If
				Return Me._Desc_JorTrEmp_J
			End Get
		End Property

		Public ReadOnly Property TipoJornada_JorTrEmp() As JoinCondition 
			Get
				If Me._TipoJornada_JorTrEmp_J Is Nothing Then
					Me._TipoJornada_JorTrEmp_J = TearOff.TipoJornada_JorTrEmp
				End If
				Return Me._TipoJornada_JorTrEmp_J
			End Get
		End Property

		Public ReadOnly Property DescTipoJornada_JorTrEmp() As JoinCondition 
			Get
				If Me._DescTipoJornada_JorTrEmp_J Is Nothing Then
					Me._DescTipoJornada_JorTrEmp_J = TearOff.DescTipoJornada_JorTrEmp
				End If
				Return Me._DescTipoJornada_JorTrEmp_J
			End Get
		End Property

		Public ReadOnly Property EntraJornada_JorTrEmp() As JoinCondition 
			Get
				If Me._EntraJornada_JorTrEmp_J Is Nothing Then
					Me._EntraJornada_JorTrEmp_J = TearOff.EntraJornada_JorTrEmp
				End If
				Return Me._EntraJornada_JorTrEmp_J
			End Get
		End Property

		Public ReadOnly Property SaidaJornada_JorTrEmp() As JoinCondition 
			Get
				If Me._SaidaJornada_JorTrEmp_J Is Nothing Then
					Me._SaidaJornada_JorTrEmp_J = TearOff.SaidaJornada_JorTrEmp
				End If
				Return Me._SaidaJornada_JorTrEmp_J
			End Get
		End Property

		Public ReadOnly Property DurJornadaHor_JorTrEmp() As JoinCondition 
			Get
				If Me._DurJornadaHor_JorTrEmp_J Is Nothing Then
					Me._DurJornadaHor_JorTrEmp_J = TearOff.DurJornadaHor_JorTrEmp
				End If
				Return Me._DurJornadaHor_JorTrEmp_J
			End Get
		End Property

		Public ReadOnly Property VariacaoEntrada_JorTrEmp() As JoinCondition 
			Get
				If Me._VariacaoEntrada_JorTrEmp_J Is Nothing Then
					Me._VariacaoEntrada_JorTrEmp_J = TearOff.VariacaoEntrada_JorTrEmp
				End If
				Return Me._VariacaoEntrada_JorTrEmp_J
			End Get
		End Property

		Public ReadOnly Property VariacaoSaida_JorTrEmp() As JoinCondition 
			Get
				If Me._VariacaoSaida_JorTrEmp_J Is Nothing Then
					Me._VariacaoSaida_JorTrEmp_J = TearOff.VariacaoSaida_JorTrEmp
				End If
				Return Me._VariacaoSaida_JorTrEmp_J
			End Get
		End Property

		Public ReadOnly Property DurJornadaMin_JorTrEmp() As JoinCondition 
			Get
				If Me._DurJornadaMin_JorTrEmp_J Is Nothing Then
					Me._DurJornadaMin_JorTrEmp_J = TearOff.DurJornadaMin_JorTrEmp
				End If
				Return Me._DurJornadaMin_JorTrEmp_J
			End Get
		End Property

		Public ReadOnly Property TipoIntervalo_JorTrEmp() As JoinCondition 
			Get
				If Me._TipoIntervalo_JorTrEmp_J Is Nothing Then
					Me._TipoIntervalo_JorTrEmp_J = TearOff.TipoIntervalo_JorTrEmp
				End If
				Return Me._TipoIntervalo_JorTrEmp_J
			End Get
		End Property

		Public ReadOnly Property InicioIntervalo_JorTrEmp() As JoinCondition 
			Get
				If Me._InicioIntervalo_JorTrEmp_J Is Nothing Then
					Me._InicioIntervalo_JorTrEmp_J = TearOff.InicioIntervalo_JorTrEmp
				End If
				Return Me._InicioIntervalo_JorTrEmp_J
			End Get
		End Property

		Public ReadOnly Property TerminoIntervalo_JorTrEmp() As JoinCondition 
			Get
				If Me._TerminoIntervalo_JorTrEmp_J Is Nothing Then
					Me._TerminoIntervalo_JorTrEmp_J = TearOff.TerminoIntervalo_JorTrEmp
				End If
				Return Me._TerminoIntervalo_JorTrEmp_J
			End Get
		End Property

		Public ReadOnly Property DurIntervaloHor_JorTrEmp() As JoinCondition 
			Get
				If Me._DurIntervaloHor_JorTrEmp_J Is Nothing Then
					Me._DurIntervaloHor_JorTrEmp_J = TearOff.DurIntervaloHor_JorTrEmp
				End If
				Return Me._DurIntervaloHor_JorTrEmp_J
			End Get
		End Property

		Public ReadOnly Property DurIntervaloMin_JorTrEmp() As JoinCondition 
			Get
				If Me._DurIntervaloMin_JorTrEmp_J Is Nothing Then
					Me._DurIntervaloMin_JorTrEmp_J = TearOff.DurIntervaloMin_JorTrEmp
				End If
				Return Me._DurIntervaloMin_JorTrEmp_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_JorTrEmp() As JoinCondition 
			Get
				If Me._DataAlt_JorTrEmp_J Is Nothing Then
					Me._DataAlt_JorTrEmp_J = TearOff.DataAlt_JorTrEmp
				End If
				Return Me._DataAlt_JorTrEmp_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_JorTrEmp() As JoinCondition 
			Get
				If Me._UsrAlt_JorTrEmp_J Is Nothing Then
					Me._UsrAlt_JorTrEmp_J = TearOff.UsrAlt_JorTrEmp
				End If
				Return Me._UsrAlt_JorTrEmp_J
			End Get
		End Property

		Public ReadOnly Property PerHorFlexivel_JorTrEmp() As JoinCondition 
			Get
				If Me._PerHorFlexivel_JorTrEmp_J Is Nothing Then
					Me._PerHorFlexivel_JorTrEmp_J = TearOff.PerHorFlexivel_JorTrEmp
				End If
				Return Me._PerHorFlexivel_JorTrEmp_J
			End Get
		End Property

		Public ReadOnly Property DataInicio_JorTrEmp() As JoinCondition 
			Get
				If Me._DataInicio_JorTrEmp_J Is Nothing Then
					Me._DataInicio_JorTrEmp_J = TearOff.DataInicio_JorTrEmp
				End If
				Return Me._DataInicio_JorTrEmp_J
			End Get
		End Property

		Public ReadOnly Property DataTermino_JorTrEmp() As JoinCondition 
			Get
				If Me._DataTermino_JorTrEmp_J Is Nothing Then
					Me._DataTermino_JorTrEmp_J = TearOff.DataTermino_JorTrEmp
				End If
				Return Me._DataTermino_JorTrEmp_J
			End Get
		End Property

		''' <summary>
		''' Per-clause caches, reset only by ClearJoinConditions. JoinsProxy builds a new JoinClause
		''' on each indexer read, so these caches start empty on every read.
		''' </summary>
		Private _NumJorn_JorTrEmp_J As JoinCondition = Nothing
		Private _CodEmp_JorTrEmp_J As JoinCondition = Nothing
		Private _Desc_JorTrEmp_J As JoinCondition = Nothing
		Private _TipoJornada_JorTrEmp_J As JoinCondition = Nothing
		Private _DescTipoJornada_JorTrEmp_J As JoinCondition = Nothing
		Private _EntraJornada_JorTrEmp_J As JoinCondition = Nothing
		Private _SaidaJornada_JorTrEmp_J As JoinCondition = Nothing
		Private _DurJornadaHor_JorTrEmp_J As JoinCondition = Nothing
		Private _VariacaoEntrada_JorTrEmp_J As JoinCondition = Nothing
		Private _VariacaoSaida_JorTrEmp_J As JoinCondition = Nothing
		Private _DurJornadaMin_JorTrEmp_J As JoinCondition = Nothing
		Private _TipoIntervalo_JorTrEmp_J As JoinCondition = Nothing
		Private _InicioIntervalo_JorTrEmp_J As JoinCondition = Nothing
		Private _TerminoIntervalo_JorTrEmp_J As JoinCondition = Nothing
		Private _DurIntervaloHor_JorTrEmp_J As JoinCondition = Nothing
		Private _DurIntervaloMin_JorTrEmp_J As JoinCondition = Nothing
		Private _DataAlt_JorTrEmp_J As JoinCondition = Nothing
		Private _UsrAlt_JorTrEmp_J As JoinCondition = Nothing
		Private _PerHorFlexivel_JorTrEmp_J As JoinCondition = Nothing
		Private _DataInicio_JorTrEmp_J As JoinCondition = Nothing
		Private _DataTermino_JorTrEmp_J As JoinCondition = Nothing

		''' <summary>
		''' The JoinParameter that every member of this clause and its tear-off edits. Several
		''' JoinClause objects may wrap the same instance.
		''' </summary>
		Private _joinparameter As JoinParameter

		''' <summary>
		''' For each column, returns the existing condition keyed by the bare column name, or
		''' creates one with the column's Parameter, the Equal operand and the table name
		''' "JornadaTrabalhoEmp" and adds it. A column therefore gets at most one condition under
		''' its bare name.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffJoinParameter

			Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumJorn_JorTrEmp() As JoinCondition
				Get
					' This key matches the bare name AddJoinCondition builds when no source clause
					' is given, so that method and this property can return the same condition.
					If Me._clause.JoinConditions.ContainsKey("NumJorn_JorTrEmp") Then
						Return Me._clause.JoinConditions("NumJorn_JorTrEmp")
					End If

					' The last argument names this table, unlike AddJoinCondition, which passes
					' Nothing in that slot.
					Dim cond As JoinCondition = New JoinCondition("NumJorn_JorTrEmp", _JornadaTrabalhoEmp.Parameters.NumJorn_JorTrEmp,"",WhereParameter.Operand.Equal,False,Nothing,"JornadaTrabalhoEmp")
					Me._clause.AddJoinCondition(cond)
					Return cond
				End Get
			End Property

			Public ReadOnly Property CodEmp_JorTrEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("CodEmp_JorTrEmp") Then
						Return Me._clause.JoinConditions("CodEmp_JorTrEmp")
					End If

					Dim cond As JoinCondition = New JoinCondition("CodEmp_JorTrEmp", _JornadaTrabalhoEmp.Parameters.CodEmp_JorTrEmp,"",WhereParameter.Operand.Equal,False,Nothing,"JornadaTrabalhoEmp")
					Me._clause.AddJoinCondition(cond)
					Return cond
				End Get
			End Property

			Public ReadOnly Property Desc_JorTrEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Desc_JorTrEmp") Then
						Return Me._clause.JoinConditions("Desc_JorTrEmp")
					End If

					Dim cond As JoinCondition = New JoinCondition("Desc_JorTrEmp", _JornadaTrabalhoEmp.Parameters.Desc_JorTrEmp,"",WhereParameter.Operand.Equal,False,Nothing,"JornadaTrabalhoEmp")
					Me._clause.AddJoinCondition(cond)
					Return cond
				End Get
			End Property

			Public ReadOnly Property TipoJornada_JorTrEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("TipoJornada_JorTrEmp") Then
						Return Me._clause.JoinConditions("TipoJornada_JorTrEmp")
					End If

					Dim cond As JoinCondition = New JoinCondition("TipoJornada_JorTrEmp", _JornadaTrabalhoEmp.Parameters.TipoJornada_JorTrEmp,"",WhereParameter.Operand.Equal,False,Nothing,"JornadaTrabalhoEmp")
					Me._clause.AddJoinCondition(cond)
					Return cond
				End Get
			End Property

			Public ReadOnly Property DescTipoJornada_JorTrEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DescTipoJornada_JorTrEmp") Then
						Return Me._clause.JoinConditions("DescTipoJornada_JorTrEmp")
					End If

					Dim cond As JoinCondition = New JoinCondition("DescTipoJornada_JorTrEmp", _JornadaTrabalhoEmp.Parameters.DescTipoJornada_JorTrEmp,"",WhereParameter.Operand.Equal,False,Nothing,"JornadaTrabalhoEmp")
					Me._clause.AddJoinCondition(cond)
					Return cond
				End Get
			End Property

			Public ReadOnly Property EntraJornada_JorTrEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("EntraJornada_JorTrEmp") Then
						Return Me._clause.JoinConditions("EntraJornada_JorTrEmp")
					End If

					Dim cond As JoinCondition = New JoinCondition("EntraJornada_JorTrEmp", _JornadaTrabalhoEmp.Parameters.EntraJornada_JorTrEmp,"",WhereParameter.Operand.Equal,False,Nothing,"JornadaTrabalhoEmp")
					Me._clause.AddJoinCondition(cond)
					Return cond
				End Get
			End Property

			Public ReadOnly Property SaidaJornada_JorTrEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("SaidaJornada_JorTrEmp") Then
						Return Me._clause.JoinConditions("SaidaJornada_JorTrEmp")
					End If

					Dim cond As JoinCondition = New JoinCondition("SaidaJornada_JorTrEmp", _JornadaTrabalhoEmp.Parameters.SaidaJornada_JorTrEmp,"",WhereParameter.Operand.Equal,False,Nothing,"JornadaTrabalhoEmp")
					Me._clause.AddJoinCondition(cond)
					Return cond
				End Get
			End Property

			Public ReadOnly Property DurJornadaHor_JorTrEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DurJornadaHor_JorTrEmp") Then
						Return Me._clause.JoinConditions("DurJornadaHor_JorTrEmp")
					End If

					Dim cond As JoinCondition = New JoinCondition("DurJornadaHor_JorTrEmp", _JornadaTrabalhoEmp.Parameters.DurJornadaHor_JorTrEmp,"",WhereParameter.Operand.Equal,False,Nothing,"JornadaTrabalhoEmp")
					Me._clause.AddJoinCondition(cond)
					Return cond
				End Get
			End Property

			Public ReadOnly Property VariacaoEntrada_JorTrEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("VariacaoEntrada_JorTrEmp") Then
						Return Me._clause.JoinConditions("VariacaoEntrada_JorTrEmp")
					End If

					Dim cond As JoinCondition = New JoinCondition("VariacaoEntrada_JorTrEmp", _JornadaTrabalhoEmp.Parameters.VariacaoEntrada_JorTrEmp,"",WhereParameter.Operand.Equal,False,Nothing,"JornadaTrabalhoEmp")
					Me._clause.AddJoinCondition(cond)
					Return cond
				End Get
			End Property

			Public ReadOnly Property VariacaoSaida_JorTrEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("VariacaoSaida_JorTrEmp") Then
						Return Me._clause.JoinConditions("VariacaoSaida_JorTrEmp")
					End If

					Dim cond As JoinCondition = New JoinCondition("VariacaoSaida_JorTrEmp", _JornadaTrabalhoEmp.Parameters.VariacaoSaida_JorTrEmp,"",WhereParameter.Operand.Equal,False,Nothing,"JornadaTrabalhoEmp")
					Me._clause.AddJoinCondition(cond)
					Return cond
				End Get
			End Property

			Public ReadOnly Property DurJornadaMin_JorTrEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DurJornadaMin_JorTrEmp") Then
						Return Me._clause.JoinConditions("DurJornadaMin_JorTrEmp")
					End If

					Dim cond As JoinCondition = New JoinCondition("DurJornadaMin_JorTrEmp", _JornadaTrabalhoEmp.Parameters.DurJornadaMin_JorTrEmp,"",WhereParameter.Operand.Equal,False,Nothing,"JornadaTrabalhoEmp")
					Me._clause.AddJoinCondition(cond)
					Return cond
				End Get
			End Property

			Public ReadOnly Property TipoIntervalo_JorTrEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("TipoIntervalo_JorTrEmp") Then
						Return Me._clause.JoinConditions("TipoIntervalo_JorTrEmp")
					End If

					Dim cond As JoinCondition = New JoinCondition("TipoIntervalo_JorTrEmp", _JornadaTrabalhoEmp.Parameters.TipoIntervalo_JorTrEmp,"",WhereParameter.Operand.Equal,False,Nothing,"JornadaTrabalhoEmp")
					Me._clause.AddJoinCondition(cond)
					Return cond
				End Get
			End Property

			Public ReadOnly Property InicioIntervalo_JorTrEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("InicioIntervalo_JorTrEmp") Then
						Return Me._clause.JoinConditions("InicioIntervalo_JorTrEmp")
					End If

					Dim cond As JoinCondition = New JoinCondition("InicioIntervalo_JorTrEmp", _JornadaTrabalhoEmp.Parameters.InicioIntervalo_JorTrEmp,"",WhereParameter.Operand.Equal,False,Nothing,"JornadaTrabalhoEmp")
					Me._clause.AddJoinCondition(cond)
					Return cond
				End Get
			End Property

			Public ReadOnly Property TerminoIntervalo_JorTrEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("TerminoIntervalo_JorTrEmp") Then
						Return Me._clause.JoinConditions("TerminoIntervalo_JorTrEmp")
					End If

					Dim cond As JoinCondition = New JoinCondition("TerminoIntervalo_JorTrEmp", _JornadaTrabalhoEmp.Parameters.TerminoIntervalo_JorTrEmp,"",WhereParameter.Operand.Equal,False,Nothing,"JornadaTrabalhoEmp")
					Me._clause.AddJoinCondition(cond)
					Return cond
				End Get
			End Property

			Public ReadOnly Property DurIntervaloHor_JorTrEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DurIntervaloHor_JorTrEmp") Then
						Return Me._clause.JoinConditions("DurIntervaloHor_JorTrEmp")
					End If

					Dim cond As JoinCondition = New JoinCondition("DurIntervaloHor_JorTrEmp", _JornadaTrabalhoEmp.Parameters.DurIntervaloHor_JorTrEmp,"",WhereParameter.Operand.Equal,False,Nothing,"JornadaTrabalhoEmp")
					Me._clause.AddJoinCondition(cond)
					Return cond
				End Get
			End Property

			Public ReadOnly Property DurIntervaloMin_JorTrEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DurIntervaloMin_JorTrEmp") Then
						Return Me._clause.JoinConditions("DurIntervaloMin_JorTrEmp")
					End If

					Dim cond As JoinCondition = New JoinCondition("DurIntervaloMin_JorTrEmp", _JornadaTrabalhoEmp.Parameters.DurIntervaloMin_JorTrEmp,"",WhereParameter.Operand.Equal,False,Nothing,"JornadaTrabalhoEmp")
					Me._clause.AddJoinCondition(cond)
					Return cond
				End Get
			End Property

			Public ReadOnly Property DataAlt_JorTrEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DataAlt_JorTrEmp") Then
						Return Me._clause.JoinConditions("DataAlt_JorTrEmp")
					End If

					Dim cond As JoinCondition = New JoinCondition("DataAlt_JorTrEmp", _JornadaTrabalhoEmp.Parameters.DataAlt_JorTrEmp,"",WhereParameter.Operand.Equal,False,Nothing,"JornadaTrabalhoEmp")
					Me._clause.AddJoinCondition(cond)
					Return cond
				End Get
			End Property

			Public ReadOnly Property UsrAlt_JorTrEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("UsrAlt_JorTrEmp") Then
						Return Me._clause.JoinConditions("UsrAlt_JorTrEmp")
					End If

					Dim cond As JoinCondition = New JoinCondition("UsrAlt_JorTrEmp", _JornadaTrabalhoEmp.Parameters.UsrAlt_JorTrEmp,"",WhereParameter.Operand.Equal,False,Nothing,"JornadaTrabalhoEmp")
					Me._clause.AddJoinCondition(cond)
					Return cond
				End Get
			End Property

			Public ReadOnly Property PerHorFlexivel_JorTrEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("PerHorFlexivel_JorTrEmp") Then
						Return Me._clause.JoinConditions("PerHorFlexivel_JorTrEmp")
					End If

					Dim cond As JoinCondition = New JoinCondition("PerHorFlexivel_JorTrEmp", _JornadaTrabalhoEmp.Parameters.PerHorFlexivel_JorTrEmp,"",WhereParameter.Operand.Equal,False,Nothing,"JornadaTrabalhoEmp")
					Me._clause.AddJoinCondition(cond)
					Return cond
				End Get
			End Property

			Public ReadOnly Property DataInicio_JorTrEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DataInicio_JorTrEmp") Then
						Return Me._clause.JoinConditions("DataInicio_JorTrEmp")
					End If

					Dim cond As JoinCondition = New JoinCondition("DataInicio_JorTrEmp", _JornadaTrabalhoEmp.Parameters.DataInicio_JorTrEmp,"",WhereParameter.Operand.Equal,False,Nothing,"JornadaTrabalhoEmp")
					Me._clause.AddJoinCondition(cond)
					Return cond
				End Get
			End Property

			Public ReadOnly Property DataTermino_JorTrEmp() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DataTermino_JorTrEmp") Then
						Return Me._clause.JoinConditions("DataTermino_JorTrEmp")
					End If

					Dim cond As JoinCondition = New JoinCondition("DataTermino_JorTrEmp", _JornadaTrabalhoEmp.Parameters.DataTermino_JorTrEmp,"",WhereParameter.Operand.Equal,False,Nothing,"JornadaTrabalhoEmp")
					Me._clause.AddJoinCondition(cond)
					Return cond
				End Get
			End Property


			Private _clause as JoinParameter
		End Class

	End Class


	''' <summary>
	''' A ListJoinsParameter whose indexer returns JoinClause wrappers instead of raw join
	''' parameters. Shadows hides the base indexer only when the proxy is accessed through this
	''' type.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause each time for a known alias, and Nothing for an unknown one.
		''' Callers must check for Nothing before using the result.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else 
					Return Nothing
				End If
			End Get
		End Property
	End Class

	#Region "ColumnNames"
	
	''' <summary>
	''' Constants naming the 21 columns. They are the names passed to the where, aggregate and join
	''' parameters, and they match the strings the typed properties pass to GetField.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
		
		Public Const NumJorn_JorTrEmp As String = "NumJorn_JorTrEmp" 
		Public Const CodEmp_JorTrEmp As String = "CodEmp_JorTrEmp" 
		Public Const Desc_JorTrEmp As String = "Desc_JorTrEmp" 
		Public Const TipoJornada_JorTrEmp As String = "TipoJornada_JorTrEmp" 
		Public Const DescTipoJornada_JorTrEmp As String = "DescTipoJornada_JorTrEmp" 
		Public Const EntraJornada_JorTrEmp As String = "EntraJornada_JorTrEmp" 
		Public Const SaidaJornada_JorTrEmp As String = "SaidaJornada_JorTrEmp" 
		Public Const DurJornadaHor_JorTrEmp As String = "DurJornadaHor_JorTrEmp" 
		Public Const VariacaoEntrada_JorTrEmp As String = "VariacaoEntrada_JorTrEmp" 
		Public Const VariacaoSaida_JorTrEmp As String = "VariacaoSaida_JorTrEmp" 
		Public Const DurJornadaMin_JorTrEmp As String = "DurJornadaMin_JorTrEmp" 
		Public Const TipoIntervalo_JorTrEmp As String = "TipoIntervalo_JorTrEmp" 
		Public Const InicioIntervalo_JorTrEmp As String = "InicioIntervalo_JorTrEmp" 
		Public Const TerminoIntervalo_JorTrEmp As String = "TerminoIntervalo_JorTrEmp" 
		Public Const DurIntervaloHor_JorTrEmp As String = "DurIntervaloHor_JorTrEmp" 
		Public Const DurIntervaloMin_JorTrEmp As String = "DurIntervaloMin_JorTrEmp" 
		Public Const DataAlt_JorTrEmp As String = "DataAlt_JorTrEmp" 
		Public Const UsrAlt_JorTrEmp As String = "UsrAlt_JorTrEmp" 
		Public Const PerHorFlexivel_JorTrEmp As String = "PerHorFlexivel_JorTrEmp" 
		Public Const DataInicio_JorTrEmp As String = "DataInicio_JorTrEmp" 
		Public Const DataTermino_JorTrEmp As String = "DataTermino_JorTrEmp" 
	End Class
	
	''' <summary>
	''' Exposes the ColumnNames constants as read-only instance properties so COM clients can reach
	''' them; ColumnNamesCOM hands out one instance per entity. Each property returns the matching
	''' constant, so the two lists cannot drift apart.
	''' </summary>
	<ComClass()>
	Public Class JornadaTrabalhoEmpColumnNames

		Public ReadOnly Property NumJorn_JorTrEmp() As String
		    Get 
   				Return ColumnNames.NumJorn_JorTrEmp
			End Get

 	     End Property

		Public ReadOnly Property CodEmp_JorTrEmp() As String
		    Get 
   				Return ColumnNames.CodEmp_JorTrEmp
			End Get

 	     End Property

		Public ReadOnly Property Desc_JorTrEmp() As String
		    Get 
   				Return ColumnNames.Desc_JorTrEmp
			End Get

 	     End Property

		Public ReadOnly Property TipoJornada_JorTrEmp() As String
		    Get 
   				Return ColumnNames.TipoJornada_JorTrEmp
			End Get

 	     End Property

		Public ReadOnly Property DescTipoJornada_JorTrEmp() As String
		    Get 
   				Return ColumnNames.DescTipoJornada_JorTrEmp
			End Get

 	     End Property

		Public ReadOnly Property EntraJornada_JorTrEmp() As String
		    Get 
   				Return ColumnNames.EntraJornada_JorTrEmp
			End Get

 	     End Property

		Public ReadOnly Property SaidaJornada_JorTrEmp() As String
		    Get 
   				Return ColumnNames.SaidaJornada_JorTrEmp
			End Get

 	     End Property

		Public ReadOnly Property DurJornadaHor_JorTrEmp() As String
		    Get 
   				Return ColumnNames.DurJornadaHor_JorTrEmp
			End Get

 	     End Property

		Public ReadOnly Property VariacaoEntrada_JorTrEmp() As String
		    Get 
   				Return ColumnNames.VariacaoEntrada_JorTrEmp
			End Get

 	     End Property

		Public ReadOnly Property VariacaoSaida_JorTrEmp() As String
		    Get 
   				Return ColumnNames.VariacaoSaida_JorTrEmp
			End Get

 	     End Property

		Public ReadOnly Property DurJornadaMin_JorTrEmp() As String
		    Get 
   				Return ColumnNames.DurJornadaMin_JorTrEmp
			End Get

 	     End Property

		Public ReadOnly Property TipoIntervalo_JorTrEmp() As String
		    Get 
   				Return ColumnNames.TipoIntervalo_JorTrEmp
			End Get

 	     End Property

		Public ReadOnly Property InicioIntervalo_JorTrEmp() As String
		    Get 
   				Return ColumnNames.InicioIntervalo_JorTrEmp
			End Get

 	     End Property

		Public ReadOnly Property TerminoIntervalo_JorTrEmp() As String
		    Get 
   				Return ColumnNames.TerminoIntervalo_JorTrEmp
			End Get

 	     End Property

		Public ReadOnly Property DurIntervaloHor_JorTrEmp() As String
		    Get 
   				Return ColumnNames.DurIntervaloHor_JorTrEmp
			End Get

 	     End Property

		Public ReadOnly Property DurIntervaloMin_JorTrEmp() As String
		    Get 
   				Return ColumnNames.DurIntervaloMin_JorTrEmp
			End Get

 	     End Property

		Public ReadOnly Property DataAlt_JorTrEmp() As String
		    Get 
   				Return ColumnNames.DataAlt_JorTrEmp
			End Get

 	     End Property

		Public ReadOnly Property UsrAlt_JorTrEmp() As String
		    Get 
   				Return ColumnNames.UsrAlt_JorTrEmp
			End Get

 	     End Property

		Public ReadOnly Property PerHorFlexivel_JorTrEmp() As String
		    Get 
   				Return ColumnNames.PerHorFlexivel_JorTrEmp
			End Get

 	     End Property

		Public ReadOnly Property DataInicio_JorTrEmp() As String
		    Get 
   				Return ColumnNames.DataInicio_JorTrEmp
			End Get

 	     End Property

		Public ReadOnly Property DataTermino_JorTrEmp() As String
		    Get 
   				Return ColumnNames.DataTermino_JorTrEmp
			End Get

 	     End Property

	End Class	

	#End Region	

End Class
