' Maps one table's rows onto an in-memory record set built on SqlClientEntity, with a composite
' key of NumPpt_ppd and Tipo_ppd. Typed properties read and write columns of the current row
' through the base GetField and Get/Set helpers, and the s_ properties expose the same columns as
' strings, with an empty string meaning null. The load methods and the insert, update and delete
' command builders all compose SQL text from QuerySource and the shared parameter definitions in
' Parameters. The methods taking a ProspectDocInfo validate it, then copy values between it and
' the current row, or hand it to the base Insert, Alter and Delete. The nested Where, Aggregate
' and Join clause classes create parameter objects per column, cache them, and register them with
' the base Query so that later query building uses them.
Imports System.Collections.Specialized

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Declared MustInherit, so it is used through a derived class; the Delete overload below creates a
''' ProspectDoc, which indicates a concrete subclass exists.
''' </summary>
Public MustInherit Class _ProspectDoc
	Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource supplies the table name for every statement built here: LoadAll,
		' LoadByPrimaryKey, the insert and delete text, and each where parameter registered under
		' it. Changing it retargets all of them together.
		Me.QuerySource = "ProspectDoc"
	End Sub

#Region "FillByController"
	''' <summary>
	''' Only forwards to the base. The AddNew overload that takes a ProspectDocInfo calls
	''' MyBase.AddNew directly, so it does not pass through this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row of the table into this entity. The parameter list is Nothing because the
	''' statement has no placeholders. The Boolean is whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parms As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)

	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal NumPpt_ppd As Integer, ByVal Tipo_ppd As Byte) As Boolean

		Dim parms As ListDictionary = New ListDictionary()
		Dim firstline As String = ""
		' The keys of the ListDictionary are the parameter objects from Parameters, and the values
		' are the caller's arguments. CriaDeclaracaoParametros receives this list to produce the
		' declaration prefix.
		parms.Add(_ProspectDoc.Parameters.NumPpt_ppd, NumPpt_ppd)
		parms.Add(_ProspectDoc.Parameters.Tipo_ppd, Tipo_ppd)

		Dim ret As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		' firstline is still an empty string when it is concatenated here, so this line
		' contributes only the SELECT text and the WHERE keyword. The condition itself is appended
		' by the next two lines.
		ret = ret + ("SELECT * FROM [" & Me.QuerySource & "] WHERE " & firstline)
		' The key condition comes from the base GetWherePrimaryKey. GetPrimaryKeyFields lists the
		' same two columns that this method binds.
		firstline = GetWherePrimaryKey()
		ret = ret + firstline

           ' The same ListDictionary that produced the declaration prefix is also passed for
           ' execution, so the prefix and the bound values come from one source.
           Return MyBase.LoadFromSql(ret, parms, CommandTypeEnum.adCmdText)

	End Function

#End Region

	''' <summary>
	''' Created on first call to ColumnNamesCOM. The same instance is returned on every later call.
	''' </summary>
	Private _columnNamesCom As ProspectDocColumnNames
	Public Function ColumnNamesCOM() As ProspectDocColumnNames
		If _columnNamesCom Is Nothing Then
			_columnNamesCom = New ProspectDocColumnNames()
		End If
		Return _columnNamesCom
	End Function

	''' <summary>
	''' One Field slot per column. Each typed property below passes its slot, together with the
	''' column name, to the base GetField.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Plain holder with a get/set Field pair per column and no logic. Adding a column means adding
	''' a slot here and using it in the matching typed property.
	''' </summary>
	Private Class MyFields
		Public Property NumPpt_ppd() As Field
			Get 
				Return _NumPpt_ppd
			End Get
			Set(ByVal Value As Field)
			    _NumPpt_ppd = Value
			End Set
		End Property
		Private _NumPpt_ppd As Field
		Public Property Tipo_ppd() As Field
			Get 
				Return _Tipo_ppd
			End Get
			Set(ByVal Value As Field)
			    _Tipo_ppd = Value
			End Set
		End Property
		Private _Tipo_ppd As Field
		Public Property Registro_ppd() As Field
			Get 
				Return _Registro_ppd
			End Get
			Set(ByVal Value As Field)
			    _Registro_ppd = Value
			End Set
		End Property
		Private _Registro_ppd As Field
		Public Property OrgaoEmissor_ppd() As Field
			Get 
				Return _OrgaoEmissor_ppd
			End Get
			Set(ByVal Value As Field)
			    _OrgaoEmissor_ppd = Value
			End Set
		End Property
		Private _OrgaoEmissor_ppd As Field
		Public Property CodNacao_ppd() As Field
			Get 
				Return _CodNacao_ppd
			End Get
			Set(ByVal Value As Field)
			    _CodNacao_ppd = Value
			End Set
		End Property
		Private _CodNacao_ppd As Field
		Public Property UfDoc_ppd() As Field
			Get 
				Return _UfDoc_ppd
			End Get
			Set(ByVal Value As Field)
			    _UfDoc_ppd = Value
			End Set
		End Property
		Private _UfDoc_ppd As Field
		Public Property DataDoc_ppd() As Field
			Get 
				Return _DataDoc_ppd
			End Get
			Set(ByVal Value As Field)
			    _DataDoc_ppd = Value
			End Set
		End Property
		Private _DataDoc_ppd As Field
		Public Property DataValidade_ppd() As Field
			Get 
				Return _DataValidade_ppd
			End Get
			Set(ByVal Value As Field)
			    _DataValidade_ppd = Value
			End Set
		End Property
		Private _DataValidade_ppd As Field
		Public Property DataAlt_ppd() As Field
			Get 
				Return _DataAlt_ppd
			End Get
			Set(ByVal Value As Field)
			    _DataAlt_ppd = Value
			End Set
		End Property
		Private _DataAlt_ppd As Field
		Public Property UsrAlt_ppd() As Field
			Get 
				Return _UsrAlt_ppd
			End Get
			Set(ByVal Value As Field)
			    _UsrAlt_ppd = Value
			End Set
		End Property
		Private _UsrAlt_ppd As Field

	End Class

