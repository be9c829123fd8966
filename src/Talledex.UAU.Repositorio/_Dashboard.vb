' Implements the data-access entity for the Dashboard table. It has typed and string-mirrored
' accessors for eight columns, SQL command builders that the base entity uses to insert, update
' and delete, and validated add, insert, alter and delete methods that take a DashboardInfo. Rows
' are loaded through LoadAll or LoadByPrimaryKey. The accessors then read and write the loaded
' rows, and GetInfoData copies the current row back out as an info object. The Where, Aggregate
' and Joins helpers add conditions to the base Query object that the entity shares. Column names
' live in several places that must agree: ColumnNames, the GetField literals, MyFields and the
' Parameters names without their @ prefix.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices

''' <summary>
''' Concrete work needs a subclass because the class is MustInherit. The typed properties act on
''' whichever loaded row the base cursor is on, so position the cursor with Rewind, MoveNext, Item
''' or FindByPrimaryKey before reading them.
''' </summary>
Public MustInherit Class _Dashboard
	Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource is spliced into every SQL text this class builds as the table name: LoadAll,
    ''' LoadByPrimaryKey and the three command builders. Changing it retargets all of them.
    ''' </summary>
    Public sub New() 
        Me.QuerySource = "Dashboard"
    End Sub

	''' <summary>
	''' Only delegates to the base. The overload that takes a DashboardInfo, further down, validates
	''' and copies fields before it reaches the same base call.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
	
		' Nothing is passed as the parameter dictionary because the SELECT text has no
		' placeholders to bind.
		Dim parameters As ListDictionary = Nothing		
	
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
	End Function

    ''' <summary>
    ''' Loads the row whose Num_dash equals the argument and returns whatever LoadFromSql reports.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_dash As Integer) As Boolean
		Dim parameters  As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""

		' The dictionary key is the parameter object that Parameters.Num_dash builds, named
		' @Num_dash. The value is the key to bind.
		parameters.Add(_Dashboard.Parameters.Num_dash, Num_dash)
		
		' The declaration text from CriaDeclaracaoParametros is placed ahead of the SELECT in the
		' final statement.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(CType(parameters, IDictionary))
		' strWhere is still empty at this point, so nothing follows WHERE yet. The condition is
		' attached only in the concatenation at the return.
		strSQL += "SELECT * FROM [" & Me.QuerySource & "] WHERE "+strWhere
		' The key condition is filled in after the SELECT has been appended. The order still works
		' because strSQL + strWhere joins the two parts at the call, giving declarations, then
		' SELECT * FROM [Dashboard] WHERE, then the condition.
		strWhere += MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strSQL + strWhere, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It is created on the first call and the same instance is
    ''' returned afterwards.
    ''' </summary>
    Dim nu As DashboardColumnNames 
    ''' <summary>
    ''' Gives COM callers an object that carries the column names, because the ColumnNames class is
    ''' marked not visible to COM.
    ''' </summary>
    Public Function ColumnNamesCOM() as DashboardColumnNames
        If nu Is Nothing Then
            nu = New DashboardColumnNames ()
        End If
        Return nu
    End Function
    ''' <summary>
    ''' Private holder with one Field slot per column. Each typed property passes its slot to
    ''' GetField together with the column name, so the eight slots and the eight names must stay
    ''' paired.
    ''' </summary>
    Private Class MyFields    

    	Private _Num_dash As Field
    	Private _NumDashMod_dash As Field
    	Private _Nome_dash As Field
    	Private _AtInat_dash As Field
    	Private _UsrCad_dash As Field
    	Private _DataCad_dash As Field
    	Private _UsrAlt_dash As Field
    	Private _DataAlt_dash As Field

		Public Property Num_dash As Field
			Get
				Return _Num_dash
			End Get
			Set
				_Num_dash = Value
			End Set
		End Property
		Public Property NumDashMod_dash As Field
			Get
				Return _NumDashMod_dash
			End Get
			Set
				_NumDashMod_dash = Value
			End Set
		End Property
		Public Property Nome_dash As Field
			Get
				Return _Nome_dash
			End Get
			Set
				_Nome_dash = Value
			End Set
		End Property
		Public Property AtInat_dash As Field
			Get
				Return _AtInat_dash
			End Get
			Set
				_AtInat_dash = Value
			End Set
		End Property
		Public Property UsrCad_dash As Field
			Get
				Return _UsrCad_dash
			End Get
			Set
				_UsrCad_dash = Value
			End Set
		End Property
		Public Property DataCad_dash As Field
			Get
				Return _DataCad_dash
			End Get
			Set
				_DataCad_dash = Value
			End Set
		End Property
		Public Property UsrAlt_dash As Field
			Get
				Return _UsrAlt_dash
			End Get
			Set
				_UsrAlt_dash = Value
			End Set
		End Property
		Public Property DataAlt_dash As Field
			Get
				Return _DataAlt_dash
			End Get
			Set
				_DataAlt_dash = Value
			End Set
		End Property

    End Class
	''' <summary>
	''' Each entity instance gets its own MyFields, so field slots are not shared between entities.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' Set and Get both go through GetField with the literal column name. That literal equals the
	''' ColumnNames constant of the same name, and a renamed column needs both changed.
	''' </summary>
	Public Overridable Property Num_dash As Integer
		Set
			SetInteger(GetField(Me.fields.Num_dash, "Num_dash"), Value)
		End Set
		Get
			Return GetInteger(GetField(Me.fields.Num_dash, "Num_dash"))
		End Get
	End Property
	Public Overridable Property NumDashMod_dash As Integer
		Set
			SetInteger(GetField(Me.fields.NumDashMod_dash, "NumDashMod_dash"), Value)
		End Set
		Get
			Return GetInteger(GetField(Me.fields.NumDashMod_dash, "NumDashMod_dash"))
		End Get
	End Property
	Public Overridable Property Nome_dash As String
		Set
			SetString(GetField(Me.fields.Nome_dash, "Nome_dash"), Value)
		End Set
		Get
			Return GetString(GetField(Me.fields.Nome_dash, "Nome_dash"))
		End Get
	End Property
	''' <summary>
	''' Held as a Byte, in line with the TinyInt type of its parameter.
	''' </summary>
	Public Overridable Property AtInat_dash As Byte
		Set
			SetByte(GetField(Me.fields.AtInat_dash, "AtInat_dash"), Value)
		End Set
		Get
			Return GetByte(GetField(Me.fields.AtInat_dash, "AtInat_dash"))
		End Get
	End Property
	Public Overridable Property UsrCad_dash As String
		Set
			SetString(GetField(Me.fields.UsrCad_dash, "UsrCad_dash"), Value)
		End Set
		Get
			Return GetString(GetField(Me.fields.UsrCad_dash, "UsrCad_dash"))
		End Get
	End Property
	Public Overridable Property DataCad_dash As DateTime
		Set
			SetDateTime(GetField(Me.fields.DataCad_dash, "DataCad_dash"), Value)
		End Set
		Get
			Return GetDateTime(GetField(Me.fields.DataCad_dash, "DataCad_dash"))
		End Get
	End Property
	Public Overridable Property UsrAlt_dash As String
		Set
			SetString(GetField(Me.fields.UsrAlt_dash, "UsrAlt_dash"), Value)
		End Set
		Get
			Return GetString(GetField(Me.fields.UsrAlt_dash, "UsrAlt_dash"))
		End Get
	End Property
	Public Overridable Property DataAlt_dash As DateTime
		Set
			SetDateTime(GetField(Me.fields.DataAlt_dash, "DataAlt_dash"), Value)
		End Set
		Get
			Return GetDateTime(GetField(Me.fields.DataAlt_dash, "DataAlt_dash"))
		End Get
	End Property


	''' <summary>
	''' The string mirror treats the empty string as a database null in both directions. A null
	''' column reads back as String.Empty, and writing String.Empty nulls the column instead of
	''' parsing it. For example, s_Num_dash = "" nulls Num_dash, while s_Num_dash = "42" goes
	''' through SetIntegerAsString and then the typed Num_dash setter.
	''' </summary>
	Public Overridable Property s_Num_dash As String
		Set
		    If String.Empty = value Then
				SetColumnNull("Num_dash")
			Else
				Num_dash = SetIntegerAsString(Value)
			End If
		End Set
		Get
			' IsColumnNull is checked first so the value converter is only asked for non-null
			' values.
			If Me.IsColumnNull("Num_dash") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(Me.fields.Num_dash, "Num_dash"))
			End If
		End Get
	End Property
	Public Overridable Property s_NumDashMod_dash As String
		Set
		    If String.Empty = value Then
				SetColumnNull("NumDashMod_dash")
			Else
				NumDashMod_dash = SetIntegerAsString(Value)
			End If
		End Set
		Get
			If Me.IsColumnNull("NumDashMod_dash") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(Me.fields.NumDashMod_dash, "NumDashMod_dash"))
			End If
		End Get
	End Property
	''' <summary>
	''' An empty text value cannot be stored through this mirror. s_Nome_dash = "" makes Nome_dash
	''' null rather than an empty name, and ValidaDadosNotNull only checks the info object.
	''' </summary>
	Public Overridable Property s_Nome_dash As String
		Set
		    If String.Empty = value Then
				SetColumnNull("Nome_dash")
			Else
				Nome_dash = SetStringAsString(Value)
			End If
		End Set
		Get
			If Me.IsColumnNull("Nome_dash") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(Me.fields.Nome_dash, "Nome_dash"))
			End If
		End Get
	End Property
	Public Overridable Property s_AtInat_dash As String
		Set
		    If String.Empty = value Then
				SetColumnNull("AtInat_dash")
			Else
				' Text is converted by SetByteAsString before reaching the Byte setter, so its
				' parsing and range rules apply.
				AtInat_dash = SetByteAsString(Value)
			End If
		End Set
		Get
			If Me.IsColumnNull("AtInat_dash") Then
				Return String.Empty
			Else
				Return GetByteAsString(GetField(Me.fields.AtInat_dash, "AtInat_dash"))
			End If
		End Get
	End Property
	Public Overridable Property s_UsrCad_dash As String
		Set
		    If String.Empty = value Then
				SetColumnNull("UsrCad_dash")
			Else
				UsrCad_dash = SetStringAsString(Value)
			End If
		End Set
		Get
			If Me.IsColumnNull("UsrCad_dash") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(Me.fields.UsrCad_dash, "UsrCad_dash"))
			End If
		End Get
	End Property
	Public Overridable Property s_DataCad_dash As String
		Set
		    If String.Empty = value Then
				SetColumnNull("DataCad_dash")
			Else
				' Date text is converted by SetDateTimeAsString, and that method's parsing rules
				' decide which strings are accepted.
				DataCad_dash = SetDateTimeAsString(Value)
			End If
		End Set
		Get
			If Me.IsColumnNull("DataCad_dash") Then
				Return String.Empty
			Else
				Return GetDateTimeAsString(GetField(Me.fields.DataCad_dash, "DataCad_dash"))
			End If
		End Get
	End Property
	Public Overridable Property s_UsrAlt_dash As String
		Set
		    If String.Empty = value Then
				SetColumnNull("UsrAlt_dash")
			Else
				UsrAlt_dash = SetStringAsString(Value)
			End If
		End Set
		Get
			If Me.IsColumnNull("UsrAlt_dash") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(Me.fields.UsrAlt_dash, "UsrAlt_dash"))
			End If
		End Get
	End Property
	Public Overridable Property s_DataAlt_dash As String
		Set
		    If String.Empty = value Then
				SetColumnNull("DataAlt_dash")
			Else
				DataAlt_dash = SetDateTimeAsString(Value)
			End If
		End Set
		Get
			If Me.IsColumnNull("DataAlt_dash") Then
				Return String.Empty
			Else
				Return GetDateTimeAsString(GetField(Me.fields.DataAlt_dash, "DataAlt_dash"))
			End If
		End Get
	End Property


	''' <summary>
	''' Created on the first read and kept, so every Where access on this entity shares one clause
	''' and its cached parameters.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = new WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' Same lazy pattern as Where: one AggregateClause per entity, kept for the entity's lifetime.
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
	''' The column list and the placeholders are built in one loop over the same parameter
	''' collection, so the nth column always lines up with the nth ? placeholder.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
    	Dim cmd As Command = new CommandClass()
		Dim strInsert As New StringBuilder
		Dim strValues As New StringBuilder		

		cmd.CommandType = CommandTypeEnum.adCmdText
		' CreateParameters fixes the parameter order. Values bound to this command must follow the
		' same order, because ? placeholders are positional.
		CreateParameters(cmd)
		
		Dim param As Parameter
		For Each param In cmd.Parameters
			strInsert.Append("[")
			' Removing the @ turns a parameter name back into its column name; for example,
			' @Nome_dash becomes [Nome_dash].
			strInsert.Append(param.Name.Replace("@", ""))
			strInsert.Append("],")
			strValues.Append("?,")
		Next
		
		' ToString(0, Length-1) drops the trailing comma from each list. With the eight parameters
		' the text is INSERT INTO [Dashboard] ([Num_dash],[NumDashMod_dash],...,[DataAlt_dash])
		' VALUES (?,?,?,?,?,?,?,?). An empty collection would make Length-1 negative, but
		' CreateParameters always appends eight.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strInsert.ToString(0, strInsert.Length-1), strValues.ToString(0, strValues.Length-1))
  
		Return cmd
		
	End Function	
	
	''' <summary>
	''' Uses the same eight parameters as the insert. The SQL text comes from the base GetSQLUpdate,
	''' which receives that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
    	Dim cmd As Command = new CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		
		Return cmd
		
	End Function
	
	
	
	''' <summary>
	''' Only the key parameter is appended, since the statement filters on the primary key alone.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strSQL As New StringBuilder
		Dim cmd As Command = new CommandClass() 
	    
	    cmd.CommandType = CommandTypeEnum.adCmdText	    
		cmd.Parameters.Append(Parameters.Num_dash)
		' The command text starts as the declaration text for the single key parameter, and the
		' DELETE is appended after it, in the same layout LoadByPrimaryKey uses.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

	    cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + MyBase.GetWherePrimaryKey()	
		
		Return cmd		
	End Function
	
	''' <summary>
	''' Appends one parameter per column in a fixed order that both insert and update rely on.
	''' Adding a column means touching this list, Parameters, ColumnNames, MyFields and the typed
	''' and string properties.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
	
			cmd.Parameters.Append(Parameters.Num_dash)			
			cmd.Parameters.Append(Parameters.NumDashMod_dash)			
			cmd.Parameters.Append(Parameters.Nome_dash)			
			cmd.Parameters.Append(Parameters.AtInat_dash)			
			cmd.Parameters.Append(Parameters.UsrCad_dash)			
			cmd.Parameters.Append(Parameters.DataCad_dash)			
			cmd.Parameters.Append(Parameters.UsrAlt_dash)			
			cmd.Parameters.Append(Parameters.DataAlt_dash)			

	End Sub
 	
	''' <summary>
	''' New String(0) has an upper bound of 0, so the array holds exactly one key name, Num_dash.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(0){ "Num_dash" }
	End Function
	

    ''' <summary>
    ''' Moves the cursor by rewinding and stepping forward, so the cost grows with Index. Zero or a
    ''' negative Index lands on the first row. An Index at or beyond RowCount steps RowCount - 1
    ''' times, which ends on the last row. Example: with RowCount 5, Index 2 makes two MoveNext
    ''' calls and stops on the third row, while Index 7 makes four calls and stops on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)        
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With a RowCount of 0 or 1 the range is 0 To -2 or 0 To -1, which is empty, so only
            ' the Rewind takes effect.
            For i as Int32 = 0 To (Me.RowCount - 2)
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                For i as Int32 = 0 To (Index - 1)
                    Me.MoveNext()
                Next
                
            End If
            
                
        End If
    End Sub

	''' <summary>
	''' Stays Nothing until Joins is first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				' The proxy is handed to the query only once, when it is created. Later reads
				' return the same registered list, so joins added to it reach that query.
				MyBase.Query.SetJoins(CType(_joins, DynamicQuery.ListJoinsParameter) )
			End If

			Return _joins
		End Get
	End Property
	
	''' <summary>
	''' Single validation entry point used by AddNew, Insert and Alter. The bare Throw rethrows
	''' without replacing the original stack trace.
	''' </summary>
	Private Sub ValidaDados(objDashboardInfo  As DashboardInfo)

		Try
			ValidaDadosNotNull(objDashboardInfo)
		Catch ex As System.Exception
			Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal Num_dash As Integer)
    End Sub 
    ''' <summary>
    ''' Only Nome_dash is tested. The numeric and Byte columns are value types and cannot be Nothing
    ''' on the info object.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objDashboardInfo As DashboardInfo)

        Dim strColunasQueNaoPodemFicarNulos As String = ""
        Try
            If objDashboardInfo.Nome_dash Is Nothing Then
                ' Failing column names are collected with a trailing comma, for example
                ' "Nome_dash,", and the whole list goes into a single ExceptionValoresInvalidos.
                strColunasQueNaoPodemFicarNulos = strColunasQueNaoPodemFicarNulos + "Nome_dash,"
            End If
            If strColunasQueNaoPodemFicarNulos <> "" Then
                Throw New ExceptionValoresInvalidos("", strColunasQueNaoPodemFicarNulos)
            End If
        Catch ex As System.Exception
			Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works like an upsert on the loaded rows. When rows are present it searches for the info's
    ''' key and adds a row only if the search ends at EOF; otherwise the found row becomes current
    ''' and its values are overwritten.
    ''' </summary>
    Public Overloads Sub AddNew(objDashboardInfo As DashboardInfo)
        Try
            ValidaDados(objDashboardInfo)
            ' With no rows loaded the search is skipped and a new row is always added.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objDashboardInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

    		' The four columns that are not nullable are copied unconditionally. The four below
    		' copy a null as a null through SetColumnNull instead of reading the info's typed
    		' value.
    		Me.Num_dash = objDashboardInfo.Num_dash            
    		Me.NumDashMod_dash = objDashboardInfo.NumDashMod_dash            
    		Me.Nome_dash = objDashboardInfo.Nome_dash            
    		Me.AtInat_dash = objDashboardInfo.AtInat_dash            
            ' The column name comes from the info's ColumnNames(), and the same name is used to
            ' null the column on this entity.
            If objDashboardInfo.IsColumnNull(objDashboardInfo.ColumnNames().UsrCad_dash) Then
                MyBase.SetColumnNull(objDashboardInfo.ColumnNames().UsrCad_dash)
            Else
                Me.UsrCad_dash = objDashboardInfo.UsrCad_dash
            End If
            If objDashboardInfo.IsColumnNull(objDashboardInfo.ColumnNames().DataCad_dash) Then
                MyBase.SetColumnNull(objDashboardInfo.ColumnNames().DataCad_dash)
            Else
                Me.DataCad_dash = objDashboardInfo.DataCad_dash
            End If
            If objDashboardInfo.IsColumnNull(objDashboardInfo.ColumnNames().UsrAlt_dash) Then
                MyBase.SetColumnNull(objDashboardInfo.ColumnNames().UsrAlt_dash)
            Else
                Me.UsrAlt_dash = objDashboardInfo.UsrAlt_dash
            End If
            If objDashboardInfo.IsColumnNull(objDashboardInfo.ColumnNames().DataAlt_dash) Then
                MyBase.SetColumnNull(objDashboardInfo.ColumnNames().DataAlt_dash)
            Else
                Me.DataAlt_dash = objDashboardInfo.DataAlt_dash
            End If

        Catch ex As System.Exception
			Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs before the base call, so an info with a null Nome_dash raises before
    ''' anything reaches MyBase.Insert.
    ''' </summary>
    Public Sub Insert(objDashboardInfo  As DashboardInfo)
        Try
            ValidaDados(objDashboardInfo)
          	MyBase.Insert(CType(objDashboardInfo, Info))
        Catch ex As System.Exception
			Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same order as Insert: validation first, then the base Alter with the info viewed as Info.
    ''' </summary>
    Public Sub Alter(objDashboardInfo As DashboardInfo)
        Try
            ValidaDados(objDashboardInfo)
          	MyBase.Alter(CType(objDashboardInfo, Info))
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info that carries only the key, which is all the delete path reads, and hands it
    ''' to the other overload.
    ''' </summary>
    Public Sub Delete(ByVal Num_dash As Integer)
        Try
            ValidaDELETE(Num_dash)
            Dim objDashboardInfo  As New DashboardInfo()
            objDashboardInfo.Num_dash = Num_dash
            Delete(objDashboardInfo)
        Catch ex As System.Exception
			Throw
        End Try
    End Sub
    
    ''' <summary>
    ''' Deletes through the base first, then removes the same row from the loaded rows so the
    ''' in-memory data matches.
    ''' </summary>
    Public Sub Delete(objDashboardInfo As DashboardInfo)
        Dim objDashboard As New Dashboard()
        Try
            ValidaDELETE(objDashboardInfo.Num_dash)
            MyBase.Delete(CType(objDashboardInfo, Info))
            ' The local clean-up is skipped entirely when no rows are loaded.
            If Me.RowCount <> 0 Then
                ' Position and filter are saved because FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro puts them back after the local delete.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh info holding only the key is used for the lookup, so other fields of the
                ' argument play no part in the search.
                Dim objDashboardInfoPK As New DashboardInfo
                objDashboardInfoPK.Num_dash = objDashboardInfo.Num_dash
                Me.FindByPrimaryKey(objDashboardInfoPK)
                If Not Me.DefaultView.EOF Then
	                ' Both calls are limited to the current record by adAffectCurrent, which the
	                ' lookup has just placed on the deleted key.
	                Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                	Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If


        Catch ex As System.Exception
			Throw
        End Try        
    End Sub
    ''' <summary>
    ''' Copies the current row into a new info object. When there is no current row, EOF or BOF is
    ''' true and a blank info object is returned. For the four nullable columns, a null in the
    ''' current row leaves the matching info property unassigned.
    ''' </summary>
    Public Function GetInfoData() As DashboardInfo 
        ' Created up front so the method returns a non-null object even when the cursor is off the
        ' rows.
        Dim objDashboardInfo  As New DashboardInfo()
        If (Not Me.DefaultView.EOF ) AndAlso  (Not Me.DefaultView.BOF) Then        
			objDashboardInfo.Num_dash = Me.Num_dash
			objDashboardInfo.NumDashMod_dash = Me.NumDashMod_dash
			objDashboardInfo.Nome_dash = Me.Nome_dash
			objDashboardInfo.AtInat_dash = Me.AtInat_dash
            If Not Me.IsColumnNull("UsrCad_dash") Then
    			objDashboardInfo.UsrCad_dash = Me.UsrCad_dash
            End If
            If Not Me.IsColumnNull("DataCad_dash") Then
    			objDashboardInfo.DataCad_dash = Me.DataCad_dash
            End If
            If Not Me.IsColumnNull("UsrAlt_dash") Then
    			objDashboardInfo.UsrAlt_dash = Me.UsrAlt_dash
            End If
            If Not Me.IsColumnNull("DataAlt_dash") Then
    			objDashboardInfo.DataAlt_dash = Me.DataAlt_dash
            End If
        End If
        Return objDashboardInfo
    End Function     

#Region "DashboardParameters"	
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read instead of caching, so every command
    ''' that appends Parameters.X gets the result of its own call. Names carry the @ prefix, which
    ''' GetInsertCommand and JoinClause.AddJoinCondition strip to recover column names.
    ''' </summary>
    <ComVisible(False)>
	Public class Parameters 
	
		 Public Shared ReadOnly Property Num_dash As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_dash", SqlDbType.Int, 0)
			End Get
		End Property
		 Public Shared ReadOnly Property NumDashMod_dash As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumDashMod_dash", SqlDbType.Int, 0)
			End Get
		End Property
		 Public Shared ReadOnly Property Nome_dash As Parameter
			Get
				' Sizes are 200 for Nome_dash and 8 for the two user columns; fixed-size types
				' pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@Nome_dash", SqlDbType.VarChar, 200)
			End Get
		End Property
		 Public Shared ReadOnly Property AtInat_dash As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_dash", SqlDbType.TinyInt, 0)
			End Get
		End Property
		 Public Shared ReadOnly Property UsrCad_dash As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_dash", SqlDbType.VarChar, 8)
			End Get
		End Property
		 Public Shared ReadOnly Property DataCad_dash As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_dash", SqlDbType.DateTime, 0)
			End Get
		End Property
		 Public Shared ReadOnly Property UsrAlt_dash As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_dash", SqlDbType.VarChar, 8)
			End Get
		End Property
		 Public Shared ReadOnly Property DataAlt_dash As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_dash", SqlDbType.DateTime, 0)
			End Get
		End Property
	End class	
