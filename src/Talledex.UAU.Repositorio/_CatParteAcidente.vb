' Maps the CatParteAcidente table to an ADO-style record set entity. Typed and string-form
' properties read and write the current row's seven columns, while LoadAll and LoadByPrimaryKey
' fill the set from SQL built on QuerySource. The insert, update and delete commands are assembled
' from the Parameters factory, whose parameter names double as column names once the @ is
' stripped. Where, Aggregate and Joins lazily attach builder objects to the base Query, and
' reading a column on those builders registers a condition there until the matching reset flushes
' it. The Info-based AddNew, Insert, Alter and Delete methods validate a CatParteAcidenteInfo
' first, and Delete also removes the matching row from the loaded set so it stays in step with the
' table.
#Region "Option Directives and Imports"
Option Strict On
Option Explicit On
Option Infer On

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Text
Imports System.Runtime.InteropServices
#End Region

''' <summary>
''' Base for the concrete CatParteAcidente entity; being MustInherit, it is only ever used through a
''' subclass.
''' </summary>
Public MustInherit Class  _CatParteAcidente
    Inherits SqlClientEntity


#Region "Where Clause"
    
''' <summary>
''' Holds one Field handle per column, which every typed property passes to GetField together with
''' the column name.
''' </summary>
Private fields As New MyFields()
    
Public Sub New() 
        ' Every SELECT, INSERT and DELETE string and every where registration below takes its
        ' table name from this value, so it is fixed at construction, before any load or command
        ' is built.
        MyBase.QuerySource = "CatParteAcidente"
    
End Sub   
    
   ''' <summary>
   ''' Adds a blank row through the base class; the Info overload further down reuses an already
   ''' loaded row with the same key instead.
   ''' </summary>
   Public Overrides Sub AddNew()
      MyBase.AddNew
      
   End Sub  
 
  
    
Public Function LoadAll() As Boolean

        ' No parameters are needed, so Nothing is passed along with the plain SELECT text.
        Dim parametros As  System.Collections.Specialized.ListDictionary  = Nothing
        

        ' Loads every row of the table into the set; the Boolean result is whatever LoadFromSql
        ' reports.
        Return MyBase.LoadFromSql("SELECT * FROM " + MyBase.QuerySource, parametros, CommandTypeEnum.adCmdText)        

End Function
    
''' <summary>
''' The four key values are bound as parameters rather than spliced into the SQL text.
''' </summary>
Public Overridable Function LoadByPrimaryKey(ByVal CodParte_pAcid As String, ByVal NumCapRH_pAcid As Integer, ByVal NumCat_pAcid As Integer, ByVal TipoParte_pAcid As Int16) As Boolean

        Dim parametros As System.Collections.Specialized.ListDictionary =  New System.Collections.Specialized.ListDictionary
                ' Still empty when the WHERE text is first concatenated below, so that text ends
                ' in 'WHERE ' and the key predicate is only added in the LoadFromSql call.
                Dim strSQLWherePrimaryKey As String = ""

		parametros.Add(_CatParteAcidente.Parameters.NumCapRH_pAcid, NumCapRH_pAcid)        
		parametros.Add(_CatParteAcidente.Parameters.NumCat_pAcid, NumCat_pAcid)        
		parametros.Add(_CatParteAcidente.Parameters.CodParte_pAcid, CodParte_pAcid)        
		parametros.Add(_CatParteAcidente.Parameters.TipoParte_pAcid, TipoParte_pAcid)        
        ' The text returned for the four bound values forms the start of the command, ahead of the
        ' SELECT.
        Dim strSQLParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

        strSQLParameters = strSQLParameters & "SELECT * FROM [" & MyBase.QuerySource & "] WHERE " & strSQLWherePrimaryKey
        
        
        ' Appended after the SELECT in the final call, so the full text reads: parameter text,
        ' then SELECT * FROM [CatParteAcidente] WHERE, then this predicate.
        strSQLWherePrimaryKey = MyBase.GetWherePrimaryKey() 
        
        Return MyBase.LoadFromSql(strSQLParameters & strSQLWherePrimaryKey, parametros, CommandTypeEnum.adCmdText)

End Function

 
    ''' <summary>
    ''' Created on first use by ColumnNamesCOM and then kept for the life of the entity.
    ''' </summary>
    Private em As  CatParteAcidenteColumnNames
    
''' <summary>
''' Gives COM clients the column names through one shared CatParteAcidenteColumnNames instance,
''' because the ColumnNames constants class is hidden from COM.
''' </summary>
Public Function ColumnNamesCOM() As CatParteAcidenteColumnNames
    
    If em Is Nothing Then
        em =  New CatParteAcidenteColumnNames()
    End If
    
    Return em
    
    End Function
    

''' <summary>
 	''' Maps to CatParteAcidente.NumCapRH_pAcid
 	''' </summary>
 	Public Overridable Property NumCapRH_pAcid() As Integer 
 		Get
 			' Typed accessors address the current row through GetField with both the cached Field
 			' and the column name; Integer here pairs with the Int parameter declared for this
 			' column.
 			Return MyBase.GetInteger( MyBase.GetField(fields.NumCapRH_pAcid, "NumCapRH_pAcid"))
 		End Get
 		Set
     		
     		MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_pAcid, "NumCapRH_pAcid"), value)
		End Set           
 	End Property 
 	
 	
	
''' <summary>
 	''' Maps to CatParteAcidente.NumCat_pAcid
 	''' </summary>
 	Public Overridable Property NumCat_pAcid() As Integer 
 		Get
 			Return MyBase.GetInteger( MyBase.GetField(fields.NumCat_pAcid, "NumCat_pAcid"))
 		End Get
 		Set
     		
     		MyBase.SetInteger(MyBase.GetField(fields.NumCat_pAcid, "NumCat_pAcid"), value)
		End Set           
 	End Property 
 	
 	
	
''' <summary>
 	''' Maps to CatParteAcidente.CodParte_pAcid
 	''' </summary>
 	Public Overridable Property CodParte_pAcid() As String 
 		Get
 			Return MyBase.GetString( MyBase.GetField(fields.CodParte_pAcid, "CodParte_pAcid"))
 		End Get
 		Set
     		
     		MyBase.SetString(MyBase.GetField(fields.CodParte_pAcid, "CodParte_pAcid"), value)
		End Set           
 	End Property 
 	
 	
	
''' <summary>
 	''' Maps to CatParteAcidente.TipoParte_pAcid
 	''' </summary>
 	Public Overridable Property TipoParte_pAcid() As Int16 
 		Get
 			' Int16 pairs with the SmallInt parameter declared for this key column, and SetShort
 			' stores it.
 			Return MyBase.GetShort( MyBase.GetField(fields.TipoParte_pAcid, "TipoParte_pAcid"))
 		End Get
 		Set
     		
     		MyBase.SetShort(MyBase.GetField(fields.TipoParte_pAcid, "TipoParte_pAcid"), value)
		End Set           
 	End Property 
 	
 	
	
