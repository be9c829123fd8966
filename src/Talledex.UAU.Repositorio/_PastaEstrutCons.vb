' Maps the PastaEstrutCons table onto a row set held by the base entity. Typed and string
' properties read and write the columns of the current row. LoadAll and LoadByPrimaryKey fill the
' set with SQL built from QuerySource, and the overridden command builders hand the base class its
' INSERT, UPDATE and DELETE text. The entry points that take a PastaEstrutConsInfo validate it
' first: AddNew copies its fields into the current row, while Insert, Alter and Delete pass it on
' to the base class. The nested WhereClause, AggregateClause and JoinClause types register
' conditions on the entity's Query, and the Parameters class supplies the name, SQL type and size
' of each column for both the commands and those conditions.
Option Explicit On
Option Strict On

Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery


Imports System.Runtime.InteropServices

Public MustInherit Class _PastaEstrutCons
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource holds the table name. LoadAll, LoadByPrimaryKey, the INSERT and DELETE
		' builders and the where-parameter registration all read it, so it is set here, before any
		' of them can run.
		Me.QuerySource = "PastaEstrutCons"
	End Sub

	'=================================================================
	'  Public Overrides Sub AddNew()
	'=================================================================
	Public Overrides Sub AddNew()
		MyBase.AddNew()
		
	End Sub
	 
			

	' ---------------------------------------------------------------------
	' LoadAll
	' ---------------------------------------------------------------------
	Function LoadAll() As Boolean
		
		' The statement has no placeholders, so no parameter list is passed and every row of the
		' table is loaded.
		Dim parameters As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

	End Function
	

	' ---------------------------------------------------------------------
	' LoadByPrimaryKey
	' ---------------------------------------------------------------------
	Public Overridable Function LoadByPrimaryKey(ByVal IntExtEstrut_pec As Byte, ByVal IntExtPasta_pec As Byte, ByVal NumEtc_pec As Integer, ByVal NumPasta_pec As Integer, ByVal TipoPasta_pec As Byte) As Boolean

		' Builds a five-entry parameter list holding only the key columns. It is added in the
		' order NumPasta, TipoPasta, NumEtc, IntExtEstrut, IntExtPasta, not in the argument order
		' of this method. The list goes to LoadFromSql together with the SQL text.
		Dim parameters As ListDictionary = New ListDictionary
		Dim whereClauseL As String = ""

		parameters.Add(_PastaEstrutCons.Parameters.NumPasta_pec, NumPasta_pec)
		parameters.Add(_PastaEstrutCons.Parameters.TipoPasta_pec, TipoPasta_pec)
		parameters.Add(_PastaEstrutCons.Parameters.NumEtc_pec, NumEtc_pec)
		parameters.Add(_PastaEstrutCons.Parameters.IntExtEstrut_pec, IntExtEstrut_pec)
		parameters.Add(_PastaEstrutCons.Parameters.IntExtPasta_pec, IntExtPasta_pec)

		' The SQL starts with whatever UAUADODBUtil.CriaDeclaracaoParametros returns for these
		' parameters; the SELECT is appended after it.
		Dim innerSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' whereClauseL is still an empty string when this text is built, so the statement ends
		' right after "WHERE " and a new line at this point.
		innerSQL += "SELECT *" & vbNewLine _
		+ "FROM [" & Me.QuerySource & "]" & vbNewLine _
		+ "WHERE " & vbNewLine _
		+ whereClauseL


		' The key condition comes from the base GetWherePrimaryKey and is appended only in the
		' LoadFromSql call below. Moving this assignment above the concatenation without dropping
		' the later append would put the condition in twice.
		whereClauseL = GetWherePrimaryKey() 

		Return MyBase.LoadFromSql(innerSQL & whereClauseL, parameters, CommandTypeEnum.adCmdText)

	End Function


	''' <summary>
	''' Holds compile-time constants for the seven column names. The WhereClause, AggregateClause
	''' and JoinClause tear-offs pass these to their parameter objects. It is hidden from COM.
	''' </summary>
	<ComVisible(false)>Public Class ColumnNames
		Public Const NumPasta_pec As String = "NumPasta_pec" 
		Public Const TipoPasta_pec As String = "TipoPasta_pec" 
		Public Const NumEtc_pec As String = "NumEtc_pec" 
		Public Const UsrCad_pec As String = "UsrCad_pec" 
		Public Const DataCad_pec As String = "DataCad_pec" 
		Public Const IntExtEstrut_pec As String = "IntExtEstrut_pec" 
		Public Const IntExtPasta_pec As String = "IntExtPasta_pec" 

     
	End Class
	
	''' <summary>
	''' Returns the same PastaEstrutConsColumnNames instance on every call for this entity. The
	''' instance is created on first use and kept in _PastaEstrutConsColumnNames.
	''' </summary>
	Public Function ColumnNamesCOM() As PastaEstrutConsColumnNames

		If (_PastaEstrutConsColumnNames Is Nothing) Then
			_PastaEstrutConsColumnNames = New PastaEstrutConsColumnNames()
		End If
		
		Return _PastaEstrutConsColumnNames
		
	End Function

	''' <summary>
	''' Starts as Nothing and is filled only by ColumnNamesCOM.
	''' </summary>
	Dim _PastaEstrutConsColumnNames As PastaEstrutConsColumnNames
	
	''' <summary>
	''' Exposes the same column-name strings as ColumnNames, but as read-only instance properties on
	''' a ComClass. A COM caller reaches them through ColumnNamesCOM rather than through the
	''' constants.
	''' </summary>
	<ComClass()>Public Class PastaEstrutConsColumnNames
		Public ReadOnly Property NumPasta_pec() As String
			Get
				Return "NumPasta_pec"
			End Get
		End Property

		Public ReadOnly Property TipoPasta_pec() As String
			Get
				Return "TipoPasta_pec"
			End Get
		End Property

		Public ReadOnly Property NumEtc_pec() As String
			Get
				Return "NumEtc_pec"
			End Get
		End Property

		Public ReadOnly Property UsrCad_pec() As String
			Get
				Return "UsrCad_pec"
			End Get
		End Property

		Public ReadOnly Property DataCad_pec() As String
			Get
				Return "DataCad_pec"
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_pec() As String
			Get
				Return "IntExtEstrut_pec"
			End Get
		End Property

		Public ReadOnly Property IntExtPasta_pec() As String
			Get
				Return "IntExtPasta_pec"
			End Get
		End Property


	End Class
	
	''' <summary>
	''' Holds one UAUADODB.Field slot per column. Each slot starts as Nothing, and every typed
	''' property passes its slot to MyBase.GetField together with the column name.
	''' </summary>
	Private Class MyFields
		Public Property NumPasta_pec() As UAUADODB.Field 
			Get

				Return _NumPasta_pec

			End Get 

			Set(ByVal Value As UAUADODB.Field)

				_NumPasta_pec = Value

			End Set

		End Property

		Public Property TipoPasta_pec() As UAUADODB.Field 
			Get

				Return _TipoPasta_pec

			End Get 

			Set(ByVal Value As UAUADODB.Field)

				_TipoPasta_pec = Value

			End Set

		End Property

		Public Property NumEtc_pec() As UAUADODB.Field 
			Get

				Return _NumEtc_pec

			End Get 

			Set(ByVal Value As UAUADODB.Field)

				_NumEtc_pec = Value

			End Set

		End Property

		Public Property UsrCad_pec() As UAUADODB.Field 
			Get

				Return _UsrCad_pec

			End Get 

			Set(ByVal Value As UAUADODB.Field)

				_UsrCad_pec = Value

			End Set

		End Property

		Public Property DataCad_pec() As UAUADODB.Field 
			Get

				Return _DataCad_pec

			End Get 

			Set(ByVal Value As UAUADODB.Field)

				_DataCad_pec = Value

			End Set

		End Property

		Public Property IntExtEstrut_pec() As UAUADODB.Field 
			Get

				Return _IntExtEstrut_pec

			End Get 

			Set(ByVal Value As UAUADODB.Field)

				_IntExtEstrut_pec = Value

			End Set

		End Property

		Public Property IntExtPasta_pec() As UAUADODB.Field 
			Get

				Return _IntExtPasta_pec

			End Get 

			Set(ByVal Value As UAUADODB.Field)

				_IntExtPasta_pec = Value

			End Set

		End Property

		Private _NumPasta_pec As UAUADODB.Field 
		Private _TipoPasta_pec As UAUADODB.Field 
		Private _NumEtc_pec As UAUADODB.Field 
		Private _UsrCad_pec As UAUADODB.Field 
		Private _DataCad_pec As UAUADODB.Field 
		Private _IntExtEstrut_pec As UAUADODB.Field 
		Private _IntExtPasta_pec As UAUADODB.Field 
	End Class

       ''' <summary>
       ''' Each entity instance has its own MyFields, so field slots are never shared between
       ''' entities.
       ''' </summary>
       Dim fields As New MyFields()

       
   
  
   ''' <summary>
   ''' Each typed property reads or writes the current row: it resolves the field with
   ''' MyBase.GetField, then converts through the matching base helper. NumPasta_pec and NumEtc_pec
   ''' use GetInteger/SetInteger, and the three tinyint columns use GetByte/SetByte.
   ''' </summary>
   Public Overridable Property NumPasta_pec() As Integer
       Get
		
		Return MyBase.GetInteger(MyBase.GetField(fields.NumPasta_pec, "NumPasta_pec") )

       End Get
       Set(ByVal Value As Integer)
		
		MyBase.SetInteger(MyBase.GetField(fields.NumPasta_pec, "NumPasta_pec"), Value)

       End Set
   End Property

   Public Overridable Property TipoPasta_pec() As Byte
       Get
		
		Return MyBase.GetByte(MyBase.GetField(fields.TipoPasta_pec, "TipoPasta_pec") )

       End Get
       Set(ByVal Value As Byte)
		
		MyBase.SetByte(MyBase.GetField(fields.TipoPasta_pec, "TipoPasta_pec"), Value)

       End Set
   End Property

   Public Overridable Property NumEtc_pec() As Integer
       Get
		
		Return MyBase.GetInteger(MyBase.GetField(fields.NumEtc_pec, "NumEtc_pec") )

       End Get
       Set(ByVal Value As Integer)
		
		MyBase.SetInteger(MyBase.GetField(fields.NumEtc_pec, "NumEtc_pec"), Value)

       End Set
   End Property

   ''' <summary>
   ''' UsrCad_pec goes through GetString/SetString. The Parameters entry for this column gives
   ''' VarChar with size 8.
   ''' </summary>
   Public Overridable Property UsrCad_pec() As String
       Get
		
		Return MyBase.GetString(MyBase.GetField(fields.UsrCad_pec, "UsrCad_pec") )

       End Get
       Set(ByVal Value As String)
		
		MyBase.SetString(MyBase.GetField(fields.UsrCad_pec, "UsrCad_pec"), Value)

       End Set
   End Property

   ''' <summary>
   ''' DataCad_pec goes through GetDateTime/SetDateTime and maps to the DateTime parameter type.
   ''' </summary>
   Public Overridable Property DataCad_pec() As Date
       Get
		
		Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_pec, "DataCad_pec") )

       End Get
       Set(ByVal Value As Date)
		
		MyBase.SetDateTime(MyBase.GetField(fields.DataCad_pec, "DataCad_pec"), Value)

       End Set
   End Property

   Public Overridable Property IntExtEstrut_pec() As Byte
       Get
		
		Return MyBase.GetByte(MyBase.GetField(fields.IntExtEstrut_pec, "IntExtEstrut_pec") )

       End Get
       Set(ByVal Value As Byte)
		
		MyBase.SetByte(MyBase.GetField(fields.IntExtEstrut_pec, "IntExtEstrut_pec"), Value)

       End Set
   End Property

   Public Overridable Property IntExtPasta_pec() As Byte
       Get
		
		Return MyBase.GetByte(MyBase.GetField(fields.IntExtPasta_pec, "IntExtPasta_pec") )

       End Get
       Set(ByVal Value As Byte)
		
		MyBase.SetByte(MyBase.GetField(fields.IntExtPasta_pec, "IntExtPasta_pec"), Value)

       End Set
   End Property

   ''' <summary>
   ''' The s_ properties give a string view in which a null column and an empty string stand for
   ''' each other. The getter returns String.Empty for a null column and otherwise the base
   ''' ...AsString conversion of the value.
   ''' </summary>
   Public Overridable Property s_NumPasta_pec() As String
       Get
		
		If MyBase.IsColumnNull("NumPasta_pec") Then
               Return String.Empty
           End If

		Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPasta_pec, "NumPasta_pec") )
		
       End Get
       Set(ByVal Value As String)
		
		' Setting "" marks the column null rather than parsing. Example: s_NumPasta_pec = "" calls
		' SetColumnNull("NumPasta_pec"), while s_NumPasta_pec = "42" parses the text and stores
		' 42.
		If (String.Empty = value) Then
               MyBase.SetColumnNull("NumPasta_pec")
           Else
               ' The parsed value is assigned through the typed property, so it takes the same
               ' GetField/SetInteger path as a direct assignment.
               NumPasta_pec = MyBase.SetIntegerAsString(value)
           End If

       End Set
   End Property

   Public Overridable Property s_TipoPasta_pec() As String
       Get
		
		If MyBase.IsColumnNull("TipoPasta_pec") Then
               Return String.Empty
           End If

		Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoPasta_pec, "TipoPasta_pec") )
		
       End Get
       Set(ByVal Value As String)
		
		If (String.Empty = value) Then
               MyBase.SetColumnNull("TipoPasta_pec")
           Else
               TipoPasta_pec = MyBase.SetByteAsString(value)
           End If

       End Set
   End Property

   Public Overridable Property s_NumEtc_pec() As String
       Get
		
		If MyBase.IsColumnNull("NumEtc_pec") Then
               Return String.Empty
           End If

		Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEtc_pec, "NumEtc_pec") )
		
       End Get
       Set(ByVal Value As String)
		
		If (String.Empty = value) Then
               MyBase.SetColumnNull("NumEtc_pec")
           Else
               NumEtc_pec = MyBase.SetIntegerAsString(value)
           End If

       End Set
   End Property

   Public Overridable Property s_UsrCad_pec() As String
       Get
		
		If MyBase.IsColumnNull("UsrCad_pec") Then
               Return String.Empty
           End If

		Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_pec, "UsrCad_pec") )
		
       End Get
       Set(ByVal Value As String)
		
		If (String.Empty = value) Then
               MyBase.SetColumnNull("UsrCad_pec")
           Else
               UsrCad_pec = MyBase.SetStringAsString(value)
           End If

       End Set
   End Property

   ''' <summary>
   ''' A non-empty string is turned into a Date by SetDateTimeAsString before DataCad_pec is set; a
   ''' text it cannot convert fails inside that helper.
   ''' </summary>
   Public Overridable Property s_DataCad_pec() As String
       Get
		
		If MyBase.IsColumnNull("DataCad_pec") Then
               Return String.Empty
           End If

		Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_pec, "DataCad_pec") )
		
       End Get
       Set(ByVal Value As String)
		
		If (String.Empty = value) Then
               MyBase.SetColumnNull("DataCad_pec")
           Else
               DataCad_pec = MyBase.SetDateTimeAsString(value)
           End If

       End Set
   End Property

   Public Overridable Property s_IntExtEstrut_pec() As String
       Get
		
		If MyBase.IsColumnNull("IntExtEstrut_pec") Then
               Return String.Empty
           End If

		Return MyBase.GetByteAsString(MyBase.GetField(fields.IntExtEstrut_pec, "IntExtEstrut_pec") )
		
       End Get
       Set(ByVal Value As String)
		
		If (String.Empty = value) Then
               MyBase.SetColumnNull("IntExtEstrut_pec")
           Else
               IntExtEstrut_pec = MyBase.SetByteAsString(value)
           End If

       End Set
   End Property

   Public Overridable Property s_IntExtPasta_pec() As String
       Get
		
		If MyBase.IsColumnNull("IntExtPasta_pec") Then
               Return String.Empty
           End If

		Return MyBase.GetByteAsString(MyBase.GetField(fields.IntExtPasta_pec, "IntExtPasta_pec") )
		
       End Get
       Set(ByVal Value As String)
		
		If (String.Empty = value) Then
               MyBase.SetColumnNull("IntExtPasta_pec")
           Else
               IntExtPasta_pec = MyBase.SetByteAsString(value)
           End If

       End Set
   End Property

	''' <summary>
	''' Created on the first read of Where and then reused, so every where parameter built through
	''' it belongs to this entity's Query.
	''' </summary>
	Private _whereClause As WhereClause = Nothing

	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Created lazily, like Where, and bound to this entity. Its parameters go to Query through
	''' AddAggregateParameter.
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
''' Builds a positional INSERT from the seven parameters that CreateParameters appends. Each
''' parameter name without "@" becomes a bracketed column, with one "?" per column, so the order of
''' the VALUES list is the order of cmd.Parameters.
''' </summary>
Protected Overrides Function GetInsertCommand() As Command
	Dim cmd As Command = New Command()
	Dim Fields As New System.Text.StringBuilder
	Dim Values As New System.Text.StringBuilder
	cmd.CommandType = CommandTypeEnum.adCmdText
	
       CreateParameters(cmd)

	' Example with the seven parameters: Fields becomes
	' "[NumPasta_pec],[TipoPasta_pec],...,[IntExtPasta_pec]," and Values becomes "?,?,?,?,?,?,?,"
	' before the trailing commas are cut.
	For Each p As Parameter In cmd.Parameters
		Fields.Append("[")
		Fields.Append(p.Name.Replace("@",""))
		Fields.Append("],")
		Values.Append("?,")
	Next

	' ToString(0, Length - 1) drops the last comma. This relies on at least one parameter being
	' present, which CreateParameters ensures by always appending seven.
	cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
		Me.QuerySource, Fields.ToString(0, Fields.Length - 1), Values.ToString(0, Values.Length - 1))
			
	Return cmd