#End Region	

#Region "DashboardColumnNames"	
	
	''' <summary>
	''' ComClass exposes this class to COM. Its instance properties forward to the ColumnNames
	''' constants, which COM callers cannot reach directly.
	''' </summary>
	<ComClass()>
	Public class DashboardColumnNames

         Public ReadOnly Property Num_dash As String
            Get
                Return  ColumnNames.Num_dash
            End Get
        End Property
         Public ReadOnly Property NumDashMod_dash As String
            Get
                Return  ColumnNames.NumDashMod_dash
            End Get
        End Property
         Public ReadOnly Property Nome_dash As String
            Get
                Return  ColumnNames.Nome_dash
            End Get
        End Property
         Public ReadOnly Property AtInat_dash As String
            Get
                Return  ColumnNames.AtInat_dash
            End Get
        End Property
         Public ReadOnly Property UsrCad_dash As String
            Get
                Return  ColumnNames.UsrCad_dash
            End Get
        End Property
         Public ReadOnly Property DataCad_dash As String
            Get
                Return  ColumnNames.DataCad_dash
            End Get
        End Property
         Public ReadOnly Property UsrAlt_dash As String
            Get
                Return  ColumnNames.UsrAlt_dash
            End Get
        End Property
         Public ReadOnly Property DataAlt_dash As String
            Get
                Return  ColumnNames.DataAlt_dash
            End Get
        End Property
	End Class

	''' <summary>
	''' Constants used as column keys by the where, aggregate and join parameters and by AddNew.
	''' They equal the literals passed to GetField and IsColumnNull.
	''' </summary>
	<ComVisible(False)>
    Public Class ColumnNames

            Public Const Num_dash As String = "Num_dash"
            Public Const NumDashMod_dash As String = "NumDashMod_dash"
            Public Const Nome_dash As String = "Nome_dash"
            Public Const AtInat_dash As String = "AtInat_dash"
            Public Const UsrCad_dash As String = "UsrCad_dash"
            Public Const DataCad_dash As String = "DataCad_dash"
            Public Const UsrAlt_dash As String = "UsrAlt_dash"
            Public Const DataAlt_dash As String = "DataAlt_dash"

    End Class