#Region "Parameters"
	''' <summary>
	''' Each property returns a parameter built by CriaADODBAParameter from "@" plus the column
	''' name, a SqlDbType and a size. The size is 0 for the Int, TinyInt and DateTime columns and
	''' the VarChar length otherwise. GetInsertCommand and AddJoinCondition recover column names by
	''' stripping "@" from these names, so each name must stay equal to "@" plus its column name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class Parameters 
	
		''' <summary>
		''' Read by LoadByPrimaryKey, CreateParameters, GetDeleteCommand and the where, aggregate
		''' and join tear-offs. Its type and size affect all of those statements at once.
		''' </summary>
		Public Shared ReadOnly Property NumPpt_ppd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPpt_ppd", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_ppd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_ppd", SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' VarChar of length 25. The other text parameters use lengths 20, 5, 5 and 8, in the same
		''' pattern.
		''' </summary>
		Public Shared ReadOnly Property Registro_ppd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Registro_ppd", SqlDbType.VarChar, 25)
			End Get
		End Property

		Public Shared ReadOnly Property OrgaoEmissor_ppd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@OrgaoEmissor_ppd", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property CodNacao_ppd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodNacao_ppd", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property UfDoc_ppd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UfDoc_ppd", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property DataDoc_ppd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataDoc_ppd", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataValidade_ppd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataValidade_ppd", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_ppd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_ppd", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_ppd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ppd", SqlDbType.VarChar, 8)
			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' String constants used by the where and aggregate tear-offs to name the column a parameter
	''' applies to. Each value must match the column name used in the typed properties and in
	''' Parameters.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class ColumnNames
	
		Public Const NumPpt_ppd As String = "NumPpt_ppd"
		Public Const Tipo_ppd As String = "Tipo_ppd"
		Public Const Registro_ppd As String = "Registro_ppd"
		Public Const OrgaoEmissor_ppd As String = "OrgaoEmissor_ppd"
		Public Const CodNacao_ppd As String = "CodNacao_ppd"
		Public Const UfDoc_ppd As String = "UfDoc_ppd"
		Public Const DataDoc_ppd As String = "DataDoc_ppd"
		Public Const DataValidade_ppd As String = "DataValidade_ppd"
		Public Const DataAlt_ppd As String = "DataAlt_ppd"
		Public Const UsrAlt_ppd As String = "UsrAlt_ppd"

	End Class

	''' <summary>
	''' ComClass exposes this type to COM, while the other nested types are marked
	''' ComVisible(False). It returns the same column names as ColumnNames, but as instance
	''' properties, because a COM client cannot read Const members. Instances come from
	''' ColumnNamesCOM.
	''' </summary>
	<Global.Microsoft.VisualBasic.ComClass()> _
Public class ProspectDocColumnNames

		Public ReadOnly Property NumPpt_ppd() As String
			Get
				Return "NumPpt_ppd"	        
			End Get
		End Property
		
		Public ReadOnly Property Tipo_ppd() As String
			Get
				Return "Tipo_ppd"	        
			End Get
		End Property
		
		Public ReadOnly Property Registro_ppd() As String
			Get
				Return "Registro_ppd"	        
			End Get
		End Property
		
		Public ReadOnly Property OrgaoEmissor_ppd() As String
			Get
				Return "OrgaoEmissor_ppd"	        
			End Get
		End Property
		
		Public ReadOnly Property CodNacao_ppd() As String
			Get
				Return "CodNacao_ppd"	        
			End Get
		End Property
		
		Public ReadOnly Property UfDoc_ppd() As String
			Get
				Return "UfDoc_ppd"	        
			End Get
		End Property
		
		Public ReadOnly Property DataDoc_ppd() As String
			Get
				Return "DataDoc_ppd"	        
			End Get
		End Property
		
		Public ReadOnly Property DataValidade_ppd() As String
			Get
				Return "DataValidade_ppd"	        
			End Get
		End Property
		
		Public ReadOnly Property DataAlt_ppd() As String
			Get
				Return "DataAlt_ppd"	        
			End Get
		End Property
		
		Public ReadOnly Property UsrAlt_ppd() As String
			Get
				Return "UsrAlt_ppd"	        
			End Get
		End Property
		

	End Class

#End Region	

	''' <summary>
	''' Each typed property resolves the column through GetField, using the cached slot in fields
	''' and the column name, then reads or writes through the base helper for its type (GetInteger,
	''' SetInteger and so on). How a null column reads through these getters is decided by the base
	''' helpers.
	''' </summary>
	Public Overridable Property NumPpt_ppd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPpt_ppd, "NumPpt_ppd"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumPpt_ppd, "NumPpt_ppd"), Value)
		End Set
	End Property

	Public Overridable Property Tipo_ppd As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Tipo_ppd, "Tipo_ppd"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Tipo_ppd, "Tipo_ppd"), Value)
		End Set
	End Property

	Public Overridable Property Registro_ppd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Registro_ppd, "Registro_ppd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Registro_ppd, "Registro_ppd"), Value)
		End Set
	End Property

	Public Overridable Property OrgaoEmissor_ppd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.OrgaoEmissor_ppd, "OrgaoEmissor_ppd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.OrgaoEmissor_ppd, "OrgaoEmissor_ppd"), Value)
		End Set
	End Property

	Public Overridable Property CodNacao_ppd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodNacao_ppd, "CodNacao_ppd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodNacao_ppd, "CodNacao_ppd"), Value)
		End Set
	End Property

	Public Overridable Property UfDoc_ppd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UfDoc_ppd, "UfDoc_ppd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UfDoc_ppd, "UfDoc_ppd"), Value)
		End Set
	End Property

	Public Overridable Property DataDoc_ppd As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataDoc_ppd, "DataDoc_ppd"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataDoc_ppd, "DataDoc_ppd"), Value)
		End Set
	End Property

	Public Overridable Property DataValidade_ppd As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataValidade_ppd, "DataValidade_ppd"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataValidade_ppd, "DataValidade_ppd"), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_ppd As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_ppd, "DataAlt_ppd"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_ppd, "DataAlt_ppd"), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_ppd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_ppd, "UsrAlt_ppd"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_ppd, "UsrAlt_ppd"), Value)
		End Set
	End Property


	''' <summary>
	''' String form of each column. A read returns String.Empty when the column is null, otherwise
	''' the base helper's text form of the value. A write of an empty string sets the column null;
	''' any other text is converted by the base SetXAsString helper and assigned through the typed
	''' property.
	''' </summary>
	Public Overridable Property s_NumPpt_ppd As String
		Get
			' The null check happens before GetField is reached, so a null column never goes
			' through the typed conversion helpers on read.
			If IsColumnNull("NumPpt_ppd") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPpt_ppd, "NumPpt_ppd"))
			End If
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' also nulls the column. For example, s_NumPpt_ppd = "" nulls the column, while
			' s_NumPpt_ppd = "42" is converted and assigned through NumPpt_ppd.
			If String.Empty = value Then
				MyBase.SetColumnNull("NumPpt_ppd")
			Else
				' The assignment goes through the typed property, so string writes take the same
				' GetField path as typed writes.
				NumPpt_ppd = MyBase.SetIntegerAsString(value)				
			End If
		End Set
	End Property
	
	Public Overridable Property s_Tipo_ppd As String
		Get
			If IsColumnNull("Tipo_ppd") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_ppd, "Tipo_ppd"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Tipo_ppd")
			Else
				Tipo_ppd = MyBase.SetByteAsString(value)				
			End If
		End Set
	End Property
	
	Public Overridable Property s_Registro_ppd As String
		Get
			If IsColumnNull("Registro_ppd") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Registro_ppd, "Registro_ppd"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Registro_ppd")
			Else
				Registro_ppd = MyBase.SetStringAsString(value)				
			End If
		End Set
	End Property
	
	Public Overridable Property s_OrgaoEmissor_ppd As String
		Get
			If IsColumnNull("OrgaoEmissor_ppd") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.OrgaoEmissor_ppd, "OrgaoEmissor_ppd"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("OrgaoEmissor_ppd")
			Else
				OrgaoEmissor_ppd = MyBase.SetStringAsString(value)				
			End If
		End Set
	End Property
	
	Public Overridable Property s_CodNacao_ppd As String
		Get
			If IsColumnNull("CodNacao_ppd") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodNacao_ppd, "CodNacao_ppd"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CodNacao_ppd")
			Else
				CodNacao_ppd = MyBase.SetStringAsString(value)				
			End If
		End Set
	End Property
	
	Public Overridable Property s_UfDoc_ppd As String
		Get
			If IsColumnNull("UfDoc_ppd") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UfDoc_ppd, "UfDoc_ppd"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("UfDoc_ppd")
			Else
				UfDoc_ppd = MyBase.SetStringAsString(value)				
			End If
		End Set
	End Property
	
	Public Overridable Property s_DataDoc_ppd As String
		Get
			If IsColumnNull("DataDoc_ppd") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataDoc_ppd, "DataDoc_ppd"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DataDoc_ppd")
			Else
				DataDoc_ppd = MyBase.SetDateTimeAsString(value)				
			End If
		End Set
	End Property
	
	Public Overridable Property s_DataValidade_ppd As String
		Get
			If IsColumnNull("DataValidade_ppd") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataValidade_ppd, "DataValidade_ppd"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DataValidade_ppd")
			Else
				DataValidade_ppd = MyBase.SetDateTimeAsString(value)				
			End If
		End Set
	End Property
	
	Public Overridable Property s_DataAlt_ppd As String
		Get
			If IsColumnNull("DataAlt_ppd") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_ppd, "DataAlt_ppd"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DataAlt_ppd")
			Else
				DataAlt_ppd = MyBase.SetDateTimeAsString(value)				
			End If
		End Set
	End Property
	
	Public Overridable Property s_UsrAlt_ppd As String
		Get
			If IsColumnNull("UsrAlt_ppd") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_ppd, "UsrAlt_ppd"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("UsrAlt_ppd")
			Else
				UsrAlt_ppd = MyBase.SetStringAsString(value)				
			End If
		End Set
	End Property
	

	Private _whereClause As WhereClause = Nothing 
	Public ReadOnly Property Where() As WhereClause 
		Get
			' Created once, bound to this entity. Because the same WhereClause is kept, its cached
			' where parameters persist across reads until WhereClauseReset is called.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get 
	End Property 

	Private _aggregateClause As AggregateClause = Nothing 
	Public ReadOnly Property Aggregate() As AggregateClause 
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get 
	End Property 

	Protected Overrides Function GetInsertCommand() As Command
	
		' A new command is built on each call, with the same parameter set that GetUpdateCommand
		' uses.
		Dim cmd As Command = New CommandClass()
		Dim sqlParameters As New System.Text.StringBuilder()
		Dim sqlValues As New System.Text.StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' Walks the parameters in the order CreateParameters appended them. The placeholders are
		' positional "?" markers, so the column list and the values must come out in the same
		' order as the parameters.
		For Each p As UAUADODB.Parameter in cmd.Parameters
			sqlParameters.Append("[")
			' The column name is taken from the parameter name by removing "@". For example,
			' "@UfDoc_ppd" becomes "[UfDoc_ppd],".
			sqlParameters.Append(p.Name.Replace("@",""))
			sqlParameters.Append("],")
			sqlValues.Append("?,")
		Next 
		' ToString(0, Length - 1) drops the trailing comma of each list. With the ten parameters
		' this yields INSERT INTO [ProspectDoc] with ten bracketed columns and VALUES with ten "?"
		' markers.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlParameters.ToString(0, sqlParameters.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1 ))
		Return (cmd)
	
	End Function

	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The base GetSQLUpdate builds the UPDATE text from the full parameter collection, so any
		' parameter added in CreateParameters also appears in the update.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		Return (cmd)
	
	End Function

	''' <summary>
	''' Binds only the two key parameters. The statement is a declaration prefix built from those
	''' parameters, followed by DELETE and the base key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim sqlExcuteStatementBuilder As New System.Text.StringBuilder()

		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_ProspectDoc.Parameters.NumPpt_ppd)
		cmd.Parameters.Append(_ProspectDoc.Parameters.Tipo_ppd)
		' The prefix is generated from the parameters already appended on the two lines above, so
		' those appends must run before this line.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The DELETE text is appended after the declaration prefix rather than replacing it. The
		' WHERE condition comes from GetWherePrimaryKey, as in LoadByPrimaryKey.
		cmd.CommandText = cmd.CommandText + "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey() 
		Return (cmd)

	End Function

	Private Sub CreateParameters(ByVal cmd As Command)

		' The append order fixes the column order of the INSERT text and the order of parameters
		' seen by GetSQLUpdate. Reordering these lines changes both.
		cmd.Parameters.Append(_ProspectDoc.Parameters.NumPpt_ppd)
		cmd.Parameters.Append(_ProspectDoc.Parameters.Tipo_ppd)
		cmd.Parameters.Append(_ProspectDoc.Parameters.Registro_ppd)
		cmd.Parameters.Append(_ProspectDoc.Parameters.OrgaoEmissor_ppd)
		cmd.Parameters.Append(_ProspectDoc.Parameters.CodNacao_ppd)
		cmd.Parameters.Append(_ProspectDoc.Parameters.UfDoc_ppd)
		cmd.Parameters.Append(_ProspectDoc.Parameters.DataDoc_ppd)
		cmd.Parameters.Append(_ProspectDoc.Parameters.DataValidade_ppd)
		cmd.Parameters.Append(_ProspectDoc.Parameters.DataAlt_ppd)
		cmd.Parameters.Append(_ProspectDoc.Parameters.UsrAlt_ppd)

		
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' These are the same two columns that LoadByPrimaryKey and GetDeleteCommand bind as
		' parameters; keep the three in step if the key changes.
		Return New String() {"NumPpt_ppd","Tipo_ppd"}
	End Function	
	
	''' <summary>
	''' Positions the cursor by walking from the first row, so the cost grows with Index. Index
	''' at or below 0 lands on the first row. Index at or past RowCount moves RowCount - 1 times
	''' and ends on the last row. Example with RowCount = 5: Item(2) makes two moves and reaches
	''' the third row; Item(9) makes four moves and ends on the last row; Item(-1) stays on the
	''' first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' With no rows loaded (RowCount = 0), any Index of 0 or more takes this branch. The loop
		' runs from 0 to -2, which is zero passes, so the only effect is a Rewind.
		If Index >= MyBase.RowCount Then
			Me.Rewind()
			For ctr As Integer = 0 To MyBase.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			For ctr As Integer = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub


	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created on first read and handed to Query.SetJoins at that moment. The query therefore
	''' refers to the same list that JoinDef reads aliases from.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	
	Private Sub ValidaDados(objProspectDocInfo As ProspectDocInfo)	
		Try
			' Only the not-null check runs. The Try/Catch rethrows with Throw, which keeps the
			' original exception and stack for the caller.
			ValidaDadosNotNull(objProspectDocInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(NumPpt_ppd As Integer, Tipo_ppd As Byte)	
		
	End Sub
	Private Sub ValidaDadosNotNull(objProspectDocInfo As ProspectDocInfo)
		' Accumulates the names of required fields that are missing, each followed by a comma. One
		' exception then reports all of them together.
		Dim CampoNulo As String = ""

		Try
			' Registro_ppd is the only field checked, so it is the only field besides the key that
			' AddNew, Insert and Alter refuse when it is Nothing. For example, a Nothing
			' Registro_ppd gives CampoNulo = "Registro_ppd,".
			If objProspectDocInfo.Registro_ppd Is Nothing Then CampoNulo = CampoNulo + "Registro_ppd,"
			

			If CampoNulo <> "" Then
				' Raised only when at least one name was collected. The first argument is an empty
				' string, and the second is the comma-terminated field list.
				Throw New ExceptionValoresInvalidos("", CampoNulo)
			End If

		Catch ex As Exception
			Throw
		End Try 
	End Sub
       ''' <summary>
       ''' Works like an upsert into the loaded rows. After validation, it either positions on a row
       ''' with the same key or appends a new row, then overwrites that row's columns from the info
       ''' object.
       ''' </summary>
       Public Overloads Sub AddNew( objProspectDocInfo As ProspectDocInfo)


           Try

               ' Validation runs before any row is added or moved to. An invalid info object
               ' therefore leaves the record set and its position unchanged.
               ValidaDados(objProspectDocInfo)

               ' With no rows loaded there is nothing to search, so a new row is always added.
               If (MyBase.RowCount <> 0) Then
                   ' FindByPrimaryKey moves the view to the row matching the info's key. EOF
                   ' afterwards means no row matched.
                   MyBase.FindByPrimaryKey(objProspectDocInfo)
                   ' When a matching row is found, no row is added, and the copies below overwrite
                   ' that existing row.
                   If (MyBase.DefaultView.EOF) Then
                       MyBase.AddNew()
                   End If
               Else
                   MyBase.AddNew()
               End If
               
               ' The key and Registro_ppd are copied unconditionally. Validation has already
               ' guaranteed that Registro_ppd is not Nothing.
               Me.NumPpt_ppd = objProspectDocInfo.NumPpt_ppd
               Me.Tipo_ppd = objProspectDocInfo.Tipo_ppd
               Me.Registro_ppd = objProspectDocInfo.Registro_ppd
               
               
               ' Each optional column follows the info's null flag rather than its value. A null
               ' in the info becomes a null column instead of a default value. The column name
               ' passed to SetColumnNull comes from the info's ColumnNames.
               If objProspectDocInfo.IsColumnNull(objProspectDocInfo.ColumnNames().OrgaoEmissor_ppd) Then MyBase.SetColumnNull(objProspectDocInfo.ColumnNames().OrgaoEmissor_ppd) Else Me.OrgaoEmissor_ppd = objProspectDocInfo.OrgaoEmissor_ppd
               
               If objProspectDocInfo.IsColumnNull(objProspectDocInfo.ColumnNames().CodNacao_ppd) Then MyBase.SetColumnNull(objProspectDocInfo.ColumnNames().CodNacao_ppd) Else Me.CodNacao_ppd = objProspectDocInfo.CodNacao_ppd
               
               If objProspectDocInfo.IsColumnNull(objProspectDocInfo.ColumnNames().UfDoc_ppd) Then MyBase.SetColumnNull(objProspectDocInfo.ColumnNames().UfDoc_ppd) Else Me.UfDoc_ppd = objProspectDocInfo.UfDoc_ppd
               
               If objProspectDocInfo.IsColumnNull(objProspectDocInfo.ColumnNames().DataDoc_ppd) Then MyBase.SetColumnNull(objProspectDocInfo.ColumnNames().DataDoc_ppd) Else Me.DataDoc_ppd = objProspectDocInfo.DataDoc_ppd
               
               If objProspectDocInfo.IsColumnNull(objProspectDocInfo.ColumnNames().DataValidade_ppd) Then MyBase.SetColumnNull(objProspectDocInfo.ColumnNames().DataValidade_ppd) Else Me.DataValidade_ppd = objProspectDocInfo.DataValidade_ppd
               
               If objProspectDocInfo.IsColumnNull(objProspectDocInfo.ColumnNames().DataAlt_ppd) Then MyBase.SetColumnNull(objProspectDocInfo.ColumnNames().DataAlt_ppd) Else Me.DataAlt_ppd = objProspectDocInfo.DataAlt_ppd
               
               ' This is the last of the optional columns. GetInfoData applies the same null rule
               ' in the other direction, so a round trip through both keeps nulls as nulls.
               If objProspectDocInfo.IsColumnNull(objProspectDocInfo.ColumnNames().UsrAlt_ppd) Then MyBase.SetColumnNull(objProspectDocInfo.ColumnNames().UsrAlt_ppd) Else Me.UsrAlt_ppd = objProspectDocInfo.UsrAlt_ppd
               
               
           Catch ex As Exception
               Throw
           End Try

       End Sub
	
	Public Sub Insert( objProspectDocInfo As ProspectDocInfo)

		Try
			' Validates before the base insert, so an info object with a Nothing Registro_ppd
			' throws ExceptionValoresInvalidos and the base Insert is not reached.
			ValidaDados(objProspectDocInfo)

			MyBase.Insert(objProspectDocInfo)
		
		Catch ex As Exception
			Throw
		End Try

	End Sub
	
	Public Sub Alter( objProspectDocInfo As ProspectDocInfo)

		Try
			' Same validation as Insert, applied before the base Alter receives the info object.
			ValidaDados(objProspectDocInfo)

			MyBase.Alter(objProspectDocInfo)
		
		Catch ex As Exception
			Throw
		End Try

	End Sub
	
	Public Sub Delete( NumPpt_ppd As Integer, Tipo_ppd As Byte)	
		
		Try
			ValidaDELETE(NumPpt_ppd, Tipo_ppd)
			' Only the two key fields are set on the new info object, which is all the info-based
			' Delete overload reads here.
			Dim obj As New ProspectDocInfo()
			obj.NumPpt_ppd = NumPpt_ppd
			obj.Tipo_ppd = Tipo_ppd


			' Forwards to the overload below, so deleting by key and deleting by info object
			' follow the same path.
			Delete(obj)	
	
		Catch ex As Exception
			Throw
		End Try	
	End Sub
	
	
	Public Sub Delete( objProspectDocInfo As ProspectDocInfo)	

	    Dim objProspectDoc As ProspectDoc = New ProspectDoc()
		Try
			ValidaDELETE(objProspectDocInfo.NumPpt_ppd, objProspectDocInfo.Tipo_ppd)
			

			' The base delete runs first. The block that follows only adjusts the rows already
			' loaded in this entity.
			MyBase.Delete(objProspectDocInfo)
               ' When no rows are loaded, there is no local copy to remove.
               If (MyBase.RowCount <> 0) Then
                   ' Saves the position and filter before FindByPrimaryKey moves the cursor.
                   ' RestaurarPosicaoFiltro after the block puts them back, so callers keep their
                   ' place in the record set.
                   MyBase.ArmazenarPosicaoEFiltro()
                   Dim objFoundProspectDocInfo As ProspectDocInfo = New ProspectDocInfo()
                   objFoundProspectDocInfo.NumPpt_ppd = objProspectDocInfo.NumPpt_ppd
                   objFoundProspectDocInfo.Tipo_ppd = objProspectDocInfo.Tipo_ppd
                   ' The search uses a fresh info object holding only the key values.
                   MyBase.FindByPrimaryKey(objFoundProspectDocInfo)
                   If (Not MyBase.DefaultView.EOF) Then
                       ' Removes only the row the view is positioned on, which is the row just
                       ' found, then calls AcceptChanges for that same current record.
                       MyBase.DefaultView.Delete(AffectEnum.adAffectCurrent)
                       Me.AcceptChanges(AffectEnum.adAffectCurrent)
                   End If
                   ' Runs whether or not a row was found, so the saved position and filter are
                   ' restored in both cases.
                   MyBase.RestaurarPosicaoFiltro()
               End If
		Catch ex As Exception
			Throw
		End Try	
	End Sub
	

       Public Function GetInfoData() As ProspectDocInfo

           ' The info object is created before the row check, so the method never returns Nothing.
           Dim obj As ProspectDocInfo = New ProspectDocInfo()

           ' The block is skipped when EOF or BOF is set, that is, when there is no
           ' current row. Then an info object with no values copied is returned.
           If ((Not MyBase.DefaultView.EOF) AndAlso (Not MyBase.DefaultView.BOF)) Then
               
               ' The key columns and Registro_ppd are copied without a null check, the same
               ' columns AddNew(info) copies unconditionally.
               obj.NumPpt_ppd = Me.NumPpt_ppd
               obj.Tipo_ppd = Me.Tipo_ppd
               obj.Registro_ppd = Me.Registro_ppd
               
               
               ' Optional columns are copied only when they are not null. When a column is null,
               ' the info's property is left as a new ProspectDocInfo has it.
               If Not IsColumnNull("OrgaoEmissor_ppd") Then
               obj.OrgaoEmissor_ppd = Me.OrgaoEmissor_ppd
               End If

               If Not IsColumnNull("CodNacao_ppd") Then
               obj.CodNacao_ppd = Me.CodNacao_ppd
               End If

               If Not IsColumnNull("UfDoc_ppd") Then
               obj.UfDoc_ppd = Me.UfDoc_ppd
               End If

               If Not IsColumnNull("DataDoc_ppd") Then
               obj.DataDoc_ppd = Me.DataDoc_ppd
               End If

               If Not IsColumnNull("DataValidade_ppd") Then
               obj.DataValidade_ppd = Me.DataValidade_ppd
               End If

               If Not IsColumnNull("DataAlt_ppd") Then
               obj.DataAlt_ppd = Me.DataAlt_ppd
               End If

               If Not IsColumnNull("UsrAlt_ppd") Then
               obj.UsrAlt_ppd = Me.UsrAlt_ppd
               End If
               
               
           End If

           Return obj

       End Function

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

		''' <summary>
		''' Holds the entity whose Query receives the registered conditions. The tear-off reaches
		''' this field through its reference to the clause.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The tear-off is created once per clause. It has no cache of its own.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"

		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		

			Public ReadOnly Property NumPpt_ppd() As WhereParameter
				Get
					' Every read of a tear-off property creates a new equality parameter. Reading
					' Where.TearOff.NumPpt_ppd twice therefore adds two separate conditions on
					' that column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPpt_ppd, Parameters.NumPpt_ppd, WhereParameter.Operand.Equal)
					' Registers the condition under the entity's QuerySource, so it is tied to
					' this table.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_ppd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_ppd, Parameters.Tipo_ppd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Registro_ppd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Registro_ppd, Parameters.Registro_ppd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OrgaoEmissor_ppd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.OrgaoEmissor_ppd, Parameters.OrgaoEmissor_ppd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodNacao_ppd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodNacao_ppd, Parameters.CodNacao_ppd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UfDoc_ppd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UfDoc_ppd, Parameters.UfDoc_ppd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataDoc_ppd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataDoc_ppd, Parameters.DataDoc_ppd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataValidade_ppd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataValidade_ppd, Parameters.DataValidade_ppd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_ppd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_ppd, Parameters.DataAlt_ppd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_ppd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_ppd, Parameters.UsrAlt_ppd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		Public ReadOnly Property NumPpt_ppd() As WhereParameter 
			Get
				' The first read creates and registers the parameter through TearOff. Later reads
				' return the same object without adding another condition, until WhereClauseReset
				' clears the cache.
				If _NumPpt_ppd_W Is Nothing Then
					_NumPpt_ppd_W = TearOff.NumPpt_ppd
				End If
				Return _NumPpt_ppd_W
			End Get
		End Property

		Public ReadOnly Property Tipo_ppd() As WhereParameter 
			Get
				If _Tipo_ppd_W Is Nothing Then
					_Tipo_ppd_W = TearOff.Tipo_ppd
				End If
				Return _Tipo_ppd_W
			End Get
		End Property

		Public ReadOnly Property Registro_ppd() As WhereParameter 
			Get
				If _Registro_ppd_W Is Nothing Then
					_Registro_ppd_W = TearOff.Registro_ppd
				End If
				Return _Registro_ppd_W
			End Get
		End Property

		Public ReadOnly Property OrgaoEmissor_ppd() As WhereParameter 
			Get
				If _OrgaoEmissor_ppd_W Is Nothing Then
					_OrgaoEmissor_ppd_W = TearOff.OrgaoEmissor_ppd
				End If
				Return _OrgaoEmissor_ppd_W
			End Get
		End Property

		Public ReadOnly Property CodNacao_ppd() As WhereParameter 
			Get
				If _CodNacao_ppd_W Is Nothing Then
					_CodNacao_ppd_W = TearOff.CodNacao_ppd
				End If
				Return _CodNacao_ppd_W
			End Get
		End Property

		Public ReadOnly Property UfDoc_ppd() As WhereParameter 
			Get
				If _UfDoc_ppd_W Is Nothing Then
					_UfDoc_ppd_W = TearOff.UfDoc_ppd
				End If
				Return _UfDoc_ppd_W
			End Get
		End Property

		Public ReadOnly Property DataDoc_ppd() As WhereParameter 
			Get
				If _DataDoc_ppd_W Is Nothing Then
					_DataDoc_ppd_W = TearOff.DataDoc_ppd
				End If
				Return _DataDoc_ppd_W
			End Get
		End Property

		Public ReadOnly Property DataValidade_ppd() As WhereParameter 
			Get
				If _DataValidade_ppd_W Is Nothing Then
					_DataValidade_ppd_W = TearOff.DataValidade_ppd
				End If
				Return _DataValidade_ppd_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_ppd() As WhereParameter 
			Get
				If _DataAlt_ppd_W Is Nothing Then
					_DataAlt_ppd_W = TearOff.DataAlt_ppd
				End If
				Return _DataAlt_ppd_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_ppd() As WhereParameter 
			Get
				If _UsrAlt_ppd_W Is Nothing Then
					_UsrAlt_ppd_W = TearOff.UsrAlt_ppd
				End If
				Return _UsrAlt_ppd_W
			End Get
		End Property

		Private _NumPpt_ppd_W As WhereParameter = Nothing
		Private _Tipo_ppd_W As WhereParameter = Nothing
		Private _Registro_ppd_W As WhereParameter = Nothing
		Private _OrgaoEmissor_ppd_W As WhereParameter = Nothing
		Private _CodNacao_ppd_W As WhereParameter = Nothing
		Private _UfDoc_ppd_W As WhereParameter = Nothing
		Private _DataDoc_ppd_W As WhereParameter = Nothing
		Private _DataValidade_ppd_W As WhereParameter = Nothing
		Private _DataAlt_ppd_W As WhereParameter = Nothing
		Private _UsrAlt_ppd_W As WhereParameter = Nothing

		Public Sub WhereClauseReset()

		' The cached parameters and the query's registered conditions are cleared together.
		' Clearing only the caches would leave the old conditions in Query; flushing only Query
		' would make later reads return parameters that are no longer registered.
		_NumPpt_ppd_W = Nothing
		_Tipo_ppd_W = Nothing
		_Registro_ppd_W = Nothing
		_OrgaoEmissor_ppd_W = Nothing
		_CodNacao_ppd_W = Nothing
		_UfDoc_ppd_W = Nothing
		_DataDoc_ppd_W = Nothing
		_DataValidade_ppd_W = Nothing
		_DataAlt_ppd_W = Nothing
		_UsrAlt_ppd_W = Nothing
			' After the flush, the next read of any column property creates and registers a fresh
			' parameter.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

		''' <summary>
		''' Same structure as WhereClause. Aggregates are added through AddAggregateParameter, which
		''' takes no table name.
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
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
		
			Public ReadOnly Property NumPpt_ppd() As AggregateParameter
				Get
					' Each read creates a new aggregate parameter for the column and adds it to
					' the query, so repeated tear-off reads add repeated aggregates.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPpt_ppd, Parameters.NumPpt_ppd)
					' Adds to the entity's Query. AggregateClauseReset flushes all aggregates
					' there.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_ppd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_ppd, Parameters.Tipo_ppd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Registro_ppd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Registro_ppd, Parameters.Registro_ppd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OrgaoEmissor_ppd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OrgaoEmissor_ppd, Parameters.OrgaoEmissor_ppd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodNacao_ppd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodNacao_ppd, Parameters.CodNacao_ppd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UfDoc_ppd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UfDoc_ppd, Parameters.UfDoc_ppd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataDoc_ppd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataDoc_ppd, Parameters.DataDoc_ppd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataValidade_ppd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataValidade_ppd, Parameters.DataValidade_ppd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_ppd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_ppd, Parameters.DataAlt_ppd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_ppd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_ppd, Parameters.UsrAlt_ppd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property NumPpt_ppd() As AggregateParameter 
			Get
				' The cached property adds the aggregate only on first read. Later reads return
				' the same parameter until AggregateClauseReset.
				If _NumPpt_ppd_W Is Nothing Then
					_NumPpt_ppd_W = TearOff.NumPpt_ppd
				End If
				Return _NumPpt_ppd_W
			End Get
		End Property

		Public ReadOnly Property Tipo_ppd() As AggregateParameter 
			Get
				If _Tipo_ppd_W Is Nothing Then
					_Tipo_ppd_W = TearOff.Tipo_ppd
				End If
				Return _Tipo_ppd_W
			End Get
		End Property

		Public ReadOnly Property Registro_ppd() As AggregateParameter 
			Get
				If _Registro_ppd_W Is Nothing Then
					_Registro_ppd_W = TearOff.Registro_ppd
				End If
				Return _Registro_ppd_W
			End Get
		End Property

		Public ReadOnly Property OrgaoEmissor_ppd() As AggregateParameter 
			Get
				If _OrgaoEmissor_ppd_W Is Nothing Then
					_OrgaoEmissor_ppd_W = TearOff.OrgaoEmissor_ppd
				End If
				Return _OrgaoEmissor_ppd_W
			End Get
		End Property

		Public ReadOnly Property CodNacao_ppd() As AggregateParameter 
			Get
				If _CodNacao_ppd_W Is Nothing Then
					_CodNacao_ppd_W = TearOff.CodNacao_ppd
				End If
				Return _CodNacao_ppd_W
			End Get
		End Property

		Public ReadOnly Property UfDoc_ppd() As AggregateParameter 
			Get
				If _UfDoc_ppd_W Is Nothing Then
					_UfDoc_ppd_W = TearOff.UfDoc_ppd
				End If
				Return _UfDoc_ppd_W
			End Get
		End Property

		Public ReadOnly Property DataDoc_ppd() As AggregateParameter 
			Get
				If _DataDoc_ppd_W Is Nothing Then
					_DataDoc_ppd_W = TearOff.DataDoc_ppd
				End If
				Return _DataDoc_ppd_W
			End Get
		End Property

		Public ReadOnly Property DataValidade_ppd() As AggregateParameter 
			Get
				If _DataValidade_ppd_W Is Nothing Then
					_DataValidade_ppd_W = TearOff.DataValidade_ppd
				End If
				Return _DataValidade_ppd_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_ppd() As AggregateParameter 
			Get
				If _DataAlt_ppd_W Is Nothing Then
					_DataAlt_ppd_W = TearOff.DataAlt_ppd
				End If
				Return _DataAlt_ppd_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_ppd() As AggregateParameter 
			Get
				If _UsrAlt_ppd_W Is Nothing Then
					_UsrAlt_ppd_W = TearOff.UsrAlt_ppd
				End If
				Return _UsrAlt_ppd_W
			End Get
		End Property

		Private _NumPpt_ppd_W As AggregateParameter = Nothing
		Private _Tipo_ppd_W As AggregateParameter = Nothing
		Private _Registro_ppd_W As AggregateParameter = Nothing
		Private _OrgaoEmissor_ppd_W As AggregateParameter = Nothing
		Private _CodNacao_ppd_W As AggregateParameter = Nothing
		Private _UfDoc_ppd_W As AggregateParameter = Nothing
		Private _DataDoc_ppd_W As AggregateParameter = Nothing
		Private _DataValidade_ppd_W As AggregateParameter = Nothing
		Private _DataAlt_ppd_W As AggregateParameter = Nothing
		Private _UsrAlt_ppd_W As AggregateParameter = Nothing

		Public Sub AggregateClauseReset()

		' The caches and Query's aggregate list are cleared together, for the same reason as
		' WhereClauseReset.
		_NumPpt_ppd_W = Nothing
		_Tipo_ppd_W = Nothing
		_Registro_ppd_W = Nothing
		_OrgaoEmissor_ppd_W = Nothing
		_CodNacao_ppd_W = Nothing
		_UfDoc_ppd_W = Nothing
		_DataDoc_ppd_W = Nothing
		_DataValidade_ppd_W = Nothing
		_DataAlt_ppd_W = Nothing
		_UsrAlt_ppd_W = Nothing
			' After this call, the next read of a column property creates and adds a new
			' aggregate.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