End Function

''' <summary>
''' Uses the same seven parameters as INSERT. The statement text comes from the base GetSQLUpdate,
''' built from that parameter collection.
''' </summary>
Protected Overrides Function GetUpdateCommand() As Command
	Dim cmd As Command = New Command()
	cmd.CommandType = CommandTypeEnum.adCmdText
	
	CreateParameters(cmd)

	cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

	Return cmd

End Function

''' <summary>
''' Only the five key columns become parameters here, matching GetPrimaryKeyFields, so a delete
''' never binds UsrCad_pec or DataCad_pec.
''' </summary>
Protected Overrides Function GetDeleteCommand() As Command
	Dim WhereSQL As New System.Text.StringBuilder
	Dim cmd As Command = New Command()
       cmd.CommandType = CommandTypeEnum.adCmdText

       cmd.Parameters.Append(Parameters.NumPasta_pec)

       cmd.Parameters.Append(Parameters.TipoPasta_pec)

       cmd.Parameters.Append(Parameters.NumEtc_pec)

       cmd.Parameters.Append(Parameters.IntExtEstrut_pec)

       cmd.Parameters.Append(Parameters.IntExtPasta_pec)

       ' The CriaDeclaracaoParametros text comes first, and the DELETE with the base primary-key
       ' condition is appended to it. LoadByPrimaryKey builds its SELECT in the same way.
       cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

       cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
       Return cmd
