' Maps the ComissaoUnidadePer table onto a SqlClientEntity: typed and string access to its six
' columns, loading by the four-column key, and ADODB commands for insert, update and delete. The
' Parameters factories, the column-name holders and a private cache of Field slots feed the typed
' properties and the command builders. Those builders append parameters in fixed orders that the
' SQL placeholders and key text depend on. Info objects carry row values in and out: AddNew,
' Insert and Alter validate them first, Delete works by key, and GetInfoData copies the current
' row back out. Where, Aggregate and Joins expose lazily built helpers that register parameters on
' this entity's shared Query.
Imports Talledex.UAU.DAL 
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports System.Text


''' <summary>
''' Base for the entity; QuerySource names the table that every SQL string built here reads from or
''' writes to.
''' </summary>
Public MustInherit Class _ComissaoUnidadePer
	Inherits SqlClientEntity

	Public Sub New() 
		' Set before any load or command is built, because LoadAll, LoadByPrimaryKey and the
		' command builders all splice QuerySource into their SQL text.
		Me.QuerySource = "ComissaoUnidadePer"
	End Sub

		Public Overrides Sub AddNew()
		MyBase.AddNew()
				End Sub

	''' <summary>
	''' Passes no parameters, so the base load runs a plain "SELECT * FROM ComissaoUnidadePer" and
	''' every row of the table is loaded.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing
		
    	
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)
	End Function

	''' <summary>
	''' The four key values are bound as parameters, not spliced into the SQL. The parameters are
	''' added in the same order as GetPrimaryKeyFields and GetDeleteCommand use: EmpresaUnid,
	''' NumCom, NumPerUnid, ProdUnid.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal EmpresaUnid_cup As Int16, ByVal NumCom_cup As Int32, ByVal NumPerUnid_cup As Int32, ByVal ProdUnid_cup As Int32) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim ValueNoSP As String = ""
		parameters.Add(_ComissaoUnidadePer.Parameters.EmpresaUnid_cup, EmpresaUnid_cup)
		parameters.Add(_ComissaoUnidadePer.Parameters.NumCom_cup, NumCom_cup)
		parameters.Add(_ComissaoUnidadePer.Parameters.NumPerUnid_cup, NumPerUnid_cup)
		parameters.Add(_ComissaoUnidadePer.Parameters.ProdUnid_cup, ProdUnid_cup)
		' The declaration text built from the bound parameters is put in front of the SELECT, so
		' the WHERE text that follows can refer to the parameter names.
		Dim ParamenterNoSP As String = CriaDeclaracaoParametros(parameters)

		' The SQL ends at "WHERE " for now; the key condition from GetWherePrimaryKey is appended
		' at the return, so the final text is declarations, then SELECT, then the key condition.
		Dim SQLValues As String = ParamenterNoSP & "SELECT * FROM [" + Me.QuerySource + "] WHERE " & ValueNoSP

		ValueNoSP = Me.GetWherePrimaryKey()
	
    	
		Return MyBase.LoadFromSql(SQLValues + ValueNoSP, parameters)
	End Function

	Public Function ColumnNamesCOM() As ComissaoUnidadePerColumnNames
		' A Static local in an instance method lives once per entity instance. Each entity
		' therefore builds its column-name holder on first call and then returns that same object.
		Static colunasCom As ComissaoUnidadePerColumnNames
		If colunasCom Is Nothing Then
			colunasCom = New ComissaoUnidadePerColumnNames()
		End If
		Return colunasCom
	End Function

	''' <summary>
	''' Parameter factories, one per column. Each read makes a fresh call to CriaADODBAParameter
	''' with the column's name, SQL type and size. Only UsrCad_cup has a size, 8 for its VarChar;
	''' the rest pass 0.
	''' </summary>
	<ComVisible(False)>Public Class Parameters 
	
		Public Shared ReadOnly Property NumCom_cup() As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@NumCom_cup", SqlDbType.Int, 0)				
			End Get
		End Property
	
		Public Shared ReadOnly Property EmpresaUnid_cup() As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@EmpresaUnid_cup", SqlDbType.SmallInt, 0)				
			End Get
		End Property
	
		Public Shared ReadOnly Property ProdUnid_cup() As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@ProdUnid_cup", SqlDbType.Int, 0)				
			End Get
		End Property
	
		Public Shared ReadOnly Property NumPerUnid_cup() As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@NumPerUnid_cup", SqlDbType.Int, 0)				
			End Get
		End Property
	
		Public Shared ReadOnly Property DataCad_cup() As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@DataCad_cup", SqlDbType.DateTime, 0)				
			End Get
		End Property
	
		Public Shared ReadOnly Property UsrCad_cup() As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@UsrCad_cup", SqlDbType.VarChar, 8)				
			End Get
		End Property
	
	End Class 
   
   ''' <summary>
   ''' Exposes the column names as instance properties, so callers that need an object, such as COM
   ''' clients of this ComClass, get the same strings that the ColumnNames constants hold.
   ''' </summary>
   <Microsoft.VisualBasic.ComClass()>
	Public Class ComissaoUnidadePerColumnNames
        
		Public ReadOnly Property NumCom_cup() As String
			Get
				Return "NumCom_cup"
			End Get        
		End Property
        
		Public ReadOnly Property EmpresaUnid_cup() As String
			Get
				Return "EmpresaUnid_cup"
			End Get        
		End Property
        
		Public ReadOnly Property ProdUnid_cup() As String
			Get
				Return "ProdUnid_cup"
			End Get        
		End Property
        
		Public ReadOnly Property NumPerUnid_cup() As String
			Get
				Return "NumPerUnid_cup"
			End Get        
		End Property
        
		Public ReadOnly Property DataCad_cup() As String
			Get
				Return "DataCad_cup"
			End Get        
		End Property
        
		Public ReadOnly Property UsrCad_cup() As String
			Get
				Return "UsrCad_cup"
			End Get        
		End Property
        
	End Class
	    
	''' <summary>
	''' Compile-time column names; the where, aggregate and join tear-offs use them so the names
	''' match the parameter names without the leading "@".
	''' </summary>
	<ComVisible(False)>Public Class ColumnNames
		
		Public Const NumCom_cup As String = "NumCom_cup"
		Public Const EmpresaUnid_cup As String = "EmpresaUnid_cup"
		Public Const ProdUnid_cup As String = "ProdUnid_cup"
		Public Const NumPerUnid_cup As String = "NumPerUnid_cup"
		Public Const DataCad_cup As String = "DataCad_cup"
		Public Const UsrCad_cup As String = "UsrCad_cup"
	End Class 
	
	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot and its column name to
	''' GetField, so every column access goes through the same lookup.
	''' </summary>
	Private Class MyFields 
			Private _NumCom_cup As UAUADODB.Field	
			Private _EmpresaUnid_cup As UAUADODB.Field	
			Private _ProdUnid_cup As UAUADODB.Field	
			Private _NumPerUnid_cup As UAUADODB.Field	
			Private _DataCad_cup As UAUADODB.Field	
			Private _UsrCad_cup As UAUADODB.Field	
		
			Public Sub New()
		End Sub
     	
		Public Property NumCom_cup() As UAUADODB.Field
			Get
				Return _NumCom_cup
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumCom_cup = value
			End Set
		End Property
	
		Public Property EmpresaUnid_cup() As UAUADODB.Field
			Get
				Return _EmpresaUnid_cup
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EmpresaUnid_cup = value
			End Set
		End Property
	
		Public Property ProdUnid_cup() As UAUADODB.Field
			Get
				Return _ProdUnid_cup
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ProdUnid_cup = value
			End Set
		End Property
	
		Public Property NumPerUnid_cup() As UAUADODB.Field
			Get
				Return _NumPerUnid_cup
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumPerUnid_cup = value
			End Set
		End Property
	
		Public Property DataCad_cup() As UAUADODB.Field
			Get
				Return _DataCad_cup
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataCad_cup = value
			End Set
		End Property
	
		Public Property UsrCad_cup() As UAUADODB.Field
			Get
				Return _UsrCad_cup
			End Get
			Set(ByVal value As UAUADODB.Field)
				_UsrCad_cup = value
			End Set
		End Property
	
	End Class

	''' <summary>
	''' One MyFields per entity instance, so the Field slots are not shared between entities.
	''' </summary>
	Private fields As New MyFields()		
	''' <summary>
	''' Created on first read of Where or Aggregate and then kept for the life of the entity.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing	

		''' <summary>
		''' Typed column accessors read and write the current row through the base Get/Set helpers
		''' for each type. Int16 is used for EmpresaUnid_cup to match its SmallInt parameter.
		''' </summary>
		Public Overridable Property NumCom_cup() As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumCom_cup, "NumCom_cup"))
			End Get
			Set(ByVal value As Int32)
				MyBase.SetInteger(MyBase.GetField(fields.NumCom_cup, "NumCom_cup"), value)
			End Set
		End Property

		Public Overridable Property EmpresaUnid_cup() As Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.EmpresaUnid_cup, "EmpresaUnid_cup"))
			End Get
			Set(ByVal value As Int16)
				MyBase.SetShort(MyBase.GetField(fields.EmpresaUnid_cup, "EmpresaUnid_cup"), value)
			End Set
		End Property

		Public Overridable Property ProdUnid_cup() As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.ProdUnid_cup, "ProdUnid_cup"))
			End Get
			Set(ByVal value As Int32)
				MyBase.SetInteger(MyBase.GetField(fields.ProdUnid_cup, "ProdUnid_cup"), value)
			End Set
		End Property

		Public Overridable Property NumPerUnid_cup() As Int32
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumPerUnid_cup, "NumPerUnid_cup"))
			End Get
			Set(ByVal value As Int32)
				MyBase.SetInteger(MyBase.GetField(fields.NumPerUnid_cup, "NumPerUnid_cup"), value)
			End Set
		End Property

		Public Overridable Property DataCad_cup() As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_cup, "DataCad_cup"))
			End Get
			Set(ByVal value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataCad_cup, "DataCad_cup"), value)
			End Set
		End Property

		Public Overridable Property UsrCad_cup() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrCad_cup, "UsrCad_cup"))
			End Get
			Set(ByVal value As String)
				MyBase.SetString(MyBase.GetField(fields.UsrCad_cup, "UsrCad_cup"), value)
			End Set
		End Property


	''' <summary>
	''' String view of the column. A null column reads as an empty string and an empty string writes
	''' null, so "" round-trips as null; any other text is parsed by SetIntegerAsString and stored
	''' through the typed setter.
	''' </summary>
	Public Overridable Property s_NumCom_cup() As String
		Get
			If Me.IsColumnNull("NumCom_cup") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCom_cup, "NumCom_cup"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("NumCom_cup")
			Else
				Me.NumCom_cup = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null and empty-string mapping as s_NumCom_cup, parsed as a short to fit the SmallInt
	''' column.
	''' </summary>
	Public Overridable Property s_EmpresaUnid_cup() As String
		Get
			If Me.IsColumnNull("EmpresaUnid_cup") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaUnid_cup, "EmpresaUnid_cup"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("EmpresaUnid_cup")
			Else
				Me.EmpresaUnid_cup = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ProdUnid_cup() As String
		Get
			If Me.IsColumnNull("ProdUnid_cup") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.ProdUnid_cup, "ProdUnid_cup"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("ProdUnid_cup")
			Else
				Me.ProdUnid_cup = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumPerUnid_cup() As String
		Get
			If Me.IsColumnNull("NumPerUnid_cup") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPerUnid_cup, "NumPerUnid_cup"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("NumPerUnid_cup")
			Else
				Me.NumPerUnid_cup = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' An empty string stores null; other text is parsed to a DateTime by SetDateTimeAsString
	''' before it is stored.
	''' </summary>
	Public Overridable Property s_DataCad_cup() As String
		Get
			If Me.IsColumnNull("DataCad_cup") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_cup, "DataCad_cup"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("DataCad_cup")
			Else
				Me.DataCad_cup = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Only the empty string maps to null here; whitespace or any other text is stored as given
	''' through SetStringAsString.
	''' </summary>
	Public Overridable Property s_UsrCad_cup() As String
		Get
			If Me.IsColumnNull("UsrCad_cup") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_cup, "UsrCad_cup"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				SetColumnNull("UsrCad_cup")
			Else
				Me.UsrCad_cup = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' One WhereClause per entity, built on first read; it adds its filters to this entity's Query.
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
	''' One AggregateClause per entity, built on first read; it adds its aggregates to this entity's
	''' Query.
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
	''' Builds a positional INSERT from the parameters that CreateParameters appends. Columns and
	''' "?" placeholders come out in the same order, so the values bind by position.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass()
		Dim SbColuns As New StringBuilder()
		Dim SbValues As New StringBuilder()
		Dim p As UAUADODB.Parameter

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Always adds six parameters, so the two builders below are never empty when the trailing
		' comma is cut off.
		CreateParameters(cmd)

		For Each p In cmd.Parameters
			SbColuns.Append("[")
			' Column names are taken from the parameter names with "@" removed, for example
			' "@NumCom_cup" becomes [NumCom_cup].
			SbColuns.Append(p.Name.Replace("@", ""))
			SbColuns.Append("]")
			SbColuns.Append(",")

			SbValues.Append("?")
			SbValues.Append(",")
		Next
		' Example result: INSERT INTO [ComissaoUnidadePer]
		' ([NumCom_cup],[EmpresaUnid_cup],[ProdUnid_cup],[NumPerUnid_cup],[DataCad_cup],[UsrCad_cup])
		' VALUES (?,?,?,?,?,?). ToString(0, Length - 1) drops the final comma of each list.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, SbColuns.ToString(0, SbColuns.Length - 1), SbValues.ToString(0, (SbValues.Length - 1)))
		Return cmd
	End Function


	''' <summary>
	''' Uses the same six parameters, in the same order as insert, and leaves the SET and WHERE text
	''' to GetSQLUpdate, which receives that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New CommandClass()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function


	''' <summary>
	''' Binds only the four key parameters, in primary-key order. The declaration text is put before
	''' the DELETE so the WHERE text from GetWherePrimaryKey can refer to them.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strsql As New System.Text.StringBuilder()
		Dim cmd As UAUADODB.Command = New CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_ComissaoUnidadePer.Parameters.EmpresaUnid_cup)
		cmd.Parameters.Append(_ComissaoUnidadePer.Parameters.NumCom_cup)
		cmd.Parameters.Append(_ComissaoUnidadePer.Parameters.NumPerUnid_cup)
		cmd.Parameters.Append(_ComissaoUnidadePer.Parameters.ProdUnid_cup)
		
		cmd.CommandText = CriaDeclaracaoParametros(cmd)
		cmd.CommandText = cmd.CommandText & "DELETE FROM [" +  Me.QuerySource + "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' This order sets the column and "?" order of the INSERT and the parameter order given to
	''' GetSQLUpdate; reordering it changes both.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		
		cmd.Parameters.Append(_ComissaoUnidadePer.Parameters.NumCom_cup)	
		
		cmd.Parameters.Append(_ComissaoUnidadePer.Parameters.EmpresaUnid_cup)	
		
		cmd.Parameters.Append(_ComissaoUnidadePer.Parameters.ProdUnid_cup)	
		
		cmd.Parameters.Append(_ComissaoUnidadePer.Parameters.NumPerUnid_cup)	
		
		cmd.Parameters.Append(_ComissaoUnidadePer.Parameters.DataCad_cup)	
		
		cmd.Parameters.Append(_ComissaoUnidadePer.Parameters.UsrCad_cup)	
		
	End Sub

	''' <summary>
	''' Key column order; it matches the order in which LoadByPrimaryKey and GetDeleteCommand append
	''' their key parameters, so keep them aligned.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As string()
		Return New String(){"EmpresaUnid_cup","NumCom_cup","NumPerUnid_cup","ProdUnid_cup"}
	End Function

	''' <summary>
	''' Index is zero-based: 2 means Rewind then two MoveNext calls. Index 0 or below stays on the
	''' first position. Index RowCount or above makes RowCount - 1 moves, which ends on the last
	''' row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' With no rows loaded, RowCount is 0 and any Index of 0 or more lands here. The loop from
		' 0 to -2 then runs no times, so only Rewind happens.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i As Integer = 0 To Me.RowCount - 2
		 		Me.MoveNext()
			Next

		ElseIf Index <= 0 Then
			Me.Rewind()

		Else
			Me.Rewind()
			' Example: Index 3 of 5 rows makes moves for i = 0, 1, 2 and ends on the fourth row.
			For i As Integer = 0 To Index - 1
		 		Me.MoveNext()
			Next
		End If

	End Sub

	''' <summary>
	''' Created on first read of Joins and handed once to Query.SetJoins, so joins added through the
	''' proxy reach the same query this entity runs.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			
			Return _joins

		End Get
	    End Property


		''' <summary>
		''' Entry point for validating an info object before AddNew, Insert or Alter; the bare Throw
		''' passes the exception on with its stack intact.
		''' </summary>
		Private Sub ValidaDados(ByVal objComissaoUnidadePerInfo As ComissaoUnidadePerInfo)
		Try



			ValidaDadosNotNull(objComissaoUnidadePerInfo)

		Catch ex As Exception
			Throw
		End Try
		End Sub

		Private Sub ValidaDELETE(ByVal EmpresaUnid_cup As Int16, ByVal NumCom_cup As Int32, ByVal NumPerUnid_cup As Int32, ByVal ProdUnid_cup As Int32)
		

		End Sub




		''' <summary>
		''' Collects every missing required column into one comma-ended list and throws once. With
		''' both missing, the second argument is "DataCad_cup,UsrCad_cup,".
		''' </summary>
		Private Sub ValidaDadosNotNull(ByVal objComissaoUnidadePerInfo As ComissaoUnidadePerInfo)
		Dim sColunas As String = ""

		Try
			' DataCad_cup counts as missing when it equals the value CDate gives for this midnight
			' time text.
			If objComissaoUnidadePerInfo.DataCad_cup = CDate("#12:00:00 AM#") Then sColunas =  sColunas + "DataCad_cup,"
			' Only Nothing counts as missing for UsrCad_cup; an empty string passes this check.
			If objComissaoUnidadePerInfo.UsrCad_cup Is Nothing Then sColunas =  sColunas + "UsrCad_cup," 
           
			If sColunas <> "" Then
				Throw New ExceptionValoresInvalidos("", sColunas)
			End If

		Catch ex As Exception
			Throw
		End Try

		End Sub

		''' <summary>
		''' Validates first, so an invalid info leaves the rows unchanged. If rows are loaded and
		''' FindByPrimaryKey leaves the view off EOF, the current row is overwritten with the info's
		''' values instead of adding a second row with the same key.
		''' </summary>
		Public Overloads Sub AddNew(ByVal objComissaoUnidadePerInfo As ComissaoUnidadePerInfo)
		Try
			ValidaDados(objComissaoUnidadePerInfo)

			' With no rows loaded there is nothing to search, so a new row is always started.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objComissaoUnidadePerInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' The assignments run on whichever row is current, either the newly added row or the
			' found one, so all six columns are written in both cases.
			Me.NumCom_cup = objComissaoUnidadePerInfo.NumCom_cup
			Me.EmpresaUnid_cup = objComissaoUnidadePerInfo.EmpresaUnid_cup
			Me.ProdUnid_cup = objComissaoUnidadePerInfo.ProdUnid_cup
			Me.NumPerUnid_cup = objComissaoUnidadePerInfo.NumPerUnid_cup
			Me.DataCad_cup = objComissaoUnidadePerInfo.DataCad_cup
			Me.UsrCad_cup = objComissaoUnidadePerInfo.UsrCad_cup
        

		Catch ex As Exception
			Throw
		End Try
		End Sub

		''' <summary>
		''' Validation runs before the base insert, so a row missing DataCad_cup or UsrCad_cup is
		''' rejected before any command is sent.
		''' </summary>
		Public Sub Insert(ByVal objComissaoUnidadePerInfo As ComissaoUnidadePerInfo)
		Try
			ValidaDados(objComissaoUnidadePerInfo)
           
			MyBase.Insert(objComissaoUnidadePerInfo)

       	Catch ex As Exception
			Throw
		End Try
		End Sub

		''' <summary>
		''' Same validation gate as Insert, then the base update.
		''' </summary>
		Public Sub Alter(ByVal objComissaoUnidadePerInfo As ComissaoUnidadePerInfo)
		Try
			ValidaDados(objComissaoUnidadePerInfo)

			MyBase.Alter(objComissaoUnidadePerInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Builds an info holding only the four key columns and passes it to the info overload. The
	''' non-key fields are left unset, which is enough because deletion goes by key.
	''' </summary>
	Public Sub Delete(ByVal EmpresaUnid_cup As Int16, ByVal NumCom_cup As Int32, ByVal NumPerUnid_cup As Int32, ByVal ProdUnid_cup As Int32)
		Try
			ValidaDELETE(EmpresaUnid_cup , NumCom_cup , NumPerUnid_cup , ProdUnid_cup )
           
            Dim IComissaoUnidadePer As New ComissaoUnidadePerInfo()
	
			IComissaoUnidadePer.EmpresaUnid_cup = EmpresaUnid_cup
			IComissaoUnidadePer.NumCom_cup = NumCom_cup
			IComissaoUnidadePer.NumPerUnid_cup = NumPerUnid_cup
			IComissaoUnidadePer.ProdUnid_cup = ProdUnid_cup
	
			Delete(IComissaoUnidadePer)

        Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Deletes through the base first, then removes the same key from the rows held in memory so
	''' the loaded rows match the table.
	''' </summary>
	Public Sub Delete(ByVal objComissaoUnidadePerInfo As ComissaoUnidadePerInfo)
		Dim objComissaoUnidadePer As New ComissaoUnidadePer()
		Try

			ValidaDELETE(objComissaoUnidadePerInfo.EmpresaUnid_cup, objComissaoUnidadePerInfo.NumCom_cup, objComissaoUnidadePerInfo.NumPerUnid_cup, objComissaoUnidadePerInfo.ProdUnid_cup)
            
			MyBase.Delete(objComissaoUnidadePerInfo)

        	' Skipped when no rows are loaded, since there is nothing local to remove.
        	If Me.RowCount <> 0 Then

				' The current position and filter are saved here because FindByPrimaryKey moves
				' the view. RestaurarPosicaoFiltro puts them back at the end, so callers keep
				' their place.
				Me.ArmazenarPosicaoEFiltro()
				
				' A key-only info is enough for the search, since FindByPrimaryKey is given just
				' the four key columns.
				Dim pk As New ComissaoUnidadePerInfo()
				
				pk.EmpresaUnid_cup= objComissaoUnidadePerInfo.EmpresaUnid_cup
				pk.NumCom_cup= objComissaoUnidadePerInfo.NumCom_cup
				pk.NumPerUnid_cup= objComissaoUnidadePerInfo.NumPerUnid_cup
				pk.ProdUnid_cup= objComissaoUnidadePerInfo.ProdUnid_cup
		   
				Me.FindByPrimaryKey(pk)

				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete()
					' AcceptChanges right after the view delete commits the removal locally, since
					' the database delete has already run above.
					Me.AcceptChanges()
				End If

				Me.RestaurarPosicaoFiltro()

			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' When the view has no current row, with EOF or BOF set, a new info with default
	''' values is returned rather than Nothing.
	''' </summary>
	Public  Function GetInfoData() As ComissaoUnidadePerInfo
			Dim objComissaoUnidadePerInfo As New ComissaoUnidadePerInfo()
			' Checked before reading any column, because the typed getters would otherwise read
			' through a view with no current row.
			Dim EOF_BOF As Boolean = Me.DefaultView.EOF OrElse Me.DefaultView.BOF

			If Not EOF_BOF Then
			
        		
				objComissaoUnidadePerInfo.NumCom_cup = Me.NumCom_cup
			
				objComissaoUnidadePerInfo.EmpresaUnid_cup = Me.EmpresaUnid_cup
			
				objComissaoUnidadePerInfo.ProdUnid_cup = Me.ProdUnid_cup
			
				objComissaoUnidadePerInfo.NumPerUnid_cup = Me.NumPerUnid_cup
			
				objComissaoUnidadePerInfo.DataCad_cup = Me.DataCad_cup
			
				objComissaoUnidadePerInfo.UsrCad_cup = Me.UsrCad_cup
			
			End If
			Return objComissaoUnidadePerInfo
		End Function

	''' <summary>
	''' Builds equality filters on this entity's Query; each column property adds its WhereParameter
	''' once and then returns the same object.
	''' </summary>
	<ComVisible(False)>Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

				#Region "TearOff's"
		''' <summary>
		''' Each property read here builds a new equality WhereParameter and adds it to the query,
		''' so reading the same property twice adds two filters; the cached properties on
		''' WhereClause avoid that.
		''' </summary>
		<ComVisible(False)>Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumCom_cup() As WhereParameter
				Get
					' The filter pairs the column name with its typed parameter and the Equal
					' operand; other operands and values are set on the returned WhereParameter by
					' its caller.
					Dim where As WhereParameter = new WhereParameter(ColumnNames.NumCom_cup, Parameters.NumCom_cup, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaUnid_cup() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.EmpresaUnid_cup, Parameters.EmpresaUnid_cup, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProdUnid_cup() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.ProdUnid_cup, Parameters.ProdUnid_cup, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPerUnid_cup() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.NumPerUnid_cup, Parameters.NumPerUnid_cup, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_cup() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.DataCad_cup, Parameters.DataCad_cup, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_cup() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.UsrCad_cup, Parameters.UsrCad_cup, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

    	''' <summary>
    	''' The first read adds the filter through TearOff and caches it; later reads return the
    	''' cached filter without adding another.
    	''' </summary>
    	Public ReadOnly Property NumCom_cup() As WhereParameter 
			Get
				If _NumCom_cup_W Is Nothing Then
					_NumCom_cup_W = TearOff.NumCom_cup
				End If
				Return _NumCom_cup_W
			End Get
		End Property

		Public ReadOnly Property EmpresaUnid_cup() As WhereParameter 
			Get
				If _EmpresaUnid_cup_W Is Nothing Then
					_EmpresaUnid_cup_W = TearOff.EmpresaUnid_cup
				End If
				Return _EmpresaUnid_cup_W
			End Get
		End Property

		Public ReadOnly Property ProdUnid_cup() As WhereParameter 
			Get
				If _ProdUnid_cup_W Is Nothing Then
					_ProdUnid_cup_W = TearOff.ProdUnid_cup
				End If
				Return _ProdUnid_cup_W
			End Get
		End Property

		Public ReadOnly Property NumPerUnid_cup() As WhereParameter 
			Get
				If _NumPerUnid_cup_W Is Nothing Then
					_NumPerUnid_cup_W = TearOff.NumPerUnid_cup
				End If
				Return _NumPerUnid_cup_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cup() As WhereParameter 
			Get
				If _DataCad_cup_W Is Nothing Then
					_DataCad_cup_W = TearOff.DataCad_cup
				End If
				Return _DataCad_cup_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cup() As WhereParameter 
			Get
				If _UsrCad_cup_W Is Nothing Then
					_UsrCad_cup_W = TearOff.UsrCad_cup
				End If
				Return _UsrCad_cup_W
			End Get
		End Property

		Private _NumCom_cup_W As WhereParameter = Nothing
		Private _EmpresaUnid_cup_W As WhereParameter = Nothing
		Private _ProdUnid_cup_W As WhereParameter = Nothing
		Private _NumPerUnid_cup_W As WhereParameter = Nothing
		Private _DataCad_cup_W As WhereParameter = Nothing
		Private _UsrCad_cup_W As WhereParameter = Nothing

			''' <summary>
			''' Clears the cached filters and flushes the query's where parameters together.
			''' Clearing only the cache would make the next read add a duplicate, and flushing only
			''' the query would leave cached filters that the query no longer holds.
			''' </summary>
			Public Sub WhereClauseReset()

			_NumCom_cup_W  = Nothing
			_EmpresaUnid_cup_W  = Nothing
			_ProdUnid_cup_W  = Nothing
			_NumPerUnid_cup_W  = Nothing
			_DataCad_cup_W  = Nothing
			_UsrCad_cup_W  = Nothing	
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

	''' <summary>
	''' Same pattern as WhereClause, but for aggregate parameters: each column's aggregate is added
	''' to the Query once per reset cycle.
	''' </summary>
	<ComVisible(False)>Public Class AggregateClause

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
		<ComVisible(False)>Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		''' <summary>
		''' Every read adds a new AggregateParameter to the query; use the cached properties below
		''' to get at most one per column.
		''' </summary>
		Public ReadOnly Property NumCom_cup() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCom_cup, Parameters.NumCom_cup)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpresaUnid_cup() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaUnid_cup, Parameters.EmpresaUnid_cup)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ProdUnid_cup() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProdUnid_cup, Parameters.ProdUnid_cup)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumPerUnid_cup() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPerUnid_cup, Parameters.NumPerUnid_cup)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_cup() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cup, Parameters.DataCad_cup)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_cup() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cup, Parameters.UsrCad_cup)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached on first read, so repeated reads refer to the single aggregate already added to
		''' the query.
		''' </summary>
		Public ReadOnly Property NumCom_cup() As AggregateParameter 
			Get
				If _NumCom_cup_W Is Nothing Then
					_NumCom_cup_W = TearOff.NumCom_cup
				End If
				Return _NumCom_cup_W
			End Get
		End Property

		Public ReadOnly Property EmpresaUnid_cup() As AggregateParameter 
			Get
				If _EmpresaUnid_cup_W Is Nothing Then
					_EmpresaUnid_cup_W = TearOff.EmpresaUnid_cup
				End If
				Return _EmpresaUnid_cup_W
			End Get
		End Property

		Public ReadOnly Property ProdUnid_cup() As AggregateParameter 
			Get
				If _ProdUnid_cup_W Is Nothing Then
					_ProdUnid_cup_W = TearOff.ProdUnid_cup
				End If
				Return _ProdUnid_cup_W
			End Get
		End Property

		Public ReadOnly Property NumPerUnid_cup() As AggregateParameter 
			Get
				If _NumPerUnid_cup_W Is Nothing Then
					_NumPerUnid_cup_W = TearOff.NumPerUnid_cup
				End If
				Return _NumPerUnid_cup_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cup() As AggregateParameter 
			Get
				If _DataCad_cup_W Is Nothing Then
					_DataCad_cup_W = TearOff.DataCad_cup
				End If
				Return _DataCad_cup_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cup() As AggregateParameter 
			Get
				If _UsrCad_cup_W Is Nothing Then
					_UsrCad_cup_W = TearOff.UsrCad_cup
				End If
				Return _UsrCad_cup_W
			End Get
		End Property


		Private _NumCom_cup_W As AggregateParameter = Nothing
		Private _EmpresaUnid_cup_W As AggregateParameter = Nothing
		Private _ProdUnid_cup_W As AggregateParameter = Nothing
		Private _NumPerUnid_cup_W As AggregateParameter = Nothing
		Private _DataCad_cup_W As AggregateParameter = Nothing
		Private _UsrCad_cup_W As AggregateParameter = Nothing


			''' <summary>
			''' Resets the cache and the query's aggregate list together, for the same reason as
			''' WhereClauseReset.
			''' </summary>
			Public Sub AggregateClauseReset()

		_NumCom_cup_W  = Nothing
		_EmpresaUnid_cup_W  = Nothing
		_ProdUnid_cup_W  = Nothing
		_NumPerUnid_cup_W  = Nothing
		_DataCad_cup_W  = Nothing
		_UsrCad_cup_W  = Nothing
			Me._entity.Query.FlushAggregateParameters()

			End Sub
		
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

	End Class

	''' <summary>
	''' Wraps one JoinParameter from the proxy and builds join conditions on it, reusing any
	''' condition already stored under the same key.
	''' </summary>
	<ComVisible(False)>Public Class JoinClause

		Public Sub New(Byval JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn (ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable( ColumnName)
		End Sub 
	
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The dictionary and the per-column caches are cleared together, so no cached property
		''' keeps returning a condition the join no longer holds.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumCom_cup_J = Nothing
			_EmpresaUnid_cup_J = Nothing
			_ProdUnid_cup_J = Nothing
			_NumPerUnid_cup_J = Nothing
			_DataCad_cup_J = Nothing
			_UsrCad_cup_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim FromColumnName As String
			Dim _joinCondition As JoinCondition
			
			If FromJoinClause Is Nothing Then
				FromColumnName = ColumnParameter.Name.Replace("@","")
			Else
				FromColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + ".[" + ColumnParameter.Name.Replace("@","") + "]"
			End If

			' Because an unqualified key is the bare column name, it is the same key the
			' TearOffJoinParameter properties use. Both routes then share one condition per
			' column.
			If _joinparameter.JoinConditions.ContainsKey(FromColumnName) Then
				_joinCondition = _joinparameter.JoinConditions(FromColumnName )
			Else
				_joinCondition = New JoinCondition(FromColumnName, ColumnParameter, Nothing, Operand)
				_joinparameter.AddJoinCondition(_joinCondition)
			End If
       
			Return _joinCondition        
		End Function


		''' <summary>
		''' Caches the condition from TearOff; the tear-off itself also reuses a stored condition,
		''' so repeated reads never add a second one.
		''' </summary>
		Public ReadOnly Property NumCom_cup() As JoinCondition
			Get
				If _NumCom_cup_J Is Nothing Then
					_NumCom_cup_J = TearOff.NumCom_cup
				End If
				Return _NumCom_cup_J
			End Get
		End Property

		Public ReadOnly Property EmpresaUnid_cup() As JoinCondition
			Get
				If _EmpresaUnid_cup_J Is Nothing Then
					_EmpresaUnid_cup_J = TearOff.EmpresaUnid_cup
				End If
				Return _EmpresaUnid_cup_J
			End Get
		End Property

		Public ReadOnly Property ProdUnid_cup() As JoinCondition
			Get
				If _ProdUnid_cup_J Is Nothing Then
					_ProdUnid_cup_J = TearOff.ProdUnid_cup
				End If
				Return _ProdUnid_cup_J
			End Get
		End Property

		Public ReadOnly Property NumPerUnid_cup() As JoinCondition
			Get
				If _NumPerUnid_cup_J Is Nothing Then
					_NumPerUnid_cup_J = TearOff.NumPerUnid_cup
				End If
				Return _NumPerUnid_cup_J
			End Get
		End Property

		Public ReadOnly Property DataCad_cup() As JoinCondition
			Get
				If _DataCad_cup_J Is Nothing Then
					_DataCad_cup_J = TearOff.DataCad_cup
				End If
				Return _DataCad_cup_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_cup() As JoinCondition
			Get
				If _UsrCad_cup_J Is Nothing Then
					_UsrCad_cup_J = TearOff.UsrCad_cup
				End If
				Return _UsrCad_cup_J
			End Get
		End Property


		Private _NumCom_cup_J As JoinCondition = Nothing
		Private _EmpresaUnid_cup_J As JoinCondition = Nothing
		Private _ProdUnid_cup_J As JoinCondition = Nothing
		Private _NumPerUnid_cup_J As JoinCondition = Nothing
		Private _DataCad_cup_J As JoinCondition = Nothing
		Private _UsrCad_cup_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		#Region "JoinClause TearOff's"
		''' <summary>
		''' Looks up or creates the equality condition for a column on the wrapped JoinParameter,
		''' tagged with the ComissaoUnidadePer table and keyed by the bare column name.
		''' </summary>
		<ComVisible(False)>Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
					Public ReadOnly Property NumCom_cup() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCom_cup) Then
					Return Me._clause.JoinConditions(ColumnNames.NumCom_cup)
				Else
					' Created with an empty value, the Equal operand and the table name; it is
					' added to the join's dictionary so the next lookup by this column name finds
					' it.
					Dim JoinCond As JoinCondition = New JoinCondition(ColumnNames.NumCom_cup, Parameters.NumCom_cup, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoUnidadePer")
					Me._clause.AddJoinCondition(JoinCond)
					Return JoinCond
				End If      
			End Get
		End Property

		Public ReadOnly Property EmpresaUnid_cup() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaUnid_cup) Then
					Return Me._clause.JoinConditions(ColumnNames.EmpresaUnid_cup)
				Else
					Dim JoinCond As JoinCondition = New JoinCondition(ColumnNames.EmpresaUnid_cup, Parameters.EmpresaUnid_cup, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoUnidadePer")
					Me._clause.AddJoinCondition(JoinCond)
					Return JoinCond
				End If      
			End Get
		End Property

		Public ReadOnly Property ProdUnid_cup() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.ProdUnid_cup) Then
					Return Me._clause.JoinConditions(ColumnNames.ProdUnid_cup)
				Else
					Dim JoinCond As JoinCondition = New JoinCondition(ColumnNames.ProdUnid_cup, Parameters.ProdUnid_cup, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoUnidadePer")
					Me._clause.AddJoinCondition(JoinCond)
					Return JoinCond
				End If      
			End Get
		End Property

		Public ReadOnly Property NumPerUnid_cup() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPerUnid_cup) Then
					Return Me._clause.JoinConditions(ColumnNames.NumPerUnid_cup)
				Else
					Dim JoinCond As JoinCondition = New JoinCondition(ColumnNames.NumPerUnid_cup, Parameters.NumPerUnid_cup, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoUnidadePer")
					Me._clause.AddJoinCondition(JoinCond)
					Return JoinCond
				End If      
			End Get
		End Property

		Public ReadOnly Property DataCad_cup() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cup) Then
					Return Me._clause.JoinConditions(ColumnNames.DataCad_cup)
				Else
					Dim JoinCond As JoinCondition = New JoinCondition(ColumnNames.DataCad_cup, Parameters.DataCad_cup, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoUnidadePer")
					Me._clause.AddJoinCondition(JoinCond)
					Return JoinCond
				End If      
			End Get
		End Property

		Public ReadOnly Property UsrCad_cup() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cup) Then
					Return Me._clause.JoinConditions(ColumnNames.UsrCad_cup)
				Else
					Dim JoinCond As JoinCondition = New JoinCondition(ColumnNames.UsrCad_cup, Parameters.UsrCad_cup, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoUnidadePer")
					Me._clause.AddJoinCondition(JoinCond)
					Return JoinCond
				End If      
			End Get
		End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

    End Class	

	''' <summary>
	''' The list of joins registered on Query through the Joins property; indexing by alias gives a
	''' JoinClause for that join.
	''' </summary>
	<ComVisible(False)>Public Class JoinsProxy
		Inherits ListJoinsParameter

		Public Sub New()
		End Sub

		''' <summary>
		''' Each read wraps the stored JoinParameter in a new JoinClause. Conditions live in the
		''' JoinParameter and persist across reads, while each new wrapper starts with empty caches.
		''' An unknown alias returns Nothing, so check the result before using it.
		''' </summary>
		Default Public ReadOnly Property [With](Byval JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class	

End Class