''' <summary>
 	''' Maps to CatParteAcidente.DataAlt_pAcid
 	''' </summary>
 	Public Overridable Property DataAlt_pAcid() As DateTime 
 		Get
 			Return MyBase.GetDateTime( MyBase.GetField(fields.DataAlt_pAcid, "DataAlt_pAcid"))
 		End Get
 		Set
     		
     		MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_pAcid, "DataAlt_pAcid"), value)
		End Set           
 	End Property 
 	
 	
	
''' <summary>
 	''' Maps to CatParteAcidente.UsrAlt_pAcid
 	''' </summary>
 	Public Overridable Property UsrAlt_pAcid() As String 
 		Get
 			Return MyBase.GetString( MyBase.GetField(fields.UsrAlt_pAcid, "UsrAlt_pAcid"))
 		End Get
 		Set
     		
     		MyBase.SetString(MyBase.GetField(fields.UsrAlt_pAcid, "UsrAlt_pAcid"), value)
		End Set           
 	End Property 
 	
 	
	
''' <summary>
 	''' Maps to CatParteAcidente.Lateralidade_pAcid
 	''' </summary>
 	Public Overridable Property Lateralidade_pAcid() As Byte 
 		Get
 			' Byte pairs with the TinyInt parameter declared for this column.
 			Return MyBase.GetByte( MyBase.GetField(fields.Lateralidade_pAcid, "Lateralidade_pAcid"))
 		End Get
 		Set
     		
     		MyBase.SetByte(MyBase.GetField(fields.Lateralidade_pAcid, "Lateralidade_pAcid"), value)
		End Set           
 	End Property 
 	
 	
	
	
''' <summary>
 	''' Maps to CatParteAcidente.NumCapRH_pAcid
 	''' </summary>
 	Public Overridable Property s_NumCapRH_pAcid() As String 
 		Get
 			' The s_ properties give a string view of each column: a null column reads as an empty
 			' string and never reaches the typed getter.
 			If Me.IsColumnNull("NumCapRH_pAcid") Then
 				Return String.Empty
 			Else
 				Return MyBase.GetIntegerAsString( MyBase.GetField(fields.NumCapRH_pAcid, "NumCapRH_pAcid"))
 			End If
 		End Get
 		
   		Set
   		
     		' An empty string stores a database null instead of being parsed; any other text is
     		' converted by SetIntegerAsString and written through the typed property, so '42' sets
     		' NumCapRH_pAcid to 42 while '' makes it null.
     		If String.Empty = value Then
 				MyBase.SetColumnNull("NumCapRH_pAcid")
 			Else
 				
     				Me.NumCapRH_pAcid = MyBase.SetIntegerAsString( value)
				
    		End If				
		End Set           
 	End Property 
 	
	
''' <summary>
 	''' Maps to CatParteAcidente.NumCat_pAcid
 	''' </summary>
 	Public Overridable Property s_NumCat_pAcid() As String 
 		Get
 			If Me.IsColumnNull("NumCat_pAcid") Then
 				Return String.Empty
 			Else
 				Return MyBase.GetIntegerAsString( MyBase.GetField(fields.NumCat_pAcid, "NumCat_pAcid"))
 			End If
 		End Get
 		
   		Set
   		
     		If String.Empty = value Then
 				MyBase.SetColumnNull("NumCat_pAcid")
 			Else
 				
     				Me.NumCat_pAcid = MyBase.SetIntegerAsString( value)
				
    		End If				
		End Set           
 	End Property 
 	
	
''' <summary>
 	''' Maps to CatParteAcidente.CodParte_pAcid
 	''' </summary>
 	Public Overridable Property s_CodParte_pAcid() As String 
 		Get
 			If Me.IsColumnNull("CodParte_pAcid") Then
 				Return String.Empty
 			Else
 				Return MyBase.GetStringAsString( MyBase.GetField(fields.CodParte_pAcid, "CodParte_pAcid"))
 			End If
 		End Get
 		
   		Set
   		
     		If String.Empty = value Then
 				MyBase.SetColumnNull("CodParte_pAcid")
 			Else
 				
     				Me.CodParte_pAcid = MyBase.SetStringAsString( value)
				
    		End If				
		End Set           
 	End Property 
 	
	
''' <summary>
 	''' Maps to CatParteAcidente.TipoParte_pAcid
 	''' </summary>
 	Public Overridable Property s_TipoParte_pAcid() As String 
 		Get
 			If Me.IsColumnNull("TipoParte_pAcid") Then
 				Return String.Empty
 			Else
 				Return MyBase.GetShortAsString( MyBase.GetField(fields.TipoParte_pAcid, "TipoParte_pAcid"))
 			End If
 		End Get
 		
   		Set
   		
     		If String.Empty = value Then
 				MyBase.SetColumnNull("TipoParte_pAcid")
 			Else
 				
     				' Non-empty text goes through the short conversion helper and then the Int16
     				' property, matching the SmallInt parameter.
     				Me.TipoParte_pAcid = MyBase.SetShortAsString( value)
				
    		End If				
		End Set           
 	End Property 
 	
	
''' <summary>
 	''' Maps to CatParteAcidente.DataAlt_pAcid
 	''' </summary>
 	Public Overridable Property s_DataAlt_pAcid() As String 
 		Get
 			If Me.IsColumnNull("DataAlt_pAcid") Then
 				Return String.Empty
 			Else
 				Return MyBase.GetDateTimeAsString( MyBase.GetField(fields.DataAlt_pAcid, "DataAlt_pAcid"))
 			End If
 		End Get
 		
   		Set
   		
     		If String.Empty = value Then
 				MyBase.SetColumnNull("DataAlt_pAcid")
 			Else
 				
     				' Non-empty text is turned into a DateTime by SetDateTimeAsString before the
     				' typed setter stores it.
     				Me.DataAlt_pAcid = MyBase.SetDateTimeAsString( value)
				
    		End If				
		End Set           
 	End Property 
 	
	