End Function

''' <summary>
''' Appends all seven columns in a fixed order. The column list of GetInsertCommand, and so the
''' matching of each "?" to its value, follows this order, so a reordering changes both at once.
''' </summary>
Private Sub CreateParameters(ByVal cmd As Command)

   cmd.Parameters.Append(Parameters.NumPasta_pec)

   cmd.Parameters.Append(Parameters.TipoPasta_pec)

   cmd.Parameters.Append(Parameters.NumEtc_pec)

   cmd.Parameters.Append(Parameters.UsrCad_pec)

   cmd.Parameters.Append(Parameters.DataCad_pec)

   cmd.Parameters.Append(Parameters.IntExtEstrut_pec)

cmd.Parameters.Append(Parameters.IntExtPasta_pec)

End Sub
   ''' <summary>
   ''' Each shared property calls UAUADODBUtil.CriaADODBAParameter again on every read and stores
   ''' nothing. Every parameter is named "@" plus the column name, with size 0 except for the
   ''' varchar column.
   ''' </summary>
   <ComVisible(false)>Public Class Parameters

	Public Shared ReadOnly Property NumPasta_pec As UAUADODB.Parameter 
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumPasta_pec", SqlDbType.Int, 0)	
		End Get
	End Property

	Public Shared ReadOnly Property TipoPasta_pec As UAUADODB.Parameter 
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@TipoPasta_pec", SqlDbType.TinyInt, 0)	
		End Get
	End Property

	Public Shared ReadOnly Property NumEtc_pec As UAUADODB.Parameter 
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumEtc_pec", SqlDbType.Int, 0)	
		End Get
	End Property

	Public Shared ReadOnly Property UsrCad_pec As UAUADODB.Parameter 
		Get
			' Size 8 for UsrCad_pec is the only non-zero size. It matches the varchar length in
			' the specification comments of ValidaDados.
			Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_pec", SqlDbType.VarChar, 8)	
		End Get
	End Property

	Public Shared ReadOnly Property DataCad_pec As UAUADODB.Parameter 
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@DataCad_pec", SqlDbType.DateTime, 0)	
		End Get
	End Property

	Public Shared ReadOnly Property IntExtEstrut_pec As UAUADODB.Parameter 
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@IntExtEstrut_pec", SqlDbType.TinyInt, 0)	
		End Get
	End Property

	Public Shared ReadOnly Property IntExtPasta_pec As UAUADODB.Parameter 
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@IntExtPasta_pec", SqlDbType.TinyInt, 0)	
		End Get
	End Property


   End Class

   ''' <summary>
   ''' Lists the five key columns that make up the composite primary key. The non-key columns
   ''' UsrCad_pec and DataCad_pec are not included.
   ''' </summary>
   Protected Overrides Function GetPrimaryKeyFields() As String()
	Return New String() {"IntExtEstrut_pec", "IntExtPasta_pec", "NumEtc_pec", "NumPasta_pec", "TipoPasta_pec"}
End Function

   ''' <summary>
   ''' Positions the cursor by index: Rewind, then one MoveNext per step. An index at or past
   ''' RowCount takes RowCount - 1 steps, and a negative index behaves like 0. Example: with 3
   ''' rows, Item(1) steps once and Item(5) steps twice.
   ''' </summary>
   Public Sub Item(ByVal Index As Integer)
       If (Index >= Me.RowCount) Then
           Me.Rewind()
           ' The range 0 To RowCount - 2 runs RowCount - 1 moves and lands on the last row. When
           ' RowCount is 0 the range is 0 To -2, so the loop does nothing and only Rewind runs.
           For i As Integer = 0 To Me.RowCount - 2
               Me.MoveNext()
           Next
       Else
           If (Index <= 0) Then
               Me.Rewind()
           Else
               Me.Rewind()
               For i As Integer = 0 To Index - 1
                   Me.MoveNext()
               Next
           End If
       End If


   End Sub