#End Region	

    
#Region "WhereClause"
	''' <summary>
	''' Reading a column through TearOff creates and registers a new equality condition every time.
	''' The column properties on this clause cache the first condition, so repeated reads of
	''' Where.Nome_dash keep working on one condition.
	''' </summary>
	<ComVisible(False)>
    Public Class WhereClause
	
		''' <summary>
		''' The entity supplies the Query and QuerySource that the tear-off uses when it registers
		''' conditions.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity) 
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As	TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter
	
		<ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_dash() As WhereParameter
				Get
					' Every read adds another condition to the query, so reading TearOff.Num_dash
					' twice registers two Equal conditions on Num_dash.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_dash, Parameters.Num_dash, WhereParameter.Operand.Equal)
					' Conditions are registered under the entity's QuerySource, which is Dashboard
					' unless a subclass changes it.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumDashMod_dash() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumDashMod_dash, Parameters.NumDashMod_dash, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nome_dash() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Nome_dash, Parameters.Nome_dash, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_dash() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_dash, Parameters.AtInat_dash, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_dash() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_dash, Parameters.UsrCad_dash, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_dash() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_dash, Parameters.DataCad_dash, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_dash() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_dash, Parameters.UsrAlt_dash, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_dash() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_dash, Parameters.DataAlt_dash, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	
		''' <summary>
		''' The first read goes through TearOff and stores the result. Later reads return the stored
		''' parameter without registering it again.
		''' </summary>
		Public ReadOnly Property Num_dash() As WhereParameter 
			Get
				If _Num_dash_W Is Nothing Then
					_Num_dash_W = TearOff.Num_dash
				End If
				Return _Num_dash_W
			End Get
		End Property

		Public ReadOnly Property NumDashMod_dash() As WhereParameter 
			Get
				If _NumDashMod_dash_W Is Nothing Then
					_NumDashMod_dash_W = TearOff.NumDashMod_dash
				End If
				Return _NumDashMod_dash_W
			End Get
		End Property

		Public ReadOnly Property Nome_dash() As WhereParameter 
			Get
				If _Nome_dash_W Is Nothing Then
					_Nome_dash_W = TearOff.Nome_dash
				End If
				Return _Nome_dash_W
			End Get
		End Property

		Public ReadOnly Property AtInat_dash() As WhereParameter 
			Get
				If _AtInat_dash_W Is Nothing Then
					_AtInat_dash_W = TearOff.AtInat_dash
				End If
				Return _AtInat_dash_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_dash() As WhereParameter 
			Get
				If _UsrCad_dash_W Is Nothing Then
					_UsrCad_dash_W = TearOff.UsrCad_dash
				End If
				Return _UsrCad_dash_W
			End Get
		End Property

		Public ReadOnly Property DataCad_dash() As WhereParameter 
			Get
				If _DataCad_dash_W Is Nothing Then
					_DataCad_dash_W = TearOff.DataCad_dash
				End If
				Return _DataCad_dash_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_dash() As WhereParameter 
			Get
				If _UsrAlt_dash_W Is Nothing Then
					_UsrAlt_dash_W = TearOff.UsrAlt_dash
				End If
				Return _UsrAlt_dash_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_dash() As WhereParameter 
			Get
				If _DataAlt_dash_W Is Nothing Then
					_DataAlt_dash_W = TearOff.DataAlt_dash
				End If
				Return _DataAlt_dash_W
			End Get
		End Property


		Private _Num_dash_W As WhereParameter = Nothing
		Private _NumDashMod_dash_W As WhereParameter = Nothing
		Private _Nome_dash_W As WhereParameter = Nothing
		Private _AtInat_dash_W As WhereParameter = Nothing
		Private _UsrCad_dash_W As WhereParameter = Nothing
		Private _DataCad_dash_W As WhereParameter = Nothing
		Private _UsrAlt_dash_W As WhereParameter = Nothing
		Private _DataAlt_dash_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the caches and then flushes the query's where parameters. If the caches were not
		''' cleared, a cached parameter would be handed back after the flush without passing through
		''' AddWhereParemeter again.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_dash_W = Nothing
		_NumDashMod_dash_W = Nothing
		_Nome_dash_W = Nothing
		_AtInat_dash_W = Nothing
		_UsrCad_dash_W = Nothing
		_DataCad_dash_W = Nothing
		_UsrAlt_dash_W = Nothing
		_DataAlt_dash_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity this clause was built for, reached by the nested tear-off through its clause
		''' reference.
		''' </summary>
		Private _entity As BusinessEntity
    End Class