''' <summary>
 	''' Maps to CatParteAcidente.UsrAlt_pAcid
 	''' </summary>
 	Public Overridable Property s_UsrAlt_pAcid() As String 
 		Get
 			If Me.IsColumnNull("UsrAlt_pAcid") Then
 				Return String.Empty
 			Else
 				Return MyBase.GetStringAsString( MyBase.GetField(fields.UsrAlt_pAcid, "UsrAlt_pAcid"))
 			End If
 		End Get
 		
   		Set
   		
     		If String.Empty = value Then
 				MyBase.SetColumnNull("UsrAlt_pAcid")
 			Else
 				
     				Me.UsrAlt_pAcid = MyBase.SetStringAsString( value)
				
    		End If				
		End Set           
 	End Property 
 	
	
''' <summary>
 	''' Maps to CatParteAcidente.Lateralidade_pAcid
 	''' </summary>
 	Public Overridable Property s_Lateralidade_pAcid() As String 
 		Get
 			If Me.IsColumnNull("Lateralidade_pAcid") Then
 				Return String.Empty
 			Else
 				Return MyBase.GetByteAsString( MyBase.GetField(fields.Lateralidade_pAcid, "Lateralidade_pAcid"))
 			End If
 		End Get
 		
   		Set
   		
     		If String.Empty = value Then
 				MyBase.SetColumnNull("Lateralidade_pAcid")
 			Else
 				
     				' Non-empty text becomes a Byte through SetByteAsString, so it must fit the
     				' TinyInt range the parameter declares.
     				Me.Lateralidade_pAcid = MyBase.SetByteAsString( value)
				
    		End If				
		End Set           
 	End Property 
 	
     
 	''' <summary>
 	''' Created once per entity and reused, so conditions set through it accumulate on the same base
 	''' Query until WhereClauseReset is called.
 	''' </summary>
 	Public ReadOnly Property [Where]() As WhereClause
 		Get
 		
	 		If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
		   	End If
	   		
	   		Return _whereClause
		   
	   	End Get
	End Property
	
	
	''' <summary>
	''' Same lazy pattern as Where: one AggregateClause per entity, whose parameters stay on the
	''' Query until AggregateClauseReset runs.
	''' </summary>
	Public ReadOnly Property [Aggregate]() As AggregateClause
 		Get
 		
	 		If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
		   	End If
	   		
	   		Return _aggregateClause
		   
	   	End Get
	End Property
	
	    
    ''' <summary>
	''' Summary of CreateInsertCommand
    ''' </summary>
    ''' <returns>Generated SQL Statement</returns>
    
Protected overrides Function GetInsertCommand() As Command
   
       	Dim cmd As New Command()
       	Dim FieldList As New StringBuilder
       	Dim Values As New StringBuilder

    	cmd.CommandType = CommandTypeEnum.adCmdText
    	
    	' Appends all seven column parameters in a fixed order; that order fixes both the column
    	' list and the placeholder list built below.
    	CreateParameters(cmd)
    	
		' Each parameter name minus its @ becomes a bracketed column name, paired with one
		' positional ? placeholder.
		For Each param As Parameter In cmd.Parameters
		
				FieldList.Append("[")    
				FieldList.Append(param.Name.Replace("@", "" ))    
				FieldList.Append("],")
				Values.Append("?,")
			    
		Next
				 		
		' Length - 1 drops the trailing comma; CreateParameters always adds seven parameters, so
		' both builders end with one. Result: INSERT INTO [CatParteAcidente]
		' ([NumCapRH_pAcid],...,[Lateralidade_pAcid]) VALUES (?,?,?,?,?,?,?).
		cmd.CommandText = String.Format( "INSERT INTO [{0}] ({1}) VALUES ({2})  ", MyBase.QuerySource, FieldList.ToString(0, FieldList.Length - 1), Values.ToString(0, Values.Length - 1) )	
		
		Return cmd

	End Function
	
    ''' <summary>
    ''' Summary of CreateUpdateCommand
    ''' </summary>
    ''' <returns>Generated SQL Statement</returns>
    
Protected overrides Function GetUpdateCommand() As Command

       	Dim cmd As New Command
		cmd.CommandType = CommandTypeEnum.adCmdText

    	' The update command carries all seven parameters, the key columns included, and the base
    	' class turns that collection into the UPDATE text.
    	CreateParameters(cmd)
    	
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
		
	End Function
	
	
	   
    ''' <summary>
    ''' Summary of CreateDeleteCommand
    ''' </summary>
    ''' <returns>Generated SQL Statement</returns>
    
Protected overrides Function GetDeleteCommand() As Command
	
       	Dim cmd As New Command()
		Dim Sql as New Text.StringBuilder
       	     	
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Only the four key columns are appended; non-key columns play no part in the delete
		' command.
		cmd.Parameters.Append(Parameters.NumCapRH_pAcid)
		cmd.Parameters.Append(Parameters.NumCat_pAcid)
		cmd.Parameters.Append(Parameters.CodParte_pAcid)
		cmd.Parameters.Append(Parameters.TipoParte_pAcid)
		
		' The command text starts with what CriaDeclaracaoParametros returns for these four
		' parameters, and the DELETE statement and key predicate are appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		cmd.CommandText += "DELETE FROM [" + MyBase.QuerySource + "] WHERE " 		
		cmd.CommandText += MyBase.GetWherePrimaryKey()
		
		Return cmd
		
	End Function		

	 
	'==============================================================================	
	
	Private Sub CreateParameters(cmd As Command)
	
		' GetInsertCommand derives its column list from this order, and GetUpdateCommand hands the
		' same collection to GetSQLUpdate, so reordering these lines changes both statements
		' together.
		cmd.Parameters.Append(Parameters.NumCapRH_pAcid)
	
		cmd.Parameters.Append(Parameters.NumCat_pAcid)
	
		cmd.Parameters.Append(Parameters.CodParte_pAcid)
	
		cmd.Parameters.Append(Parameters.TipoParte_pAcid)
	
		cmd.Parameters.Append(Parameters.DataAlt_pAcid)
	
		cmd.Parameters.Append(Parameters.UsrAlt_pAcid)
	
		cmd.Parameters.Append(Parameters.Lateralidade_pAcid)
	

	End Sub	

	''' <summary>
	''' Names the four key columns for the base class: CodParte_pAcid, NumCapRH_pAcid, NumCat_pAcid
	''' and TipoParte_pAcid, the same four that LoadByPrimaryKey and Delete take.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"CodParte_pAcid", "NumCapRH_pAcid", "NumCat_pAcid", "TipoParte_pAcid"}
	End Function

	''' <summary>
	''' Positions the cursor on the zero-based row Index. Values at or above RowCount move to the
	''' last row. Zero or negative values go to the first row. Example: with 3 rows, Index 2 makes
	''' two moves and lands on the third row, while Index 5 makes two moves and ends on the last
	''' row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' With an empty set and Index 0 this branch is taken: Rewind runs, then the loop from 0 to
		' -2 makes no moves.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

    '==============================================================================
    