Private _joins As JoinsProxy = Nothing

''' <summary>
''' Creates the JoinsProxy on first access and hands it to Query.SetJoins once. Later reads return
''' the same proxy without registering it again.
''' </summary>
Public ReadOnly Property Joins As JoinsProxy
	Get
		If _joins Is Nothing Then
			_joins = New JoinsProxy()
			Query.SetJoins(_joins)
		End If
		Return _joins
	End Get
End Property

   ''' <summary>
   ''' Checks only the non-key columns through ValidaDadosNotNull. The key columns listed in the
   ''' specification comments are not tested here. Insert, Alter and AddNew all call this before
   ''' touching data.
   ''' </summary>
   Private Sub ValidaDados(objPastaEstrutConsInfo As PastaEstrutConsInfo)
       'Especificacao(Obg s/n):  Chave: s   Nome: IntExtEstrut_pec  Tipo: tinyint   Ident: n   Tam: 0 
       'Especificacao(Obg s/n):  Chave: s   Nome: IntExtPasta_pec  Tipo: tinyint   Ident: n   Tam: 0 
       'Especificacao(Obg s/n):  Chave: s   Nome: NumEtc_pec  Tipo: int   Ident: n   Tam: 0 
       'Especificacao(Obg s/n):  Chave: s   Nome: NumPasta_pec  Tipo: int   Ident: n   Tam: 0 
       'Especificacao(Obg s/n):  Chave: s   Nome: TipoPasta_pec  Tipo: tinyint   Ident: n   Tam: 0 
       'Especificacao(Obg s/n):  Chave: n   Nome: UsrCad_pec  Tipo: varchar   Ident: n   Tam: 8 
       'Especificacao(Obg s/n):  Chave: n   Nome: DataCad_pec  Tipo: datetime   Ident: n   Tam: 0 

       Try
           ValidaDadosNotNull(objPastaEstrutConsInfo)
       Catch ex As Exception
           Throw
       End Try

   End Sub
   Private Sub ValidaDELETE(IntExtEstrut_pec As Byte, IntExtPasta_pec As Byte, NumEtc_pec As Integer, NumPasta_pec As Integer, TipoPasta_pec As Byte)
       'Especificacao(Obg s/n):  Chave: s   Nome: IntExtEstrut_pec  Tipo: tinyint   Ident: n   Tam: 0 
       'Especificacao(Obg s/n):  Chave: s   Nome: IntExtPasta_pec  Tipo: tinyint   Ident: n   Tam: 0 
       'Especificacao(Obg s/n):  Chave: s   Nome: NumEtc_pec  Tipo: int   Ident: n   Tam: 0 
       'Especificacao(Obg s/n):  Chave: s   Nome: NumPasta_pec  Tipo: int   Ident: n   Tam: 0 
       'Especificacao(Obg s/n):  Chave: s   Nome: TipoPasta_pec  Tipo: tinyint   Ident: n   Tam: 0 

   End Sub
   ''' <summary>
   ''' Collects the names of the required non-key columns that are missing and throws once with all
   ''' of them. UsrCad_pec counts as missing when it is Nothing. DataCad_pec counts as missing when
   ''' it equals the value produced by CDate("#12:00:00 AM#").
   ''' </summary>
   Private Sub ValidaDadosNotNull(objPastaEstrutConsInfo As PastaEstrutConsInfo)
       Dim CamposNotNull As String = ""
       Try
           'Especificacao(Obg s/n):  Chave: n   Nome: UsrCad_pec  Tipo: varchar   Ident: n   Tam: 8 
           If (objPastaEstrutConsInfo.UsrCad_pec Is Nothing) Then CamposNotNull &= "UsrCad_pec,"
           'Especificacao(Obg s/n):  Chave: n   Nome: DataCad_pec  Tipo: datetime   Ident: n   Tam: 0 
           If (objPastaEstrutConsInfo.DataCad_pec = CDate("#12:00:00 AM#")) Then CamposNotNull &= "DataCad_pec,"

           ' Example: with UsrCad_pec Nothing and a real date, CamposNotNull is "UsrCad_pec,".
           ' With both missing it is "UsrCad_pec,DataCad_pec,". The trailing comma stays in the
           ' text passed to ExceptionValoresInvalidos.
           If (CamposNotNull <> "") Then 'entra se houver campos obrigatórios sem valor
               Throw (New ExceptionValoresInvalidos("", CamposNotNull))
           End If

       Catch ex As Exception
           Throw
       End Try
   End Sub
   
   ''' <summary>
   ''' Adds or overwrites a row in the loaded set. When rows are loaded it first looks for the key;
   ''' a match leaves the cursor on that row, which is then overwritten, and a new row is added only
   ''' when the lookup ends at EOF. The seven fields are then copied in through the typed
   ''' properties.
   ''' </summary>
   Public Overloads Sub AddNew(objPastaEstrutConsInfo As PastaEstrutConsInfo)
       Try
           Me.ValidaDados(objPastaEstrutConsInfo)
           ' With an empty set no lookup runs and a new row is always added. With rows present and
           ' a key already in the set, no row is added and the existing one is updated in place.
           If (Me.RowCount <> 0) Then
               Me.FindByPrimaryKey(objPastaEstrutConsInfo)
               If Me.DefaultView.EOF() Then
                   MyBase.AddNew()
               End If
           Else
               MyBase.AddNew()
           End If
           ' These assignments go to whichever row is current after the branch above, either the
           ' found row or the newly added one.
           Me.NumPasta_pec = objPastaEstrutConsInfo.NumPasta_pec

           Me.TipoPasta_pec = objPastaEstrutConsInfo.TipoPasta_pec

           Me.NumEtc_pec = objPastaEstrutConsInfo.NumEtc_pec

           Me.UsrCad_pec = objPastaEstrutConsInfo.UsrCad_pec

           Me.DataCad_pec = objPastaEstrutConsInfo.DataCad_pec

           Me.IntExtEstrut_pec = objPastaEstrutConsInfo.IntExtEstrut_pec

           Me.IntExtPasta_pec = objPastaEstrutConsInfo.IntExtPasta_pec

       Catch ex As Exception
           Throw
       End Try
   End Sub
   ''' <summary>
   ''' Validation throws before MyBase.Insert is reached, so an object missing UsrCad_pec or
   ''' DataCad_pec never reaches the base insert.
   ''' </summary>
   Public Sub Insert(objPastaEstrutConsInfo As PastaEstrutConsInfo)

       Try
           Me.ValidaDados(objPastaEstrutConsInfo)
           MyBase.Insert(objPastaEstrutConsInfo)

       Catch ex As Exception
           Throw
       End Try
   End Sub
   
   ''' <summary>
   ''' Same flow as Insert: ValidaDados first, then the base Alter with the whole object.
   ''' </summary>
   Public Sub Alter(objPastaEstrutConsInfo As PastaEstrutConsInfo)

       Try
           Me.ValidaDados(objPastaEstrutConsInfo)
           MyBase.Alter(objPastaEstrutConsInfo)

       Catch ex As Exception
           Throw
       End Try
   End Sub
   ''' <summary>
   ''' Wraps the five key values in a new PastaEstrutConsInfo and delegates to the other Delete
   ''' overload. UsrCad_pec and DataCad_pec stay at their defaults, since only the key is needed.
   ''' </summary>
   Public Sub Delete(IntExtEstrut_pec As Byte, IntExtPasta_pec As Byte, NumEtc_pec As Integer, NumPasta_pec As Integer, TipoPasta_pec As Byte)
       Try
           Me.ValidaDELETE(IntExtEstrut_pec, IntExtPasta_pec, NumEtc_pec, NumPasta_pec, TipoPasta_pec)
           Dim objPastaEstrutConsInfo As PastaEstrutConsInfo = New PastaEstrutConsInfo
           objPastaEstrutConsInfo.NumPasta_pec = NumPasta_pec
           objPastaEstrutConsInfo.TipoPasta_pec = TipoPasta_pec
           objPastaEstrutConsInfo.NumEtc_pec = NumEtc_pec
           objPastaEstrutConsInfo.IntExtEstrut_pec = IntExtEstrut_pec
           objPastaEstrutConsInfo.IntExtPasta_pec = IntExtPasta_pec
           Delete(objPastaEstrutConsInfo)
       Catch ex As Exception
           Throw
       End Try
   End Sub
   ''' <summary>
   ''' Deletes through the base class first and then removes the same key from the loaded rows, so
   ''' the in-memory set agrees with the delete. If MyBase.Delete throws, the local rows are left
   ''' untouched.
   ''' </summary>
   Public Sub Delete(objPastaEstrutConsInfo As PastaEstrutConsInfo)
       Dim obj As PastaEstrutCons = New PastaEstrutCons

       Try
           Me.ValidaDELETE(objPastaEstrutConsInfo.IntExtEstrut_pec, objPastaEstrutConsInfo.IntExtPasta_pec, objPastaEstrutConsInfo.NumEtc_pec, objPastaEstrutConsInfo.NumPasta_pec, objPastaEstrutConsInfo.TipoPasta_pec)
           ' The local clean-up runs only when rows are loaded. With an empty set there is nothing
           ' to mirror.
           MyBase.Delete(objPastaEstrutConsInfo)
           If (Me.RowCount <> 0) Then 'para fazer os deletes
               ' The current position and filter are saved before the lookup and restored
               ' afterwards, so the caller's cursor state survives the search.
               Me.ArmazenarPosicaoEFiltro()
               Dim objPastaEstrutConsInfoL As PastaEstrutConsInfo = New PastaEstrutConsInfo
               objPastaEstrutConsInfoL.NumPasta_pec = objPastaEstrutConsInfo.NumPasta_pec
               objPastaEstrutConsInfoL.TipoPasta_pec = objPastaEstrutConsInfo.TipoPasta_pec
               objPastaEstrutConsInfoL.NumEtc_pec = objPastaEstrutConsInfo.NumEtc_pec
               objPastaEstrutConsInfoL.IntExtEstrut_pec = objPastaEstrutConsInfo.IntExtEstrut_pec
               objPastaEstrutConsInfoL.IntExtPasta_pec = objPastaEstrutConsInfo.IntExtPasta_pec
               ' A key-only copy is searched for, so the lookup depends only on the five key
               ' values of the object passed in.
               Me.FindByPrimaryKey(objPastaEstrutConsInfoL)
               If (Not Me.DefaultView.EOF()) Then
                   ' The row is deleted only when the lookup did not end at EOF. The change is
                   ' then accepted for that current row only.
                   Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                   Me.AcceptChanges(AffectEnum.adAffectCurrent)
               End If
               ' Runs whether or not a matching row was found, so position and filter are restored
               ' in both cases.
               Me.RestaurarPosicaoFiltro()
           End If

       Catch ex As Exception
           Throw
       End Try

   End Sub

   ''' <summary>
   ''' Reads the current row through the typed properties, so each value goes through the same
   ''' GetField and conversion helpers as a direct property read.
   ''' </summary>
   Public Function GetInfoData() As PastaEstrutConsInfo
       Dim objPastaEstrutConsInfo As PastaEstrutConsInfo = New PastaEstrutConsInfo

       ' The fields are copied only when neither BOF nor EOF is set, that is, when there is a
       ' current row. Otherwise a default-filled object is returned, not Nothing.
       If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
           objPastaEstrutConsInfo.NumPasta_pec = Me.NumPasta_pec

           objPastaEstrutConsInfo.TipoPasta_pec = Me.TipoPasta_pec

           objPastaEstrutConsInfo.NumEtc_pec = Me.NumEtc_pec

           objPastaEstrutConsInfo.UsrCad_pec = Me.UsrCad_pec

           objPastaEstrutConsInfo.DataCad_pec = Me.DataCad_pec

           objPastaEstrutConsInfo.IntExtEstrut_pec = Me.IntExtEstrut_pec

           objPastaEstrutConsInfo.IntExtPasta_pec = Me.IntExtPasta_pec

       End If
       Return objPastaEstrutConsInfo
   End Function