#Region "JoinClause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause 

		''' <summary>
		''' Wraps one JoinParameter taken from JoinsProxy. All conditions and result columns go into
		''' that parameter.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off shares this clause's JoinParameter, so conditions it creates
					' land in the same JoinConditions dictionary.
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property


		Public Overloads Sub AddResultColumn(Byval ColumnName as string)
			' Forwards to the JoinParameter, which keeps the list of result columns taken from the
			' joined table.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Overloads Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		Protected Overloads Sub ClearJoinConditions()
			' Clears the parameter's dictionary and this clause's cached conditions together.
			' Otherwise a cached property would return a condition no longer in the dictionary.
			_joinparameter.JoinConditions.Clear()
			_NumPpt_ppd_J = Nothing
			_Tipo_ppd_J = Nothing
			_Registro_ppd_J = Nothing
			_OrgaoEmissor_ppd_J = Nothing
			_CodNacao_ppd_J = Nothing
			_UfDoc_ppd_J = Nothing
			_DataDoc_ppd_J = Nothing
			_DataValidade_ppd_J = Nothing
			_DataAlt_ppd_J = Nothing
			_UsrAlt_ppd_J = Nothing
		End Sub

		Public Overloads Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

			Dim jc As JoinCondition

			Dim columnName As String
			If FromJoinClause Is Nothing Then
				' Without a source clause the column name stays unqualified, for example
				' "Tipo_ppd", which is the same key the tear-off properties use.
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause the name is qualified by that clause's alias. For example,
				' alias D and parameter "@Tipo_ppd" give "[D].[Tipo_ppd]".
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If


			' Get-or-create by column name. An existing condition is returned as it is, so the
			' Operand argument only takes effect when the condition is first created.
			If _joinparameter.JoinConditions.ContainsKey(columnName) Then
				jc = _joinparameter.JoinConditions(columnName)
			Else
				' The new condition is created with the given operand, and the remaining arguments
				' take fixed values.
				jc = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)
			End If

			Return jc
		End Function

		Public ReadOnly Property NumPpt_ppd() As JoinCondition
			Get
				' The first read fetches from the tear-off, which reuses or creates the dictionary
				' entry. Later reads on this JoinClause return the cached condition.
				If _NumPpt_ppd_J Is Nothing Then
					_NumPpt_ppd_J = TearOff.NumPpt_ppd
				End If
				Return _NumPpt_ppd_J
			End Get
		End Property 

		Public ReadOnly Property Tipo_ppd() As JoinCondition
			Get
				If _Tipo_ppd_J Is Nothing Then
					_Tipo_ppd_J = TearOff.Tipo_ppd
				End If
				Return _Tipo_ppd_J
			End Get
		End Property 

		Public ReadOnly Property Registro_ppd() As JoinCondition
			Get
				If _Registro_ppd_J Is Nothing Then
					_Registro_ppd_J = TearOff.Registro_ppd
				End If
				Return _Registro_ppd_J
			End Get
		End Property 

		Public ReadOnly Property OrgaoEmissor_ppd() As JoinCondition
			Get
				If _OrgaoEmissor_ppd_J Is Nothing Then
					_OrgaoEmissor_ppd_J = TearOff.OrgaoEmissor_ppd
				End If
				Return _OrgaoEmissor_ppd_J
			End Get
		End Property 

		Public ReadOnly Property CodNacao_ppd() As JoinCondition
			Get
				If _CodNacao_ppd_J Is Nothing Then
					_CodNacao_ppd_J = TearOff.CodNacao_ppd
				End If
				Return _CodNacao_ppd_J
			End Get
		End Property 

		Public ReadOnly Property UfDoc_ppd() As JoinCondition
			Get
				If _UfDoc_ppd_J Is Nothing Then
					_UfDoc_ppd_J = TearOff.UfDoc_ppd
				End If
				Return _UfDoc_ppd_J
			End Get
		End Property 

		Public ReadOnly Property DataDoc_ppd() As JoinCondition
			Get
				If _DataDoc_ppd_J Is Nothing Then
					_DataDoc_ppd_J = TearOff.DataDoc_ppd
				End If
				Return _DataDoc_ppd_J
			End Get
		End Property 

		Public ReadOnly Property DataValidade_ppd() As JoinCondition
			Get
				If _DataValidade_ppd_J Is Nothing Then
					_DataValidade_ppd_J = TearOff.DataValidade_ppd
				End If
				Return _DataValidade_ppd_J
			End Get
		End Property 

		Public ReadOnly Property DataAlt_ppd() As JoinCondition
			Get
				If _DataAlt_ppd_J Is Nothing Then
					_DataAlt_ppd_J = TearOff.DataAlt_ppd
				End If
				Return _DataAlt_ppd_J
			End Get
		End Property 

		Public ReadOnly Property UsrAlt_ppd() As JoinCondition
			Get
				If _UsrAlt_ppd_J Is Nothing Then
					_UsrAlt_ppd_J = TearOff.UsrAlt_ppd
				End If
				Return _UsrAlt_ppd_J
			End Get
		End Property 


		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumPpt_ppd() As JoinCondition
				Get
				Dim mi As JoinCondition

				' Checks the dictionary before creating, so repeated reads return one shared
				' condition per column instead of adding duplicates as the where tear-off does.
				If _clause.JoinConditions.ContainsKey("NumPpt_ppd") Then
					mi = _clause.JoinConditions("NumPpt_ppd")
				Else
					' The key is the bare column name, so an unqualified AddJoinCondition on the
					' same column finds and reuses this entry. The final argument tags the
					' condition with "ProspectDoc".
					mi = New JoinCondition("NumPpt_ppd", Parameters.NumPpt_ppd, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectDoc")
					_clause.AddJoinCondition(mi)
				End If

				Return mi
				End Get
			End Property

			Public ReadOnly Property Tipo_ppd() As JoinCondition
				Get
				Dim mi As JoinCondition

				If _clause.JoinConditions.ContainsKey("Tipo_ppd") Then
					mi = _clause.JoinConditions("Tipo_ppd")
				Else
					mi = New JoinCondition("Tipo_ppd", Parameters.Tipo_ppd, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectDoc")
					_clause.AddJoinCondition(mi)
				End If

				Return mi
				End Get
			End Property

			Public ReadOnly Property Registro_ppd() As JoinCondition
				Get
				Dim mi As JoinCondition

				If _clause.JoinConditions.ContainsKey("Registro_ppd") Then
					mi = _clause.JoinConditions("Registro_ppd")
				Else
					mi = New JoinCondition("Registro_ppd", Parameters.Registro_ppd, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectDoc")
					_clause.AddJoinCondition(mi)
				End If

				Return mi
				End Get
			End Property

			Public ReadOnly Property OrgaoEmissor_ppd() As JoinCondition
				Get
				Dim mi As JoinCondition

				If _clause.JoinConditions.ContainsKey("OrgaoEmissor_ppd") Then
					mi = _clause.JoinConditions("OrgaoEmissor_ppd")
				Else
					mi = New JoinCondition("OrgaoEmissor_ppd", Parameters.OrgaoEmissor_ppd, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectDoc")
					_clause.AddJoinCondition(mi)
				End If

				Return mi
				End Get
			End Property

			Public ReadOnly Property CodNacao_ppd() As JoinCondition
				Get
				Dim mi As JoinCondition

				If _clause.JoinConditions.ContainsKey("CodNacao_ppd") Then
					mi = _clause.JoinConditions("CodNacao_ppd")
				Else
					mi = New JoinCondition("CodNacao_ppd", Parameters.CodNacao_ppd, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectDoc")
					_clause.AddJoinCondition(mi)
				End If

				Return mi
				End Get
			End Property

			Public ReadOnly Property UfDoc_ppd() As JoinCondition
				Get
				Dim mi As JoinCondition

				If _clause.JoinConditions.ContainsKey("UfDoc_ppd") Then
					mi = _clause.JoinConditions("UfDoc_ppd")
				Else
					mi = New JoinCondition("UfDoc_ppd", Parameters.UfDoc_ppd, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectDoc")
					_clause.AddJoinCondition(mi)
				End If

				Return mi
				End Get
			End Property

			Public ReadOnly Property DataDoc_ppd() As JoinCondition
				Get
				Dim mi As JoinCondition

				If _clause.JoinConditions.ContainsKey("DataDoc_ppd") Then
					mi = _clause.JoinConditions("DataDoc_ppd")
				Else
					mi = New JoinCondition("DataDoc_ppd", Parameters.DataDoc_ppd, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectDoc")
					_clause.AddJoinCondition(mi)
				End If

				Return mi
				End Get
			End Property

			Public ReadOnly Property DataValidade_ppd() As JoinCondition
				Get
				Dim mi As JoinCondition

				If _clause.JoinConditions.ContainsKey("DataValidade_ppd") Then
					mi = _clause.JoinConditions("DataValidade_ppd")
				Else
					mi = New JoinCondition("DataValidade_ppd", Parameters.DataValidade_ppd, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectDoc")
					_clause.AddJoinCondition(mi)
				End If

				Return mi
				End Get
			End Property

			Public ReadOnly Property DataAlt_ppd() As JoinCondition
				Get
				Dim mi As JoinCondition

				If _clause.JoinConditions.ContainsKey("DataAlt_ppd") Then
					mi = _clause.JoinConditions("DataAlt_ppd")
				Else
					mi = New JoinCondition("DataAlt_ppd", Parameters.DataAlt_ppd, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectDoc")
					_clause.AddJoinCondition(mi)
				End If

				Return mi
				End Get
			End Property

			Public ReadOnly Property UsrAlt_ppd() As JoinCondition
				Get
				Dim mi As JoinCondition

				If _clause.JoinConditions.ContainsKey("UsrAlt_ppd") Then
					mi = _clause.JoinConditions("UsrAlt_ppd")
				Else
					mi = New JoinCondition("UsrAlt_ppd", Parameters.UsrAlt_ppd, "", WhereParameter.Operand.Equal, False, Nothing, "ProspectDoc")
					_clause.AddJoinCondition(mi)
				End If

				Return mi
				End Get
			End Property

			Private _clause as JoinParameter
		End Class

		''' <summary>
		''' Per-clause cache of join conditions. Because JoinsProxy builds a new JoinClause on each
		''' lookup, this cache only lasts as long as the JoinClause object that holds it.
		''' </summary>
		Private _NumPpt_ppd_J As JoinCondition = Nothing
		Private _Tipo_ppd_J As JoinCondition = Nothing
		Private _Registro_ppd_J As JoinCondition = Nothing
		Private _OrgaoEmissor_ppd_J As JoinCondition = Nothing
		Private _CodNacao_ppd_J As JoinCondition = Nothing
		Private _UfDoc_ppd_J As JoinCondition = Nothing
		Private _DataDoc_ppd_J As JoinCondition = Nothing
		Private _DataValidade_ppd_J As JoinCondition = Nothing
		Private _DataAlt_ppd_J As JoinCondition = Nothing
		Private _UsrAlt_ppd_J As JoinCondition = Nothing

		''' <summary>
		''' The join definition this clause edits. ClearJoinConditions and AddJoinCondition both
		''' change its JoinConditions.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter 	

		''' <summary>
		''' Looks up a join by its alias. Each read returns a new JoinClause wrapper, so the
		''' wrapper's caches start empty, while the conditions stored in the underlying parameter
		''' stay.
		''' </summary>
		Public Default ReadOnly Property JoinDef(JoinedAlias As string) As JoinClause
			Get
				' An alias that is not in the list yields Nothing instead of an exception, so
				' callers must check the result before using it.
				If MyBase.Contains(JoinedAlias) Then
					' The cast makes this index the base list's default property. Indexing Me
					' would resolve to JoinDef itself.
					Return New JoinClause(DirectCast(Me, ListJoinsParameter)(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
#End Region	

End Class