#Region "Parameters"
''' <summary>
''' Factory for ADO parameters, one per column; each property read calls CriaADODBAParameter again
''' rather than returning a stored object, and the @ in each name is what the insert and join code
''' strip to get the column name.
''' </summary>
<System.Runtime.InteropServices.ComVisibleAttribute(False)>
Public Class Parameters 
			
		
		Public Shared ReadOnly Property NumCapRH_pAcid As Parameter
    		
    		Get
										
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_pAcid", Data.SqlDbType.Int, 0)
				
			End Get
		End Property
     	
		Public Shared ReadOnly Property NumCat_pAcid As Parameter
    		
    		Get
										
				Return UAUADODBUtil.CriaADODBAParameter("@NumCat_pAcid", Data.SqlDbType.Int, 0)
				
			End Get
		End Property
     	
		Public Shared ReadOnly Property CodParte_pAcid As Parameter
    		
    		Get
										
				' Size 20 is the VarChar length passed for this key column; UsrAlt_pAcid passes 8,
				' and the numeric and date parameters pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@CodParte_pAcid", Data.SqlDbType.VarChar, 20)
				
			End Get
		End Property
     	
		Public Shared ReadOnly Property TipoParte_pAcid As Parameter
    		
    		Get
										
				Return UAUADODBUtil.CriaADODBAParameter("@TipoParte_pAcid", Data.SqlDbType.SmallInt, 0)
				
			End Get
		End Property
     	
		Public Shared ReadOnly Property DataAlt_pAcid As Parameter
    		
    		Get
										
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_pAcid", Data.SqlDbType.DateTime, 0)
				
			End Get
		End Property
     	
		Public Shared ReadOnly Property UsrAlt_pAcid As Parameter
    		
    		Get
										
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_pAcid", Data.SqlDbType.VarChar, 8)
				
			End Get
		End Property
     	
		Public Shared ReadOnly Property Lateralidade_pAcid As Parameter
    		
    		Get
										
				Return UAUADODBUtil.CriaADODBAParameter("@Lateralidade_pAcid", Data.SqlDbType.TinyInt, 0)
				
			End Get
		End Property
     	
End Class



''' <summary>
''' COM-visible copy of the column names; each property returns its own name as a string.
''' </summary>
<ComClass()>
Public Class CatParteAcidenteColumnNames 

    
    Public ReadOnly Property [NumCapRH_pAcid]() As String 
         Get
         Return "NumCapRH_pAcid" 
         End Get
	End Property
		
	Public ReadOnly Property [NumCat_pAcid]() As String 
         Get
         Return "NumCat_pAcid" 
         End Get
	End Property
		
	Public ReadOnly Property [CodParte_pAcid]() As String 
         Get
         Return "CodParte_pAcid" 
         End Get
	End Property
		
	Public ReadOnly Property [TipoParte_pAcid]() As String 
         Get
         Return "TipoParte_pAcid" 
         End Get
	End Property
		
	Public ReadOnly Property [DataAlt_pAcid]() As String 
         Get
         Return "DataAlt_pAcid" 
         End Get
	End Property
		
	Public ReadOnly Property [UsrAlt_pAcid]() As String 
         Get
         Return "UsrAlt_pAcid" 
         End Get
	End Property
		
	Public ReadOnly Property [Lateralidade_pAcid]() As String 
         Get
         Return "Lateralidade_pAcid" 
         End Get
	End Property
		
End Class
	
''' <summary>
''' Compile-time constants for the same names, hidden from COM; the where and aggregate tear-offs
''' use them to label the parameters they create.
''' </summary>
<System.Runtime.InteropServices.ComVisibleAttribute(false)> 
Public Class ColumnNames
    
    Public Const [NumCapRH_pAcid] As String = "NumCapRH_pAcid"
	Public Const [NumCat_pAcid] As String = "NumCat_pAcid"
	Public Const [CodParte_pAcid] As String = "CodParte_pAcid"
	Public Const [TipoParte_pAcid] As String = "TipoParte_pAcid"
	Public Const [DataAlt_pAcid] As String = "DataAlt_pAcid"
	Public Const [UsrAlt_pAcid] As String = "UsrAlt_pAcid"
	Public Const [Lateralidade_pAcid] As String = "Lateralidade_pAcid"
	
End Class
#End Region	

    ''' <summary>
    ''' Each Field property here is handed, together with its column name, to GetField by the
    ''' matching typed property.
    ''' </summary>
    Private Class MyFields
        
             
 	Public Property NumCapRH_pAcid() As Field	
	
	Public Property NumCat_pAcid() As Field	
	
	Public Property CodParte_pAcid() As Field	
	
	Public Property TipoParte_pAcid() As Field	
	
	Public Property DataAlt_pAcid() As Field	
	
	Public Property UsrAlt_pAcid() As Field	
	
	Public Property Lateralidade_pAcid() As Field	
	
		
    End Class
            
	
	''' <summary>
	''' Backing fields for the lazily created Where and Aggregate builders.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    
    
    ''' <summary>
    ''' Set once by Joins, which registers this same list object with the base Query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    
	
    '==============================================================================
    