''' <summary>
''' Each WhereClause is bound to one entity and reaches its Query through _entity. Its column
''' properties cache one WhereParameter per column, and TearOff bypasses that cache.
''' </summary>
<ComVisible(false)>Public Class WhereClause

	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
	''' <summary>
	''' The tear-off object is created once per WhereClause and then reused.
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
	''' Every property read builds a new equality WhereParameter and registers it on the entity's
	''' Query under QuerySource. Reading the same property twice therefore adds two separate
	''' conditions on that column.
	''' </summary>
	<ComVisible(false)>Public Class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	

		Public ReadOnly Property NumPasta_pec() As WhereParameter
			Get
				' The operand is always Equal here; the column name comes from ColumnNames and the
				' type from Parameters.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPasta_pec, Parameters.NumPasta_pec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoPasta_pec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPasta_pec, Parameters.TipoPasta_pec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumEtc_pec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEtc_pec, Parameters.NumEtc_pec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_pec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_pec, Parameters.UsrCad_pec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_pec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_pec, Parameters.DataCad_pec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IntExtEstrut_pec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExtEstrut_pec, Parameters.IntExtEstrut_pec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IntExtPasta_pec() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExtPasta_pec, Parameters.IntExtPasta_pec, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Private _clause as WhereClause
	End Class

	

			
	
	''' <summary>
	''' The first read takes a parameter from TearOff and keeps it in _NumPasta_pec_W. Later reads
	''' return that same object without registering again: two reads of Where.NumPasta_pec add one
	''' condition, while two reads of Where.TearOff.NumPasta_pec add two.
	''' </summary>
	Public ReadOnly Property NumPasta_pec() As WhereParameter 
		Get
			If _NumPasta_pec_W Is Nothing Then
				_NumPasta_pec_W = TearOff.NumPasta_pec
			End If
			Return _NumPasta_pec_W
		End Get
	End Property

	Public ReadOnly Property TipoPasta_pec() As WhereParameter 
		Get
			If _TipoPasta_pec_W Is Nothing Then
				_TipoPasta_pec_W = TearOff.TipoPasta_pec
			End If
			Return _TipoPasta_pec_W
		End Get
	End Property

	Public ReadOnly Property NumEtc_pec() As WhereParameter 
		Get
			If _NumEtc_pec_W Is Nothing Then
				_NumEtc_pec_W = TearOff.NumEtc_pec
			End If
			Return _NumEtc_pec_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_pec() As WhereParameter 
		Get
			If _UsrCad_pec_W Is Nothing Then
				_UsrCad_pec_W = TearOff.UsrCad_pec
			End If
			Return _UsrCad_pec_W
		End Get
	End Property

	Public ReadOnly Property DataCad_pec() As WhereParameter 
		Get
			If _DataCad_pec_W Is Nothing Then
				_DataCad_pec_W = TearOff.DataCad_pec
			End If
			Return _DataCad_pec_W
		End Get
	End Property

	Public ReadOnly Property IntExtEstrut_pec() As WhereParameter 
		Get
			If _IntExtEstrut_pec_W Is Nothing Then
				_IntExtEstrut_pec_W = TearOff.IntExtEstrut_pec
			End If
			Return _IntExtEstrut_pec_W
		End Get
	End Property

	Public ReadOnly Property IntExtPasta_pec() As WhereParameter 
		Get
			If _IntExtPasta_pec_W Is Nothing Then
				_IntExtPasta_pec_W = TearOff.IntExtPasta_pec
			End If
			Return _IntExtPasta_pec_W
		End Get
	End Property

	''' <summary>
	''' Clears all seven cached parameters and calls Query.FlushWhereParameters together. After a
	''' reset, the next property read registers a fresh parameter instead of returning one that was
	''' flushed.
	''' </summary>
	Public Sub WhereClauseReset()

	_NumPasta_pec_W = Nothing
	_TipoPasta_pec_W = Nothing
	_NumEtc_pec_W = Nothing
	_UsrCad_pec_W = Nothing
	_DataCad_pec_W = Nothing
	_IntExtEstrut_pec_W = Nothing
	_IntExtPasta_pec_W = Nothing
		Me._entity.Query.FlushWhereParameters()

	End Sub

	Private _NumPasta_pec_W As WhereParameter = Nothing
	Private _TipoPasta_pec_W As WhereParameter = Nothing
	Private _NumEtc_pec_W As WhereParameter = Nothing
	Private _UsrCad_pec_W As WhereParameter = Nothing
	Private _DataCad_pec_W As WhereParameter = Nothing
	Private _IntExtEstrut_pec_W As WhereParameter = Nothing
	Private _IntExtPasta_pec_W As WhereParameter = Nothing
	Private _entity As BusinessEntity