#End Region	

#Region "AggregateClause"
	''' <summary>
	''' Follows the same pattern as WhereClause. TearOff registers a new aggregate parameter on each
	''' read, and the clause properties cache one per column.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause
	
		Public Sub New(ByVal entity As BusinessEntity) 
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As	TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter
	
		<ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_dash() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_dash, Parameters.Num_dash)
					' Unlike the where tear-off, no QuerySource is passed when the aggregate is
					' registered.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumDashMod_dash() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumDashMod_dash, Parameters.NumDashMod_dash)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nome_dash() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nome_dash, Parameters.Nome_dash)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_dash() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_dash, Parameters.AtInat_dash)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_dash() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_dash, Parameters.UsrCad_dash)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_dash() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_dash, Parameters.DataCad_dash)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_dash() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_dash, Parameters.UsrAlt_dash)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_dash() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_dash, Parameters.DataAlt_dash)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	
		''' <summary>
		''' The cached parameter is reused on later reads, so aggregate settings made through it
		''' apply to the single registered entry.
		''' </summary>
		Public ReadOnly Property Num_dash() As AggregateParameter 
			Get
				If _Num_dash_W Is Nothing Then
					_Num_dash_W = TearOff.Num_dash
				End If
				Return _Num_dash_W
			End Get
		End Property

		Public ReadOnly Property NumDashMod_dash() As AggregateParameter 
			Get
				If _NumDashMod_dash_W Is Nothing Then
					_NumDashMod_dash_W = TearOff.NumDashMod_dash
				End If
				Return _NumDashMod_dash_W
			End Get
		End Property

		Public ReadOnly Property Nome_dash() As AggregateParameter 
			Get
				If _Nome_dash_W Is Nothing Then
					_Nome_dash_W = TearOff.Nome_dash
				End If
				Return _Nome_dash_W
			End Get
		End Property

		Public ReadOnly Property AtInat_dash() As AggregateParameter 
			Get
				If _AtInat_dash_W Is Nothing Then
					_AtInat_dash_W = TearOff.AtInat_dash
				End If
				Return _AtInat_dash_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_dash() As AggregateParameter 
			Get
				If _UsrCad_dash_W Is Nothing Then
					_UsrCad_dash_W = TearOff.UsrCad_dash
				End If
				Return _UsrCad_dash_W
			End Get
		End Property

		Public ReadOnly Property DataCad_dash() As AggregateParameter 
			Get
				If _DataCad_dash_W Is Nothing Then
					_DataCad_dash_W = TearOff.DataCad_dash
				End If
				Return _DataCad_dash_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_dash() As AggregateParameter 
			Get
				If _UsrAlt_dash_W Is Nothing Then
					_UsrAlt_dash_W = TearOff.UsrAlt_dash
				End If
				Return _UsrAlt_dash_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_dash() As AggregateParameter 
			Get
				If _DataAlt_dash_W Is Nothing Then
					_DataAlt_dash_W = TearOff.DataAlt_dash
				End If
				Return _DataAlt_dash_W
			End Get
		End Property


		Private _Num_dash_W As AggregateParameter = Nothing
		Private _NumDashMod_dash_W As AggregateParameter = Nothing
		Private _Nome_dash_W As AggregateParameter = Nothing
		Private _AtInat_dash_W As AggregateParameter = Nothing
		Private _UsrCad_dash_W As AggregateParameter = Nothing
		Private _DataCad_dash_W As AggregateParameter = Nothing
		Private _UsrAlt_dash_W As AggregateParameter = Nothing
		Private _DataAlt_dash_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the per-column caches and the query's aggregate list together, so the next read
		''' registers a fresh parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_dash_W = Nothing
		_NumDashMod_dash_W = Nothing
		_Nome_dash_W = Nothing
		_AtInat_dash_W = Nothing
		_UsrCad_dash_W = Nothing
		_DataCad_dash_W = Nothing
		_UsrAlt_dash_W = Nothing
		_DataAlt_dash_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
    End Class