#Region "WhereClause"
<System.Runtime.InteropServices.ComVisibleAttribute(False)>
Public Class WhereClause

	    ''' <summary>
	    ''' Keeps the owning entity so the tear-off can reach its Query and QuerySource.
	    ''' </summary>
	    Public Sub New(ByVal entity As BusinessEntity)
    		Me._entity = entity
    	End Sub
    		
	''' <summary>
	''' One tear-off per clause, created on first read.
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
	<System.Runtime.InteropServices.ComVisibleAttribute(False)>
	Public class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
    		Me._clause = clause
    	End Sub
	
		
		''' <summary>
		''' Every read of a tear-off property builds a new equality condition and registers it on
		''' the entity's Query under QuerySource, so reading it twice adds two conditions; the
		''' cached properties further down avoid that.
		''' </summary>
		Public ReadOnly Property [NumCapRH_pAcid]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[NumCapRH_pAcid], Parameters.[NumCapRH_pAcid], WhereParameter.Operand.EQUAL)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [NumCat_pAcid]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[NumCat_pAcid], Parameters.[NumCat_pAcid], WhereParameter.Operand.EQUAL)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [CodParte_pAcid]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[CodParte_pAcid], Parameters.[CodParte_pAcid], WhereParameter.Operand.EQUAL)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [TipoParte_pAcid]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[TipoParte_pAcid], Parameters.[TipoParte_pAcid], WhereParameter.Operand.EQUAL)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [DataAlt_pAcid]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[DataAlt_pAcid], Parameters.[DataAlt_pAcid], WhereParameter.Operand.EQUAL)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [UsrAlt_pAcid]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[UsrAlt_pAcid], Parameters.[UsrAlt_pAcid], WhereParameter.Operand.EQUAL)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [Lateralidade_pAcid]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[Lateralidade_pAcid], Parameters.[Lateralidade_pAcid], WhereParameter.Operand.EQUAL)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Private _clause as WhereClause
	End Class
	#End Region	
	
	''' <summary>
	''' Reads the tear-off only once and keeps the result, so repeated access to
	''' Where.NumCapRH_pAcid always refers to one registered condition.
	''' </summary>
	Public ReadOnly Property [NumCapRH_pAcid]() As WhereParameter 
		Get
			If _NumCapRH_pAcid_W Is Nothing Then
				_NumCapRH_pAcid_W = TearOff.[NumCapRH_pAcid]
			End If
			Return _NumCapRH_pAcid_W
		End Get
	End Property

	Public ReadOnly Property [NumCat_pAcid]() As WhereParameter 
		Get
			If _NumCat_pAcid_W Is Nothing Then
				_NumCat_pAcid_W = TearOff.[NumCat_pAcid]
			End If
			Return _NumCat_pAcid_W
		End Get
	End Property

	Public ReadOnly Property [CodParte_pAcid]() As WhereParameter 
		Get
			If _CodParte_pAcid_W Is Nothing Then
				_CodParte_pAcid_W = TearOff.[CodParte_pAcid]
			End If
			Return _CodParte_pAcid_W
		End Get
	End Property

	Public ReadOnly Property [TipoParte_pAcid]() As WhereParameter 
		Get
			If _TipoParte_pAcid_W Is Nothing Then
				_TipoParte_pAcid_W = TearOff.[TipoParte_pAcid]
			End If
			Return _TipoParte_pAcid_W
		End Get
	End Property

	Public ReadOnly Property [DataAlt_pAcid]() As WhereParameter 
		Get
			If _DataAlt_pAcid_W Is Nothing Then
				_DataAlt_pAcid_W = TearOff.[DataAlt_pAcid]
			End If
			Return _DataAlt_pAcid_W
		End Get
	End Property

	Public ReadOnly Property [UsrAlt_pAcid]() As WhereParameter 
		Get
			If _UsrAlt_pAcid_W Is Nothing Then
				_UsrAlt_pAcid_W = TearOff.[UsrAlt_pAcid]
			End If
			Return _UsrAlt_pAcid_W
		End Get
	End Property

	Public ReadOnly Property [Lateralidade_pAcid]() As WhereParameter 
		Get
			If _Lateralidade_pAcid_W Is Nothing Then
				_Lateralidade_pAcid_W = TearOff.[Lateralidade_pAcid]
			End If
			Return _Lateralidade_pAcid_W
		End Get
	End Property

	Private _NumCapRH_pAcid_W As WhereParameter = Nothing
	Private _NumCat_pAcid_W As WhereParameter = Nothing
	Private _CodParte_pAcid_W As WhereParameter = Nothing
	Private _TipoParte_pAcid_W As WhereParameter = Nothing
	Private _DataAlt_pAcid_W As WhereParameter = Nothing
	Private _UsrAlt_pAcid_W As WhereParameter = Nothing
	Private _Lateralidade_pAcid_W As WhereParameter = Nothing

	''' <summary>
	''' Clears all seven cached conditions and flushes the Query's where parameters, so the next
	''' column read registers a fresh condition instead of returning one tied to the flushed list.
	''' </summary>
	Public Sub WhereClauseReset()

		_NumCapRH_pAcid_W = Nothing
		_NumCat_pAcid_W = Nothing
		_CodParte_pAcid_W = Nothing
		_TipoParte_pAcid_W = Nothing
		_DataAlt_pAcid_W = Nothing
		_UsrAlt_pAcid_W = Nothing
		_Lateralidade_pAcid_W = Nothing
			Me._entity.Query.FlushWhereParameters()

	End Sub
	
	Private _entity As BusinessEntity
	Private _tearOff As TearOffWhereParameter
End Class	

#End Region	