End Class

''' <summary>
''' Mirrors WhereClause for aggregates. Parameters are registered through
''' Query.AddAggregateParameter, which takes no table name and no operand.
''' </summary>
<ComVisible(false)>Public Class AggregateClause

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

	Private _tearOff As TearOffAggregateParameter

	<ComVisible(false)>public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	

	''' <summary>
	''' Each read creates and registers another AggregateParameter, so repeated reads through
	''' TearOff add repeated aggregates on the column.
	''' </summary>
	Public ReadOnly Property NumPasta_pec() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPasta_pec, Parameters.NumPasta_pec)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property TipoPasta_pec() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPasta_pec, Parameters.TipoPasta_pec)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumEtc_pec() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEtc_pec, Parameters.NumEtc_pec)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrCad_pec() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_pec, Parameters.UsrCad_pec)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataCad_pec() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_pec, Parameters.DataCad_pec)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property IntExtEstrut_pec() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExtEstrut_pec, Parameters.IntExtEstrut_pec)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property IntExtPasta_pec() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExtPasta_pec, Parameters.IntExtPasta_pec)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


		Private _clause as AggregateClause
	End Class

	

			
	
	''' <summary>
	''' Cached like the WhereClause properties, so reading Aggregate.NumPasta_pec more than once
	''' registers one aggregate parameter.
	''' </summary>
	Public ReadOnly Property NumPasta_pec() As AggregateParameter 
		Get
			If _NumPasta_pec_W Is Nothing Then
				_NumPasta_pec_W = TearOff.NumPasta_pec
			End If
			Return _NumPasta_pec_W
		End Get
	End Property

	Public ReadOnly Property TipoPasta_pec() As AggregateParameter 
		Get
			If _TipoPasta_pec_W Is Nothing Then
				_TipoPasta_pec_W = TearOff.TipoPasta_pec
			End If
			Return _TipoPasta_pec_W
		End Get
	End Property

	Public ReadOnly Property NumEtc_pec() As AggregateParameter 
		Get
			If _NumEtc_pec_W Is Nothing Then
				_NumEtc_pec_W = TearOff.NumEtc_pec
			End If
			Return _NumEtc_pec_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_pec() As AggregateParameter 
		Get
			If _UsrCad_pec_W Is Nothing Then
				_UsrCad_pec_W = TearOff.UsrCad_pec
			End If
			Return _UsrCad_pec_W
		End Get
	End Property

	Public ReadOnly Property DataCad_pec() As AggregateParameter 
		Get
			If _DataCad_pec_W Is Nothing Then
				_DataCad_pec_W = TearOff.DataCad_pec
			End If
			Return _DataCad_pec_W
		End Get
	End Property

	Public ReadOnly Property IntExtEstrut_pec() As AggregateParameter 
		Get
			If _IntExtEstrut_pec_W Is Nothing Then
				_IntExtEstrut_pec_W = TearOff.IntExtEstrut_pec
			End If
			Return _IntExtEstrut_pec_W
		End Get
	End Property

	Public ReadOnly Property IntExtPasta_pec() As AggregateParameter 
		Get
			If _IntExtPasta_pec_W Is Nothing Then
				_IntExtPasta_pec_W = TearOff.IntExtPasta_pec
			End If
			Return _IntExtPasta_pec_W
		End Get
	End Property

	''' <summary>
	''' Resets the seven cached fields and calls Query.FlushAggregateParameters together, keeping
	''' the cache in step with the Query.
	''' </summary>
	Public Sub AggregateClauseReset()

	_NumPasta_pec_W = Nothing
	_TipoPasta_pec_W = Nothing
	_NumEtc_pec_W = Nothing
	_UsrCad_pec_W = Nothing
	_DataCad_pec_W = Nothing
	_IntExtEstrut_pec_W = Nothing
	_IntExtPasta_pec_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _NumPasta_pec_W As AggregateParameter = Nothing
	Private _TipoPasta_pec_W As AggregateParameter = Nothing
	Private _NumEtc_pec_W As AggregateParameter = Nothing
	Private _UsrCad_pec_W As AggregateParameter = Nothing
	Private _DataCad_pec_W As AggregateParameter = Nothing
	Private _IntExtEstrut_pec_W As AggregateParameter = Nothing
	Private _IntExtPasta_pec_W As AggregateParameter = Nothing
	Private _entity As BusinessEntity