#End Region	

#Region "JoinClause"	
	''' <summary>
	''' Wraps one JoinParameter, whose JoinConditions dictionary is keyed by column text. Asking
	''' twice for the same column returns the same condition rather than adding a second one.
	''' </summary>
	<ComVisible(False)>
    Public Class JoinClause
				
		Public Sub New(ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff As	TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter
	
		<ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Num_dash() As JoinCondition
			Get				
		
				Dim where As JoinCondition
				' Looks up the plain column name, which is the same string given to the
				' JoinCondition as its first argument when it is created. A second read therefore
				' finds the first condition.
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_dash) Then
					where = Me._clause.JoinConditions(ColumnNames.Num_dash)
				Else 
					' The table name passed here is the literal "Dashboard", not the entity's
					' QuerySource.
					where = New JoinCondition(ColumnNames.Num_dash, Parameters.Num_dash, "", WhereParameter.Operand.Equal, false, Nothing, "Dashboard")
					Me._clause.AddJoinCondition(where)
				End If
								
				Return where		
			End Get
		End Property 
		
		Public ReadOnly Property NumDashMod_dash() As JoinCondition
			Get				
		
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumDashMod_dash) Then
					where = Me._clause.JoinConditions(ColumnNames.NumDashMod_dash)
				Else 
					where = New JoinCondition(ColumnNames.NumDashMod_dash, Parameters.NumDashMod_dash, "", WhereParameter.Operand.Equal, false, Nothing, "Dashboard")
					Me._clause.AddJoinCondition(where)
				End If
								
				Return where		
			End Get
		End Property 
		
		Public ReadOnly Property Nome_dash() As JoinCondition
			Get				
		
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Nome_dash) Then
					where = Me._clause.JoinConditions(ColumnNames.Nome_dash)
				Else 
					where = New JoinCondition(ColumnNames.Nome_dash, Parameters.Nome_dash, "", WhereParameter.Operand.Equal, false, Nothing, "Dashboard")
					Me._clause.AddJoinCondition(where)
				End If
								
				Return where		
			End Get
		End Property 
		
		Public ReadOnly Property AtInat_dash() As JoinCondition
			Get				
		
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_dash) Then
					where = Me._clause.JoinConditions(ColumnNames.AtInat_dash)
				Else 
					where = New JoinCondition(ColumnNames.AtInat_dash, Parameters.AtInat_dash, "", WhereParameter.Operand.Equal, false, Nothing, "Dashboard")
					Me._clause.AddJoinCondition(where)
				End If
								
				Return where		
			End Get
		End Property 
		
		Public ReadOnly Property UsrCad_dash() As JoinCondition
			Get				
		
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_dash) Then
					where = Me._clause.JoinConditions(ColumnNames.UsrCad_dash)
				Else 
					where = New JoinCondition(ColumnNames.UsrCad_dash, Parameters.UsrCad_dash, "", WhereParameter.Operand.Equal, false, Nothing, "Dashboard")
					Me._clause.AddJoinCondition(where)
				End If
								
				Return where		
			End Get
		End Property 
		
		Public ReadOnly Property DataCad_dash() As JoinCondition
			Get				
		
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_dash) Then
					where = Me._clause.JoinConditions(ColumnNames.DataCad_dash)
				Else 
					where = New JoinCondition(ColumnNames.DataCad_dash, Parameters.DataCad_dash, "", WhereParameter.Operand.Equal, false, Nothing, "Dashboard")
					Me._clause.AddJoinCondition(where)
				End If
								
				Return where		
			End Get
		End Property 
		
		Public ReadOnly Property UsrAlt_dash() As JoinCondition
			Get				
		
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_dash) Then
					where = Me._clause.JoinConditions(ColumnNames.UsrAlt_dash)
				Else 
					where = New JoinCondition(ColumnNames.UsrAlt_dash, Parameters.UsrAlt_dash, "", WhereParameter.Operand.Equal, false, Nothing, "Dashboard")
					Me._clause.AddJoinCondition(where)
				End If
								
				Return where		
			End Get
		End Property 
		
		Public ReadOnly Property DataAlt_dash() As JoinCondition
			Get				
		
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_dash) Then
					where = Me._clause.JoinConditions(ColumnNames.DataAlt_dash)
				Else 
					where = New JoinCondition(ColumnNames.DataAlt_dash, Parameters.DataAlt_dash, "", WhereParameter.Operand.Equal, false, Nothing, "Dashboard")
					Me._clause.AddJoinCondition(where)
				End If
								
				Return where		
			End Get
		End Property 
		
			Private _clause as JoinParameter
		End Class
		
		''' <summary>
		''' Passes through to the wrapped JoinParameter, which decides how columns from the joined
		''' table appear in the result.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' The dictionary and the cached condition fields are cleared together. Clearing only the
		''' dictionary would let the properties keep returning conditions that no longer belong to
		''' it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_dash_J = Nothing
			_NumDashMod_dash_J = Nothing
			_Nome_dash_J = Nothing
			_AtInat_dash_J = Nothing
			_UsrCad_dash_J = Nothing
			_DataCad_dash_J = Nothing
			_UsrAlt_dash_J = Nothing
			_DataAlt_dash_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			
			Dim estaParameter As JoinCondition
			Dim JoinKey As String
						
			If FromJoinClause Is Nothing Then
				JoinKey = ColumnParameter.Name.Replace("@",  "")				
			Else
				JoinKey = ("[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]")
			End If
			
			If Me._joinparameter.JoinConditions.ContainsKey(JoinKey) Then
				estaParameter = Me._joinparameter.JoinConditions(JoinKey)	
			Else				
				' A new condition gets no table name and the given Operand. When the key already
				' exists, the stored condition is returned unchanged and the Operand argument has
				' no effect.
				estaParameter = New JoinCondition(JoinKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
	
				Me._joinparameter.AddJoinCondition(estaParameter)
			End If
			
			return estaParameter
	
		End Function		
		
		''' <summary>
		''' Cached on first read, so later reads skip the dictionary lookup.
		''' </summary>
		Public ReadOnly Property Num_dash() As JoinCondition 
			Get
				If _Num_dash_J Is Nothing Then
					_Num_dash_J = TearOff.Num_dash
				End If
				Return _Num_dash_J
			End Get
		End Property

		Public ReadOnly Property NumDashMod_dash() As JoinCondition 
			Get
				If _NumDashMod_dash_J Is Nothing Then
					_NumDashMod_dash_J = TearOff.NumDashMod_dash
				End If
				Return _NumDashMod_dash_J
			End Get
		End Property

		Public ReadOnly Property Nome_dash() As JoinCondition 
			Get
				If _Nome_dash_J Is Nothing Then
					_Nome_dash_J = TearOff.Nome_dash
				End If
				Return _Nome_dash_J
			End Get
		End Property

		Public ReadOnly Property AtInat_dash() As JoinCondition 
			Get
				If _AtInat_dash_J Is Nothing Then
					_AtInat_dash_J = TearOff.AtInat_dash
				End If
				Return _AtInat_dash_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_dash() As JoinCondition 
			Get
				If _UsrCad_dash_J Is Nothing Then
					_UsrCad_dash_J = TearOff.UsrCad_dash
				End If
				Return _UsrCad_dash_J
			End Get
		End Property

		Public ReadOnly Property DataCad_dash() As JoinCondition 
			Get
				If _DataCad_dash_J Is Nothing Then
					_DataCad_dash_J = TearOff.DataCad_dash
				End If
				Return _DataCad_dash_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_dash() As JoinCondition 
			Get
				If _UsrAlt_dash_J Is Nothing Then
					_UsrAlt_dash_J = TearOff.UsrAlt_dash
				End If
				Return _UsrAlt_dash_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_dash() As JoinCondition 
			Get
				If _DataAlt_dash_J Is Nothing Then
					_DataAlt_dash_J = TearOff.DataAlt_dash
				End If
				Return _DataAlt_dash_J
			End Get
		End Property


		Private _Num_dash_J As JoinCondition = Nothing
		Private _NumDashMod_dash_J As JoinCondition = Nothing
		Private _Nome_dash_J As JoinCondition = Nothing
		Private _AtInat_dash_J As JoinCondition = Nothing
		Private _UsrCad_dash_J As JoinCondition = Nothing
		Private _DataCad_dash_J As JoinCondition = Nothing
		Private _UsrAlt_dash_J As JoinCondition = Nothing
		Private _DataAlt_dash_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter		
    End Class
		
	''' <summary>
	''' The list that Joins registers with the query. It adds alias-based access that returns
	''' JoinClause wrappers.
	''' </summary>
	<ComVisible(False)>
	Public class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter
		
		Public Sub New()
			MyBase.New()
		End Sub
		
		''' <summary>
		''' Each read wraps the stored JoinParameter in a new JoinClause, so per-column caches and
		''' TearOff start empty on every lookup. The conditions themselves persist in the
		''' JoinParameter's dictionary. An unknown alias returns Nothing.
		''' </summary>
		Default Overloads ReadOnly Property Item(ByVal JoinedAlias As String ) As JoinClause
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

End Class
	