#Region "Aggregate Clause"
<System.Runtime.InteropServices.ComVisibleAttribute(false)> 
Public Class AggregateClause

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

 		''' <summary>
 		''' Same caching pattern as the where clause: the first read registers an aggregate
 		''' parameter through the tear-off, and later reads return that same parameter.
 		''' </summary>
 		Public ReadOnly Property [NumCapRH_pAcid]() As AggregateParameter
			Get
				If _NumCapRH_pAcid_W Is Nothing Then
					_NumCapRH_pAcid_W = TearOff.[NumCapRH_pAcid]
				End If
				Return _NumCapRH_pAcid_W
			End Get
		End Property

 		Public ReadOnly Property [NumCat_pAcid]() As AggregateParameter
			Get
				If _NumCat_pAcid_W Is Nothing Then
					_NumCat_pAcid_W = TearOff.[NumCat_pAcid]
				End If
				Return _NumCat_pAcid_W
			End Get
		End Property

 		Public ReadOnly Property [CodParte_pAcid]() As AggregateParameter
			Get
				If _CodParte_pAcid_W Is Nothing Then
					_CodParte_pAcid_W = TearOff.[CodParte_pAcid]
				End If
				Return _CodParte_pAcid_W
			End Get
		End Property

 		Public ReadOnly Property [TipoParte_pAcid]() As AggregateParameter
			Get
				If _TipoParte_pAcid_W Is Nothing Then
					_TipoParte_pAcid_W = TearOff.[TipoParte_pAcid]
				End If
				Return _TipoParte_pAcid_W
			End Get
		End Property

 		Public ReadOnly Property [DataAlt_pAcid]() As AggregateParameter
			Get
				If _DataAlt_pAcid_W Is Nothing Then
					_DataAlt_pAcid_W = TearOff.[DataAlt_pAcid]
				End If
				Return _DataAlt_pAcid_W
			End Get
		End Property

 		Public ReadOnly Property [UsrAlt_pAcid]() As AggregateParameter
			Get
				If _UsrAlt_pAcid_W Is Nothing Then
					_UsrAlt_pAcid_W = TearOff.[UsrAlt_pAcid]
				End If
				Return _UsrAlt_pAcid_W
			End Get
		End Property

 		Public ReadOnly Property [Lateralidade_pAcid]() As AggregateParameter
			Get
				If _Lateralidade_pAcid_W Is Nothing Then
					_Lateralidade_pAcid_W = TearOff.[Lateralidade_pAcid]
				End If
				Return _Lateralidade_pAcid_W
			End Get
		End Property


		Private _NumCapRH_pAcid_W As AggregateParameter = Nothing

		Private _NumCat_pAcid_W As AggregateParameter = Nothing

		Private _CodParte_pAcid_W As AggregateParameter = Nothing

		Private _TipoParte_pAcid_W As AggregateParameter = Nothing

		Private _DataAlt_pAcid_W As AggregateParameter = Nothing

		Private _UsrAlt_pAcid_W As AggregateParameter = Nothing

		Private _Lateralidade_pAcid_W As AggregateParameter = Nothing


		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the Query together, so the
		''' cache and the Query's aggregate list are emptied at the same time.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumCapRH_pAcid_W = Nothing
		_NumCat_pAcid_W = Nothing
		_CodParte_pAcid_W = Nothing
		_TipoParte_pAcid_W = Nothing
		_DataAlt_pAcid_W = Nothing
		_UsrAlt_pAcid_W = Nothing
		_Lateralidade_pAcid_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
		
		<System.Runtime.InteropServices.ComVisibleAttribute(False)>
Public Class TearOffAggregateParameter

	    Public Sub New(ByVal clause As AggregateClause)
    		Me._clause = clause
    	End Sub
	
		Public ReadOnly Property [NumCapRH_pAcid]() As AggregateParameter
			Get
				' Unlike the where tear-off, no operand or QuerySource is given; the parameter is
				' added to the Query's aggregate list each time this property is read.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[NumCapRH_pAcid], Parameters.[NumCapRH_pAcid])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property [NumCat_pAcid]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[NumCat_pAcid], Parameters.[NumCat_pAcid])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property [CodParte_pAcid]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[CodParte_pAcid], Parameters.[CodParte_pAcid])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property [TipoParte_pAcid]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[TipoParte_pAcid], Parameters.[TipoParte_pAcid])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property [DataAlt_pAcid]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[DataAlt_pAcid], Parameters.[DataAlt_pAcid])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property [UsrAlt_pAcid]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[UsrAlt_pAcid], Parameters.[UsrAlt_pAcid])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Public ReadOnly Property [Lateralidade_pAcid]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Lateralidade_pAcid], Parameters.[Lateralidade_pAcid])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
	End Class	
	#End Region	
	
	#Region "JoinClause"
	<System.Runtime.InteropServices.ComVisibleAttribute(False)>
	Public Class JoinClause

		''' <summary>
		''' Wraps an existing JoinParameter; the conditions added through it live in that
		''' parameter's JoinConditions dictionary, not in this wrapper.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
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
		
		''' <summary>
		''' Result columns, and their clearing below, are forwarded straight to the wrapped
		''' JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as String)
		    Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub 

		Public Sub ClearResultColumn()
		    Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub 
		

		''' <summary>
		''' Clears the dictionary and the cached conditions together, so a cached property cannot
		''' return a condition that is no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
		    Me._joinparameter.JoinConditions.Clear()
		    Me._NumCapRH_pAcid_J = Nothing
		    Me._NumCat_pAcid_J = Nothing
		    Me._CodParte_pAcid_J = Nothing
		    Me._TipoParte_pAcid_J = Nothing
		    Me._DataAlt_pAcid_J = Nothing
		    Me._UsrAlt_pAcid_J = Nothing
		    Me._Lateralidade_pAcid_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter,  Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.EQUAL) As JoinCondition
			Dim condition As JoinCondition 
			Dim Key as string
			
			' With no source clause the key is the bare column name, e.g. '@NumCat_pAcid' gives
			' 'NumCat_pAcid', the same key the tear-off properties use; with a source clause
			' aliased X it becomes '[X].[NumCat_pAcid]'.
			If FromJoinClause Is Nothing Then
			    Key = ColumnParameter.Name.Replace("@", "" )
			Else
   				Key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "" ) + "]"
			End If
			
			' A key already present returns the existing condition unchanged, so the Operand
			' argument only takes effect when the condition is first created.
			If Me._joinparameter.JoinConditions.ContainsKey(Key) Then

		        condition = CType(Me._joinparameter.JoinConditions.Item(Key), JoinCondition)

			Else
				
				' The condition is created with the given operand.
				condition = new JoinCondition(Key, ColumnParameter, "", Operand, False, Nothing, Nothing)
		        Me._joinparameter.AddJoinCondition(condition)
		           	
		    End If
		    
		    Return condition
		    
		End Function
	
		''' <summary>
		''' Cached per JoinClause; since JoinsProxy returns a new JoinClause on each indexer read,
		''' this cache lasts only as long as the caller keeps that wrapper, while the condition
		''' itself stays in the dictionary.
		''' </summary>
		Public ReadOnly Property [NumCapRH_pAcid]() As JoinCondition
			Get
				If _NumCapRH_pAcid_J Is Nothing Then
					_NumCapRH_pAcid_J = TearOff.[NumCapRH_pAcid]
				End If
				Return _NumCapRH_pAcid_J
			End Get
		End Property

		Public ReadOnly Property [NumCat_pAcid]() As JoinCondition
			Get
				If _NumCat_pAcid_J Is Nothing Then
					_NumCat_pAcid_J = TearOff.[NumCat_pAcid]
				End If
				Return _NumCat_pAcid_J
			End Get
		End Property

		Public ReadOnly Property [CodParte_pAcid]() As JoinCondition
			Get
				If _CodParte_pAcid_J Is Nothing Then
					_CodParte_pAcid_J = TearOff.[CodParte_pAcid]
				End If
				Return _CodParte_pAcid_J
			End Get
		End Property

		Public ReadOnly Property [TipoParte_pAcid]() As JoinCondition
			Get
				If _TipoParte_pAcid_J Is Nothing Then
					_TipoParte_pAcid_J = TearOff.[TipoParte_pAcid]
				End If
				Return _TipoParte_pAcid_J
			End Get
		End Property

		Public ReadOnly Property [DataAlt_pAcid]() As JoinCondition
			Get
				If _DataAlt_pAcid_J Is Nothing Then
					_DataAlt_pAcid_J = TearOff.[DataAlt_pAcid]
				End If
				Return _DataAlt_pAcid_J
			End Get
		End Property

		Public ReadOnly Property [UsrAlt_pAcid]() As JoinCondition
			Get
				If _UsrAlt_pAcid_J Is Nothing Then
					_UsrAlt_pAcid_J = TearOff.[UsrAlt_pAcid]
				End If
				Return _UsrAlt_pAcid_J
			End Get
		End Property

		Public ReadOnly Property [Lateralidade_pAcid]() As JoinCondition
			Get
				If _Lateralidade_pAcid_J Is Nothing Then
					_Lateralidade_pAcid_J = TearOff.[Lateralidade_pAcid]
				End If
				Return _Lateralidade_pAcid_J
			End Get
		End Property


		Private _NumCapRH_pAcid_J As JoinCondition = Nothing
		Private _NumCat_pAcid_J As JoinCondition = Nothing
		Private _CodParte_pAcid_J As JoinCondition = Nothing
		Private _TipoParte_pAcid_J As JoinCondition = Nothing
		Private _DataAlt_pAcid_J As JoinCondition = Nothing
		Private _UsrAlt_pAcid_J As JoinCondition = Nothing
		Private _Lateralidade_pAcid_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
		
		<System.Runtime.InteropServices.ComVisibleAttribute(False)>
		Public class TearOffJoinParameter
			Public Sub New(ByVal clause As JoinParameter)
    			Me._clause = clause
    		End Sub
		
	
	''' <summary>
	''' Looks up the condition by bare column name and only creates an equality condition tagged
	''' with the CatParteAcidente table when none exists, so repeated reads never add duplicates.
	''' </summary>
	Public ReadOnly Property [NumCapRH_pAcid]() As JoinCondition
		Get
					If Me._clause.JoinConditions.ContainsKey("NumCapRH_pAcid") Then
	
		        		Dim condition As JoinCondition = CType(Me._clause.JoinConditions.Item("NumCapRH_pAcid"), JoinCondition)
	
						Return condition
	
					Else
				
						Dim condition As JoinCondition = new JoinCondition("NumCapRH_pAcid", Parameters.[NumCapRH_pAcid], "", WhereParameter.Operand.EQUAL, false, nothing, "CatParteAcidente")
		        		Me._clause.AddJoinCondition(condition)
		        		
		        		Return condition 
					End If
		        
					
		        End Get
	End Property
	
	Public ReadOnly Property [NumCat_pAcid]() As JoinCondition
		Get
					If Me._clause.JoinConditions.ContainsKey("NumCat_pAcid") Then
	
		        		Dim condition As JoinCondition = CType(Me._clause.JoinConditions.Item("NumCat_pAcid"), JoinCondition)
	
						Return condition
	
					Else
				
						Dim condition As JoinCondition = new JoinCondition("NumCat_pAcid", Parameters.[NumCat_pAcid], "", WhereParameter.Operand.EQUAL, false, nothing, "CatParteAcidente")
		        		Me._clause.AddJoinCondition(condition)
		        		
		        		Return condition 
					End If
		        
					
		        End Get
	End Property
	
	Public ReadOnly Property [CodParte_pAcid]() As JoinCondition
		Get
					If Me._clause.JoinConditions.ContainsKey("CodParte_pAcid") Then
	
		        		Dim condition As JoinCondition = CType(Me._clause.JoinConditions.Item("CodParte_pAcid"), JoinCondition)
	
						Return condition
	
					Else
				
						Dim condition As JoinCondition = new JoinCondition("CodParte_pAcid", Parameters.[CodParte_pAcid], "", WhereParameter.Operand.EQUAL, false, nothing, "CatParteAcidente")
		        		Me._clause.AddJoinCondition(condition)
		        		
		        		Return condition 
					End If
		        
					
		        End Get
	End Property
	
	Public ReadOnly Property [TipoParte_pAcid]() As JoinCondition
		Get
					If Me._clause.JoinConditions.ContainsKey("TipoParte_pAcid") Then
	
		        		Dim condition As JoinCondition = CType(Me._clause.JoinConditions.Item("TipoParte_pAcid"), JoinCondition)
	
						Return condition
	
					Else
				
						Dim condition As JoinCondition = new JoinCondition("TipoParte_pAcid", Parameters.[TipoParte_pAcid], "", WhereParameter.Operand.EQUAL, false, nothing, "CatParteAcidente")
		        		Me._clause.AddJoinCondition(condition)
		        		
		        		Return condition 
					End If
		        
					
		        End Get
	End Property
	
	Public ReadOnly Property [DataAlt_pAcid]() As JoinCondition
		Get
					If Me._clause.JoinConditions.ContainsKey("DataAlt_pAcid") Then
	
		        		Dim condition As JoinCondition = CType(Me._clause.JoinConditions.Item("DataAlt_pAcid"), JoinCondition)
	
						Return condition
	
					Else
				
						Dim condition As JoinCondition = new JoinCondition("DataAlt_pAcid", Parameters.[DataAlt_pAcid], "", WhereParameter.Operand.EQUAL, false, nothing, "CatParteAcidente")
		        		Me._clause.AddJoinCondition(condition)
		        		
		        		Return condition 
					End If
		        
					
		        End Get
	End Property
	
	Public ReadOnly Property [UsrAlt_pAcid]() As JoinCondition
		Get
					If Me._clause.JoinConditions.ContainsKey("UsrAlt_pAcid") Then
	
		        		Dim condition As JoinCondition = CType(Me._clause.JoinConditions.Item("UsrAlt_pAcid"), JoinCondition)
	
						Return condition
	
					Else
				
						Dim condition As JoinCondition = new JoinCondition("UsrAlt_pAcid", Parameters.[UsrAlt_pAcid], "", WhereParameter.Operand.EQUAL, false, nothing, "CatParteAcidente")
		        		Me._clause.AddJoinCondition(condition)
		        		
		        		Return condition 
					End If
		        
					
		        End Get
	End Property
	
	Public ReadOnly Property [Lateralidade_pAcid]() As JoinCondition
		Get
					If Me._clause.JoinConditions.ContainsKey("Lateralidade_pAcid") Then
	
		        		Dim condition As JoinCondition = CType(Me._clause.JoinConditions.Item("Lateralidade_pAcid"), JoinCondition)
	
						Return condition
	
					Else
				
						Dim condition As JoinCondition = new JoinCondition("Lateralidade_pAcid", Parameters.[Lateralidade_pAcid], "", WhereParameter.Operand.EQUAL, false, nothing, "CatParteAcidente")
		        		Me._clause.AddJoinCondition(condition)
		        		
		        		Return condition 
					End If
		        
					
		        End Get
	End Property
	
		
		Private _clause as JoinParameter
	End Class
		
	End Class	
	#End Region	
	
	''' <summary>
	''' Created on first read and handed to the base Query once, so aliases later added to this list
	''' are added to the same object the Query holds.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

    <ComVisibleAttribute(False)>
    Public Class JoinsProxy
		Inherits ListJoinsParameter
		
		''' <summary>
		''' Shadows the base indexer to wrap the stored JoinParameter in a new JoinClause; an alias
		''' not in the list yields Nothing, so callers must check before chaining.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
			    	 Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
    End Class

	#End Region	

    ''' <summary>
    ''' Runs the not-null checks; the Catch rethrows with a bare Throw, which keeps the original
    ''' stack trace.
    ''' </summary>
    Private Sub ValidaDados(objCatParteAcidenteInfo As CatParteAcidenteInfo)
        Try
            ValidaDadosNotNull(objCatParteAcidenteInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(CodParte_pAcid As String, NumCapRH_pAcid As Integer, NumCat_pAcid As Integer, TipoParte_pAcid As Short)
        Try
            'Não existem validacoes pra qdo for deletar. Logo o metodo validaDelete está aqui somente qdo precisar fazer futuras validacoes

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Collects every missing field before throwing, so one ExceptionValoresInvalidos names all of
    ''' them, e.g. 'CodParte_pAcid,UsrAlt_pAcid,' when both strings are Nothing. The numeric columns
    ''' are value types, so they can never be Nothing and are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objCatParteAcidenteInfo As CatParteAcidenteInfo)
        Dim Msg As String = ""
        Try
            If objCatParteAcidenteInfo.CodParte_pAcid Is Nothing Then Msg += "CodParte_pAcid,"
            ' The date counts as missing when it equals the value CDate produces from the midnight
            ' literal.
            If objCatParteAcidenteInfo.DataAlt_pAcid = CDate("#12:00:00 AM#") Then Msg += "DataAlt_pAcid,"
            If objCatParteAcidenteInfo.UsrAlt_pAcid Is Nothing Then Msg += "UsrAlt_pAcid,"

            If Msg <> "" Then
                Throw New ExceptionValoresInvalidos("", Msg)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works as an upsert on the loaded set: when rows are loaded and one with the same key is
    ''' found, it is overwritten in place, otherwise a new row is added; with an empty set a row is
    ''' always added.
    ''' </summary>
    Public Overloads Sub AddNew(objCatParteAcidenteInfo As CatParteAcidenteInfo)
        Try
            ValidaDados(objCatParteAcidenteInfo)

            If RowCount <> 0 Then
                Me.FindByPrimaryKey(objCatParteAcidenteInfo)
                ' EOF after the search means no row has that key, so a new row is appended;
                ' otherwise the cursor stays on the match and the assignments below overwrite it.
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' All seven columns, the key columns included, are copied onto whichever row is now
            ' current.
            Me.NumCapRH_pAcid = objCatParteAcidenteInfo.NumCapRH_pAcid
            Me.NumCat_pAcid = objCatParteAcidenteInfo.NumCat_pAcid
            Me.CodParte_pAcid = objCatParteAcidenteInfo.CodParte_pAcid
            Me.TipoParte_pAcid = objCatParteAcidenteInfo.TipoParte_pAcid
            Me.DataAlt_pAcid = objCatParteAcidenteInfo.DataAlt_pAcid
            Me.UsrAlt_pAcid = objCatParteAcidenteInfo.UsrAlt_pAcid
            Me.Lateralidade_pAcid = objCatParteAcidenteInfo.Lateralidade_pAcid

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Insert(objCatParteAcidenteInfo As CatParteAcidenteInfo)
        Try
            ValidaDados(objCatParteAcidenteInfo)
            ' Validation runs first, so an Info missing a required field never reaches the base
            ' Insert; Alter below follows the same order.
            MyBase.Insert(objCatParteAcidenteInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Alter(objCatParteAcidenteInfo As CatParteAcidenteInfo)
        Try
            ValidaDados(objCatParteAcidenteInfo)
            MyBase.Alter(objCatParteAcidenteInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an Info holding only the four key values, leaving the other fields at their defaults,
    ''' and hands it to the Info overload.
    ''' </summary>
    Public Sub Delete(ByVal CodParte_pAcid As string, ByVal NumCapRH_pAcid As integer, ByVal NumCat_pAcid As integer, ByVal TipoParte_pAcid As int16)
        Try
            ValidaDELETE(CodParte_pAcid, NumCapRH_pAcid, NumCat_pAcid, TipoParte_pAcid)
            Dim objCatParteAcidenteInfo As New CatParteAcidenteInfo()

            objCatParteAcidenteInfo.NumCapRH_pAcid = NumCapRH_pAcid
            objCatParteAcidenteInfo.NumCat_pAcid = NumCat_pAcid
            objCatParteAcidenteInfo.CodParte_pAcid = CodParte_pAcid
            objCatParteAcidenteInfo.TipoParte_pAcid = TipoParte_pAcid
            Me.Delete(objCatParteAcidenteInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(objCatParteAcidenteInfo As CatParteAcidenteInfo)

        Dim RS As CatParteAcidente = New CatParteAcidente()
        Try
            ValidaDELETE(objCatParteAcidenteInfo.CodParte_pAcid, objCatParteAcidenteInfo.NumCapRH_pAcid, objCatParteAcidenteInfo.NumCat_pAcid, objCatParteAcidenteInfo.TipoParte_pAcid)
            ' The base delete runs first; the in-memory removal below only runs when the set holds
            ' rows.
            MyBase.Delete(objCatParteAcidenteInfo)
            If RowCount <> 0 Then
                ' Position and filter are saved because FindByPrimaryKey repositions the cursor;
                ' RestaurarPosicaoFiltro puts them back afterwards.
                ArmazenarPosicaoEFiltro()
                Dim objVerificarObjetoRemovidoInfo As New CatParteAcidenteInfo()
                objVerificarObjetoRemovidoInfo.NumCapRH_pAcid = objCatParteAcidenteInfo.NumCapRH_pAcid
                objVerificarObjetoRemovidoInfo.NumCat_pAcid = objCatParteAcidenteInfo.NumCat_pAcid
                objVerificarObjetoRemovidoInfo.CodParte_pAcid = objCatParteAcidenteInfo.CodParte_pAcid
                objVerificarObjetoRemovidoInfo.TipoParte_pAcid = objCatParteAcidenteInfo.TipoParte_pAcid
                Me.FindByPrimaryKey(objVerificarObjetoRemovidoInfo)

                If Not Me.DefaultView.EOF Then
                    ' Removes the matching loaded row and accepts the change for that row only, so
                    ' it is not left pending in the set.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As CatParteAcidenteInfo
        Dim objCatParteAcidenteInfo As New CatParteAcidenteInfo()
        ' A set at EOF or BOF has no current row. In that case a default Info is returned,
        ' with Nothing strings, zeros and the default date, rather than an error.
        If Not (Me.DefaultView.EOF = True OrElse Me.DefaultView.BOF = True) Then
            objCatParteAcidenteInfo.NumCapRH_pAcid = Me.NumCapRH_pAcid
            objCatParteAcidenteInfo.NumCat_pAcid = Me.NumCat_pAcid
            objCatParteAcidenteInfo.CodParte_pAcid = Me.CodParte_pAcid
            objCatParteAcidenteInfo.TipoParte_pAcid = Me.TipoParte_pAcid
            objCatParteAcidenteInfo.DataAlt_pAcid = Me.DataAlt_pAcid
            objCatParteAcidenteInfo.UsrAlt_pAcid = Me.UsrAlt_pAcid
            objCatParteAcidenteInfo.Lateralidade_pAcid = Me.Lateralidade_pAcid
        End If
        Return objCatParteAcidenteInfo
    End Function


End Class