End Class

''' <summary>
''' Wraps a JoinParameter taken from the joins list. Its properties and AddJoinCondition add
''' conditions to that JoinParameter's JoinConditions dictionary.
''' </summary>
<ComVisible(false)>Public Class JoinClause
	Public Sub New (ByVal JParameter As JoinParameter)
		_joinparameter = JParameter
	End Sub
	
	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffJoinParameter(Me._joinparameter)
			End If

			Return _tearOff
		End Get
	End Property

	Private _tearOff As TearOffJoinParameter

	<ComVisible(false)>public class TearOffJoinParameter
		Public Sub New (ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub


	''' <summary>
	''' Unlike the where tear-off, this reuses an existing condition. The column name is looked up
	''' in JoinConditions first, and a new condition is built and added only when that key is
	''' absent.
	''' </summary>
	Public ReadOnly Property NumPasta_pec() As JoinCondition
		Get

			Dim where As JoinCondition

               If Me._clause.JoinConditions.ContainsKey("NumPasta_pec") Then

                   where = Me._clause.JoinConditions("NumPasta_pec")

               Else

                   ' The new condition compares with Equal and carries "PastaEstrutCons" as its
                   ' last argument. Where the condition came from is set by the constructor of
                   ' that library type.
                   where = New JoinCondition(ColumnNames.NumPasta_pec, Parameters.NumPasta_pec, "", WhereParameter.Operand.Equal, False, Nothing, "PastaEstrutCons")
                   Me._clause.AddJoinCondition(where)

               End If

               Return where

		End Get
	End Property

	Public ReadOnly Property TipoPasta_pec() As JoinCondition
		Get

			Dim where As JoinCondition

               If Me._clause.JoinConditions.ContainsKey("TipoPasta_pec") Then

                   where = Me._clause.JoinConditions("TipoPasta_pec")

               Else

                   where = New JoinCondition(ColumnNames.TipoPasta_pec, Parameters.TipoPasta_pec, "", WhereParameter.Operand.Equal, False, Nothing, "PastaEstrutCons")
                   Me._clause.AddJoinCondition(where)

               End If

               Return where

		End Get
	End Property

	Public ReadOnly Property NumEtc_pec() As JoinCondition
		Get

			Dim where As JoinCondition

               If Me._clause.JoinConditions.ContainsKey("NumEtc_pec") Then

                   where = Me._clause.JoinConditions("NumEtc_pec")

               Else

                   where = New JoinCondition(ColumnNames.NumEtc_pec, Parameters.NumEtc_pec, "", WhereParameter.Operand.Equal, False, Nothing, "PastaEstrutCons")
                   Me._clause.AddJoinCondition(where)

               End If

               Return where

		End Get
	End Property

	Public ReadOnly Property UsrCad_pec() As JoinCondition
		Get

			Dim where As JoinCondition

               If Me._clause.JoinConditions.ContainsKey("UsrCad_pec") Then

                   where = Me._clause.JoinConditions("UsrCad_pec")

               Else

                   where = New JoinCondition(ColumnNames.UsrCad_pec, Parameters.UsrCad_pec, "", WhereParameter.Operand.Equal, False, Nothing, "PastaEstrutCons")
                   Me._clause.AddJoinCondition(where)

               End If

               Return where

		End Get
	End Property

	Public ReadOnly Property DataCad_pec() As JoinCondition
		Get

			Dim where As JoinCondition

               If Me._clause.JoinConditions.ContainsKey("DataCad_pec") Then

                   where = Me._clause.JoinConditions("DataCad_pec")

               Else

                   where = New JoinCondition(ColumnNames.DataCad_pec, Parameters.DataCad_pec, "", WhereParameter.Operand.Equal, False, Nothing, "PastaEstrutCons")
                   Me._clause.AddJoinCondition(where)

               End If

               Return where

		End Get
	End Property

	Public ReadOnly Property IntExtEstrut_pec() As JoinCondition
		Get

			Dim where As JoinCondition

               If Me._clause.JoinConditions.ContainsKey("IntExtEstrut_pec") Then

                   where = Me._clause.JoinConditions("IntExtEstrut_pec")

               Else

                   where = New JoinCondition(ColumnNames.IntExtEstrut_pec, Parameters.IntExtEstrut_pec, "", WhereParameter.Operand.Equal, False, Nothing, "PastaEstrutCons")
                   Me._clause.AddJoinCondition(where)

               End If

               Return where

		End Get
	End Property

	Public ReadOnly Property IntExtPasta_pec() As JoinCondition
		Get

			Dim where As JoinCondition

               If Me._clause.JoinConditions.ContainsKey("IntExtPasta_pec") Then

                   where = Me._clause.JoinConditions("IntExtPasta_pec")

               Else

                   where = New JoinCondition(ColumnNames.IntExtPasta_pec, Parameters.IntExtPasta_pec, "", WhereParameter.Operand.Equal, False, Nothing, "PastaEstrutCons")
                   Me._clause.AddJoinCondition(where)

               End If

               Return where

		End Get
	End Property


		Private _clause as JoinParameter
	End Class
	
	Public Sub AddResultColumn (ByVal ColumnName as string )
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub
	
	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub
	
	''' <summary>
	''' Clears the dictionary and all seven cached conditions together, so no property can later
	''' return a condition that is no longer in JoinConditions.
	''' </summary>
	Protected Sub ClearJoinConditions()
		Me._joinparameter.JoinConditions.Clear
		Me._NumPasta_pec_J = Nothing
		Me._TipoPasta_pec_J = Nothing
		Me._NumEtc_pec_J = Nothing
		Me._UsrCad_pec_J = Nothing
		Me._DataCad_pec_J = Nothing
		Me._IntExtEstrut_pec_J = Nothing
		Me._IntExtPasta_pec_J = Nothing
	End Sub
	
	''' <summary>
	''' Joins a column, taken from another join or from the base table, into this join. The key is
	''' built from the parameter name without "@" and is bracketed with the other join's alias when
	''' one is given. An existing condition under that key is returned unchanged, and the Operand
	''' argument is ignored in that case.
	''' </summary>
	Public Function AddJoinCondition(
		Byval FromJoinClause as JoinClause,
		Byval ColumnParameter As UAUADODB.Parameter,				
		Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		
		Dim joinCondition as JoinCondition

		Dim columnFrom as string
		' Example: for Parameters.NumEtc_pec with no FromJoinClause the key is "NumEtc_pec". With
		' a FromJoinClause whose alias is P, it is "[P].[NumEtc_pec]".
		if FromJoinClause Is Nothing then
			columnFrom = ColumnParameter.Name.Replace("@", "")
          Else
			columnFrom = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
          End If

			' The lookup and the add use the same columnFrom text, so a second call for the same
			' column and alias returns the first condition rather than adding a duplicate.
			if(Me._joinparameter.JoinConditions.ContainsKey(columnFrom))
                       		joinCondition = Me._joinparameter.JoinConditions(columnFrom)
			Else
                       		' Unlike the tear-off conditions, the last argument here is Nothing
                       		' rather than the table name.
                       		joinCondition = New JoinCondition(columnFrom, ColumnParameter, "", Operand, False, Nothing, Nothing)
                       		Me._joinparameter.AddJoinCondition(joinCondition)
			End If

			Return joinCondition

	End Function		

	''' <summary>
	''' Caches the tear-off result per JoinClause instance. Because the tear-off also reuses
	''' conditions by key, reading this property on two different JoinClause wrappers still yields
	''' the one condition stored in JoinConditions.
	''' </summary>
	Public ReadOnly Property NumPasta_pec() As JoinCondition 
		Get
			If _NumPasta_pec_J Is Nothing Then
				_NumPasta_pec_J = TearOff.NumPasta_pec
			End If
			Return _NumPasta_pec_J
		End Get
	End Property

	Public ReadOnly Property TipoPasta_pec() As JoinCondition 
		Get
			If _TipoPasta_pec_J Is Nothing Then
				_TipoPasta_pec_J = TearOff.TipoPasta_pec
			End If
			Return _TipoPasta_pec_J
		End Get
	End Property

	Public ReadOnly Property NumEtc_pec() As JoinCondition 
		Get
			If _NumEtc_pec_J Is Nothing Then
				_NumEtc_pec_J = TearOff.NumEtc_pec
			End If
			Return _NumEtc_pec_J
		End Get
	End Property

	Public ReadOnly Property UsrCad_pec() As JoinCondition 
		Get
			If _UsrCad_pec_J Is Nothing Then
				_UsrCad_pec_J = TearOff.UsrCad_pec
			End If
			Return _UsrCad_pec_J
		End Get
	End Property

	Public ReadOnly Property DataCad_pec() As JoinCondition 
		Get
			If _DataCad_pec_J Is Nothing Then
				_DataCad_pec_J = TearOff.DataCad_pec
			End If
			Return _DataCad_pec_J
		End Get
	End Property

	Public ReadOnly Property IntExtEstrut_pec() As JoinCondition 
		Get
			If _IntExtEstrut_pec_J Is Nothing Then
				_IntExtEstrut_pec_J = TearOff.IntExtEstrut_pec
			End If
			Return _IntExtEstrut_pec_J
		End Get
	End Property

	Public ReadOnly Property IntExtPasta_pec() As JoinCondition 
		Get
			If _IntExtPasta_pec_J Is Nothing Then
				_IntExtPasta_pec_J = TearOff.IntExtPasta_pec
			End If
			Return _IntExtPasta_pec_J
		End Get
	End Property

	Private _NumPasta_pec_J As JoinCondition = Nothing
	Private _TipoPasta_pec_J As JoinCondition = Nothing
	Private _NumEtc_pec_J As JoinCondition = Nothing
	Private _UsrCad_pec_J As JoinCondition = Nothing
	Private _DataCad_pec_J As JoinCondition = Nothing
	Private _IntExtEstrut_pec_J As JoinCondition = Nothing
	Private _IntExtPasta_pec_J As JoinCondition = Nothing

	Private _joinparameter As JoinParameter
End Class
''' <summary>
''' Lists the joins registered on this entity's Query. Looking up an alias returns a JoinClause over
''' the stored JoinParameter, or Nothing when no join has that alias.
''' </summary>
<ComVisible(false)>Public Class JoinsProxy
	Inherits ListJoinsParameter

	Public Default ReadOnly Property Item(Byval JoinedAlias as String) as JoinClause
		Get
			if Me.Contains (JoinedAlias) Then
				' A new JoinClause wrapper is built on every lookup, so its cached condition
				' fields do not carry over between lookups. The conditions themselves persist in
				' the shared JoinParameter.
				Return new JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If
		End Get
	End Property		

End Class
End Class
