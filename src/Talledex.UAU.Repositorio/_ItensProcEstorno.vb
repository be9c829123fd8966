' Maps one table, named by QuerySource as ItensProcEstorno, onto a row-set entity whose base class
' holds the loaded rows and the current position. Typed properties and their s_ text twins read
' and write the current row's eleven columns, pairing each field slot in MyFields with its
' ColumnNames constant. The insert, update and delete commands are all built from the shared
' Parameters factory, and GetPrimaryKeyFields names the four key columns. The nested Where,
' Aggregate and Joins helpers are created on first use and register parameters on the base Query
' object as their properties are read. The info-object methods at the end check the two required
' key strings, then copy values between an ItensProcEstornoInfo and the current row, so a load or
' AddNew has to come before any row property is read.
Imports System.Collections.Specialized
Imports Talledex.UAU
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so rows are handled through a derived type; Delete(info) below creates an
''' ItensProcEstorno, which is one such type. Every SQL text built here uses QuerySource as the
''' table name, so the constructor's value governs loads, commands and where-parameter registration
''' alike.
''' </summary>
MustInherit Public Class _ItensProcEstorno

	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' One instance per entity. Its eleven Field properties all start as Nothing, and on every
	''' property read or write the matching one is passed to the base GetField together with its
	''' column name.
	''' </summary>
	Private fields As _ItensProcEstorno.MyFields = New _ItensProcEstorno.MyFields()

	Public Sub New() 
	  ' Set before any load or command is built: LoadAll, LoadByPrimaryKey, the three command
	  ' builders and the where tear-offs all read this value. The join tear-offs further down pass
	  ' the same table name as a literal string instead.
	  Me.QuerySource = "ItensProcEstorno"
	End Sub

	Public Overrides Sub AddNew()		
		' Adds a row through the base without assigning any column; the overload taking an
		' ItensProcEstornoInfo further down also validates and fills the values.
		MyBase.AddNew()		
	End Sub

	Public Function LoadAll() As Boolean

		' Passing Nothing gives LoadFromSql no parameters. The statement is plain text with the
		' table name unbracketed, unlike the bracketed form the other statements here use.
		Dim parameters As ListDictionary = Nothing		

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

    ''' <summary>
    ''' Loads the rows selected by the base key clause for the four given values. The dictionary is
    ''' keyed by Parameter objects from the Parameters class, added in the order CodInsProc_Item,
    ''' NumProc_Item, Empresa_item, ObraProc_Item, and the same dictionary goes to LoadFromSql with
    ''' the finished text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodInsProc_Item As String, ByVal Empresa_item As Short, ByVal NumProc_Item As Integer, ByVal ObraProc_Item As String) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()        
		Dim wherePrimaryKey As String = ""	
        parameters.Add(_ItensProcEstorno.Parameters.CodInsProc_Item, CodInsProc_Item)
        parameters.Add(_ItensProcEstorno.Parameters.NumProc_Item, NumProc_Item)
        parameters.Add(_ItensProcEstorno.Parameters.Empresa_item, Empresa_item)        
        parameters.Add(_ItensProcEstorno.Parameters.ObraProc_Item, ObraProc_Item)        
        
		' The statement starts with whatever declaration text CriaDeclaracaoParametros builds from
		' the dictionary, and the SELECT is appended after it, so the declarations come before the
		' query in the one batch that is sent.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		sql = sql & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		' The concatenation above used wherePrimaryKey while it was still empty, so the text so
		' far ends in "WHERE ". The key clause fetched here is joined on in the LoadFromSql call
		' below, and that join is what completes the condition.
		wherePrimaryKey = MyBase.GetWherePrimaryKey()				

        ' Returns LoadFromSql's Boolean unchanged. For key values ("A1", 1, 10, "OB1") the text
        ' sent is the declarations, then SELECT * FROM [ItensProcEstorno] WHERE, followed by the
        ' clause from GetWherePrimaryKey.
        Return MyBase.LoadFromSql(sql & wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

	Private _columnNamesCOM As _ItensProcEstorno.ItensProcEstornoColumnNames	

	''' <summary>
	''' Builds one ItensProcEstornoColumnNames the first time it is called and hands back that same
	''' instance afterwards, so all callers of one entity share one object.
	''' </summary>
	Public Function ColumnNamesCOM() As _ItensProcEstorno.ItensProcEstornoColumnNames

		If _columnNamesCOM Is Nothing Then
		  _columnNamesCOM = New _ItensProcEstorno.ItensProcEstornoColumnNames
		End If

		Return _columnNamesCOM

	End Function

	''' <summary>
	''' Each typed property reads or writes the current row through the base getter or setter for
	''' its type (GetString, GetInteger, GetShort, GetDouble). It passes the field slot from
	''' MyFields together with the ColumnNames constant for the same column.
	''' </summary>
	Public Overridable Property CodInsProc_Item As String
		Get
		  Return MyBase.GetString(MyBase.GetField(Me.fields.CodInsProc_Item, ColumnNames.CodInsProc_Item))
		End Get
		Set(ByVal Value As String)
		  MyBase.SetString(MyBase.GetField(Me.fields.CodInsProc_Item, ColumnNames.CodInsProc_Item), Value)
		End Set
	End Property

	Public Overridable Property NumProc_Item As Integer
		Get
		  ' NumProc_Item is an Integer and Empresa_item a Short. These match the Int and SmallInt
		  ' parameter types that the Parameters class builds for the same columns, so changing one
		  ' type means changing the other.
		  Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProc_Item, ColumnNames.NumProc_Item))
		End Get
		Set(ByVal Value As Integer)
		  MyBase.SetInteger(MyBase.GetField(Me.fields.NumProc_Item, ColumnNames.NumProc_Item), Value)
		End Set
	End Property

	Public Overridable Property Empresa_item As Short
		Get
		  Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_item, ColumnNames.Empresa_item))
		End Get
		Set(ByVal Value As Short)
		  MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_item, ColumnNames.Empresa_item), Value)
		End Set
	End Property

	Public Overridable Property ObraProc_Item As String
		Get
		  Return MyBase.GetString(MyBase.GetField(Me.fields.ObraProc_Item, ColumnNames.ObraProc_Item))
		End Get
		Set(ByVal Value As String)
		  MyBase.SetString(MyBase.GetField(Me.fields.ObraProc_Item, ColumnNames.ObraProc_Item), Value)
		End Set
	End Property

	Public Overridable Property QtdeProc_Item As Double
		Get
		  ' The Double columns QtdeProc_Item, ValUnitProc_Item, ValDiferenca_Item, SubTotal_Item
		  ' and Total_Item all go through GetDouble and SetDouble. The typed getters have no null
		  ' branch of their own, which is why GetInfoData and AddNew(info) test IsColumnNull
		  ' before touching most columns.
		  Return MyBase.GetDouble(MyBase.GetField(Me.fields.QtdeProc_Item, ColumnNames.QtdeProc_Item))
		End Get
		Set(ByVal Value As Double)
		  MyBase.SetDouble(MyBase.GetField(Me.fields.QtdeProc_Item, ColumnNames.QtdeProc_Item), Value)
		End Set
	End Property

	Public Overridable Property ValUnitProc_Item As Double
		Get
		  Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValUnitProc_Item, ColumnNames.ValUnitProc_Item))
		End Get
		Set(ByVal Value As Double)
		  MyBase.SetDouble(MyBase.GetField(Me.fields.ValUnitProc_Item, ColumnNames.ValUnitProc_Item), Value)
		End Set
	End Property

	Public Overridable Property ValDiferenca_Item As Double
		Get
		  Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValDiferenca_Item, ColumnNames.ValDiferenca_Item))
		End Get
		Set(ByVal Value As Double)
		  MyBase.SetDouble(MyBase.GetField(Me.fields.ValDiferenca_Item, ColumnNames.ValDiferenca_Item), Value)
		End Set
	End Property

	Public Overridable Property SubTotal_Item As Double
		Get
		  Return MyBase.GetDouble(MyBase.GetField(Me.fields.SubTotal_Item, ColumnNames.SubTotal_Item))
		End Get
		Set(ByVal Value As Double)
		  MyBase.SetDouble(MyBase.GetField(Me.fields.SubTotal_Item, ColumnNames.SubTotal_Item), Value)
		End Set
	End Property

	Public Overridable Property UnidProc_Item As String
		Get
		  Return MyBase.GetString(MyBase.GetField(Me.fields.UnidProc_Item, ColumnNames.UnidProc_Item))
		End Get
		Set(ByVal Value As String)
		  MyBase.SetString(MyBase.GetField(Me.fields.UnidProc_Item, ColumnNames.UnidProc_Item), Value)
		End Set
	End Property

	Public Overridable Property Total_Item As Double
		Get
		  Return MyBase.GetDouble(MyBase.GetField(Me.fields.Total_Item, ColumnNames.Total_Item))
		End Get
		Set(ByVal Value As Double)
		  MyBase.SetDouble(MyBase.GetField(Me.fields.Total_Item, ColumnNames.Total_Item), Value)
		End Set
	End Property

	Public Overridable Property CategMovFin_Item As String
		Get
		  Return MyBase.GetString(MyBase.GetField(Me.fields.CategMovFin_Item, ColumnNames.CategMovFin_Item))
		End Get
		Set(ByVal Value As String)
		  MyBase.SetString(MyBase.GetField(Me.fields.CategMovFin_Item, ColumnNames.CategMovFin_Item), Value)
		End Set
	End Property


	''' <summary>
	''' The s_ properties give a text view of each column. A null column reads as String.Empty, and
	''' an empty string written back stores null, so the pair round-trips: a null CodInsProc_Item
	''' reads as "" and writing that "" back keeps it null.
	''' </summary>
	Public Overridable Property s_CodInsProc_Item As String
		Get
		  If Me.IsColumnNull(ColumnNames.CodInsProc_Item) Then
			Return String.Empty
		  Else
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodInsProc_Item, ColumnNames.CodInsProc_Item))
		  End If
		End Get
		Set(ByVal Value As String)
		  ' The Visual Basic = operator treats a Nothing string as equal to String.Empty.
		  ' Assigning either Nothing or "" to an s_ property therefore sets the column to null
		  ' instead of calling the typed setter.
		  If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.CodInsProc_Item)
		  Else
			' Non-empty text passes through the base SetStringAsString, and the result goes
			' through the typed CodInsProc_Item setter, so both write paths end in the same
			' SetString call.
			Me.CodInsProc_Item = MyBase.SetStringAsString(Value)
		  End If
		End Set
	End Property

	Public Overridable Property s_NumProc_Item As String
		Get
		  If Me.IsColumnNull(ColumnNames.NumProc_Item) Then
			Return String.Empty
		  Else
			' The stored Integer is turned into text by GetIntegerAsString. A null column never
			' reaches that helper because of the IsColumnNull check above.
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProc_Item, ColumnNames.NumProc_Item))
		  End If
		End Get
		Set(ByVal Value As String)
		  If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.NumProc_Item)
		  Else
			' The text goes to SetIntegerAsString and its result is assigned through the typed
			' setter. For "42", NumProc_Item is written with whatever Integer that helper returns.
			Me.NumProc_Item = MyBase.SetIntegerAsString(Value)
		  End If
		End Set
	End Property

	Public Overridable Property s_Empresa_item As String
		Get
		  If Me.IsColumnNull(ColumnNames.Empresa_item) Then
			Return String.Empty
		  Else
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_item, ColumnNames.Empresa_item))
		  End If
		End Get
		Set(ByVal Value As String)
		  If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.Empresa_item)
		  Else
			Me.Empresa_item = MyBase.SetShortAsString(Value)
		  End If
		End Set
	End Property

	Public Overridable Property s_ObraProc_Item As String
		Get
		  If Me.IsColumnNull(ColumnNames.ObraProc_Item) Then
			Return String.Empty
		  Else
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraProc_Item, ColumnNames.ObraProc_Item))
		  End If
		End Get
		Set(ByVal Value As String)
		  If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.ObraProc_Item)
		  Else
			Me.ObraProc_Item = MyBase.SetStringAsString(Value)
		  End If
		End Set
	End Property

	Public Overridable Property s_QtdeProc_Item As String
		Get
		  If Me.IsColumnNull(ColumnNames.QtdeProc_Item) Then
			Return String.Empty
		  Else
			' Double columns read through GetDoubleAsString and write through SetDoubleAsString.
			' The text format in both directions is whatever those base helpers apply; this class
			' chooses none.
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.QtdeProc_Item, ColumnNames.QtdeProc_Item))
		  End If
		End Get
		Set(ByVal Value As String)
		  If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.QtdeProc_Item)
		  Else
			Me.QtdeProc_Item = MyBase.SetDoubleAsString(Value)
		  End If
		End Set
	End Property

	Public Overridable Property s_ValUnitProc_Item As String
		Get
		  If Me.IsColumnNull(ColumnNames.ValUnitProc_Item) Then
			Return String.Empty
		  Else
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValUnitProc_Item, ColumnNames.ValUnitProc_Item))
		  End If
		End Get
		Set(ByVal Value As String)
		  If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.ValUnitProc_Item)
		  Else
			Me.ValUnitProc_Item = MyBase.SetDoubleAsString(Value)
		  End If
		End Set
	End Property

	Public Overridable Property s_ValDiferenca_Item As String
		Get
		  If Me.IsColumnNull(ColumnNames.ValDiferenca_Item) Then
			Return String.Empty
		  Else
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValDiferenca_Item, ColumnNames.ValDiferenca_Item))
		  End If
		End Get
		Set(ByVal Value As String)
		  If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.ValDiferenca_Item)
		  Else
			Me.ValDiferenca_Item = MyBase.SetDoubleAsString(Value)
		  End If
		End Set
	End Property

	Public Overridable Property s_SubTotal_Item As String
		Get
		  If Me.IsColumnNull(ColumnNames.SubTotal_Item) Then
			Return String.Empty
		  Else
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.SubTotal_Item, ColumnNames.SubTotal_Item))
		  End If
		End Get
		Set(ByVal Value As String)
		  If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.SubTotal_Item)
		  Else
			Me.SubTotal_Item = MyBase.SetDoubleAsString(Value)
		  End If
		End Set
	End Property

	Public Overridable Property s_UnidProc_Item As String
		Get
		  If Me.IsColumnNull(ColumnNames.UnidProc_Item) Then
			Return String.Empty
		  Else
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UnidProc_Item, ColumnNames.UnidProc_Item))
		  End If
		End Get
		Set(ByVal Value As String)
		  If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.UnidProc_Item)
		  Else
			Me.UnidProc_Item = MyBase.SetStringAsString(Value)
		  End If
		End Set
	End Property

	Public Overridable Property s_Total_Item As String
		Get
		  If Me.IsColumnNull(ColumnNames.Total_Item) Then
			Return String.Empty
		  Else
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Total_Item, ColumnNames.Total_Item))
		  End If
		End Get
		Set(ByVal Value As String)
		  If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.Total_Item)
		  Else
			Me.Total_Item = MyBase.SetDoubleAsString(Value)
		  End If
		End Set
	End Property

	Public Overridable Property s_CategMovFin_Item As String
		Get
		  If Me.IsColumnNull(ColumnNames.CategMovFin_Item) Then
			Return String.Empty
		  Else
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CategMovFin_Item, ColumnNames.CategMovFin_Item))
		  End If
		End Get
		Set(ByVal Value As String)
		  If String.Empty = value Then
			Me.SetColumnNull(ColumnNames.CategMovFin_Item)
		  Else
			Me.CategMovFin_Item = MyBase.SetStringAsString(Value)
		  End If
		End Set
	End Property


	''' <summary>
	''' Created on the first read of Where and kept for the entity's life, so conditions set through
	''' it build up on the same Query until WhereClauseReset is called.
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

    Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Same lazy pattern as Where: one AggregateClause per entity, built with Me so that its
	''' tear-offs can reach the entity's Query.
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
	''' Builds the INSERT text from the command's own parameter list, so the column list and the
	''' value markers always match the eleven parameters that CreateParameters appends, in the same
	''' order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New CommandClass()    
		
		Dim colCMD As New System.Text.StringBuilder()
		Dim parCMD As New System.Text.StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText         
		      
		' Must run before the loop, which reads cmd.Parameters. With no parameters appended, both
		' builders would stay empty and the trimming below would be given a length of -1.
		Me.CreateParameters(cmd)		

		For Each p As UAUADODB.Parameter In cmd.Parameters
			colCMD.Append("[")
			' Parameter names carry an @ prefix, as in "@Total_Item"; removing it gives the bare
			' column name placed inside the brackets.
			colCMD.Append(p.Name.Replace("@", ""))
			colCMD.Append("],")
			' ADO text commands bind values by position, so one ? marker is added for each
			' parameter, in the order the parameters were appended.
			parCMD.Append("?,")
		Next

		' With eleven parameters, colCMD ends as "[CodInsProc_Item],...,[CategMovFin_Item]," and
		' parCMD as eleven "?," pairs, 22 characters. ToString(0, Length - 1) drops each trailing
		' comma, which leaves 21 characters of markers for VALUES.
		cmd.CommandText =  String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colCMD.ToString(0, colCMD.Length - 1), parCMD.ToString(0, parCMD.Length - 1))
		
		Return cmd

	End Function

	''' <summary>
	''' Uses the same eleven parameters as the insert. The base GetSQLUpdate turns that collection
	''' into the UPDATE text, so the parameter list decides which columns it sees.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New CommandClass()
		
		cmd.CommandType = CommandTypeEnum.adCmdText 
		Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		
		Return cmd

	End Function

	''' <summary>
	''' Deletes use only the four key parameters, appended in the order CodInsProc_Item,
	''' NumProc_Item, Empresa_item, ObraProc_Item.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim deleteSQL As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim cmd As UAUADODB.Command = New CommandClass()		

		cmd.CommandType = CommandTypeEnum.adCmdText		

		cmd.Parameters.Append(_ItensProcEstorno.Parameters.CodInsProc_Item)					
		cmd.Parameters.Append(_ItensProcEstorno.Parameters.NumProc_Item)					
		cmd.Parameters.Append(_ItensProcEstorno.Parameters.Empresa_item)					
		cmd.Parameters.Append(_ItensProcEstorno.Parameters.ObraProc_Item)					
		' The declaration text is built from the command after the key parameters are appended,
		' and the DELETE is added after it. The order matches LoadByPrimaryKey: declarations
		' first, then the statement ending in the base key clause.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)		
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()				
		
		Return cmd

	End Function

	''' <summary>
	''' Shared by the insert and update builders. The append order sets both the INSERT column order
	''' and the positional ? order, so a new column needs its parameter added here, a property above
	''' and a constant in ColumnNames.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_ItensProcEstorno.Parameters.CodInsProc_Item)							
		cmd.Parameters.Append(_ItensProcEstorno.Parameters.NumProc_Item)							
		cmd.Parameters.Append(_ItensProcEstorno.Parameters.Empresa_item)							
		cmd.Parameters.Append(_ItensProcEstorno.Parameters.ObraProc_Item)							
		cmd.Parameters.Append(_ItensProcEstorno.Parameters.QtdeProc_Item)							
		cmd.Parameters.Append(_ItensProcEstorno.Parameters.ValUnitProc_Item)							
		cmd.Parameters.Append(_ItensProcEstorno.Parameters.ValDiferenca_Item)							
		cmd.Parameters.Append(_ItensProcEstorno.Parameters.SubTotal_Item)							
		cmd.Parameters.Append(_ItensProcEstorno.Parameters.UnidProc_Item)							
		cmd.Parameters.Append(_ItensProcEstorno.Parameters.Total_Item)							
		cmd.Parameters.Append(_ItensProcEstorno.Parameters.CategMovFin_Item)							

	End Sub

	''' <summary>
	''' The four key column names, in the order CodInsProc_Item, Empresa_item, NumProc_Item,
	''' ObraProc_Item. Each one equals a ColumnNames constant and the matching parameter name
	''' without its @.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(){"CodInsProc_Item",  "Empresa_item",  "NumProc_Item",  "ObraProc_Item"}
	End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward. Index 3 makes three MoveNext calls
    ''' and lands on the fourth row. An index of 0 or less stays on the first row. An index at or
    ''' beyond RowCount makes RowCount - 1 moves from the first row, which goes to the last row.
    ''' The cost grows with the index on every call.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' When RowCount is 0, this branch is taken for any Index of 0 or more. The loop bound of
        ' -2 then means no MoveNext is made after the rewind.
        If Index >= Me.RowCount Then
            Me.Rewind()
            Dim i As Integer
            ' The upper bound RowCount - 2 gives RowCount - 1 passes. With 5 rows and Index 9 that
            ' is four moves, ending on the fifth row.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            Dim i As Integer
            ' With 5 rows, Index 4 falls in this branch, not the first, because 4 < 5. It makes
            ' four moves and reaches the same last row as Index 9.
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

	<System.Runtime.InteropServices.ComVisible(False)>
	Public class Parameters 
		
		Public Shared ReadOnly Property CodInsProc_Item As UAUADODB.Parameter			
			Get
				' String columns pass a SqlDbType with a size: 10 for CodInsProc_Item, and 5 for
				' ObraProc_Item, UnidProc_Item and CategMovFin_Item.
				Return UAUADODBUtil.CriaADODBAParameter("@CodInsProc_Item", System.Data.SqlDbType.VarChar, 10)			
			End Get
		End Property				
		Public Shared ReadOnly Property NumProc_Item As UAUADODB.Parameter			
			Get
				' The Int and SmallInt columns pass 0 as the size argument.
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_Item", System.Data.SqlDbType.Int, 0)			
			End Get
		End Property				
		Public Shared ReadOnly Property Empresa_item As UAUADODB.Parameter			
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_item", System.Data.SqlDbType.SmallInt, 0)			
			End Get
		End Property				
		Public Shared ReadOnly Property ObraProc_Item As UAUADODB.Parameter			
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_Item", System.Data.SqlDbType.VarChar, 5)			
			End Get
		End Property				
		Public Shared ReadOnly Property QtdeProc_Item As UAUADODB.Parameter			
			Get
				' Double columns use the ADO DataTypeEnum and pass two numbers. QtdeProc_Item,
				' ValUnitProc_Item and ValDiferenca_Item pass 18 and 6, while SubTotal_Item and
				' Total_Item pass 18 and 2.
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeProc_Item", UAUADODB.DataTypeEnum.adDouble, 18, 6)			
			End Get
		End Property				
		Public Shared ReadOnly Property ValUnitProc_Item As UAUADODB.Parameter			
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValUnitProc_Item", UAUADODB.DataTypeEnum.adDouble, 18, 6)			
			End Get
		End Property				
		Public Shared ReadOnly Property ValDiferenca_Item As UAUADODB.Parameter			
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValDiferenca_Item", UAUADODB.DataTypeEnum.adDouble, 18, 6)			
			End Get
		End Property				
		Public Shared ReadOnly Property SubTotal_Item As UAUADODB.Parameter			
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@SubTotal_Item", UAUADODB.DataTypeEnum.adDouble, 18, 2)			
			End Get
		End Property				
		Public Shared ReadOnly Property UnidProc_Item As UAUADODB.Parameter			
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UnidProc_Item", System.Data.SqlDbType.VarChar, 5)			
			End Get
		End Property				
		Public Shared ReadOnly Property Total_Item As UAUADODB.Parameter			
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Total_Item", UAUADODB.DataTypeEnum.adDouble, 18, 2)			
			End Get
		End Property				
		Public Shared ReadOnly Property CategMovFin_Item As UAUADODB.Parameter			
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CategMovFin_Item", System.Data.SqlDbType.VarChar, 5)			
			End Get
		End Property				

	End Class

	''' <summary>
	''' Exposes the ColumnNames constants as instance read-only properties on a ComClass, because
	''' COM clients see the instance members of such a class but not Shared constants. Callers reach
	''' it through ColumnNamesCOM.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class ItensProcEstornoColumnNames

		Public ReadOnly Property CodInsProc_Item() As String
		Get			
			Return _ItensProcEstorno.ColumnNames.CodInsProc_Item			
		End Get
		End Property

		Public ReadOnly Property NumProc_Item() As String
		Get			
			Return _ItensProcEstorno.ColumnNames.NumProc_Item			
		End Get
		End Property

		Public ReadOnly Property Empresa_item() As String
		Get			
			Return _ItensProcEstorno.ColumnNames.Empresa_item			
		End Get
		End Property

		Public ReadOnly Property ObraProc_Item() As String
		Get			
			Return _ItensProcEstorno.ColumnNames.ObraProc_Item			
		End Get
		End Property

		Public ReadOnly Property QtdeProc_Item() As String
		Get			
			Return _ItensProcEstorno.ColumnNames.QtdeProc_Item			
		End Get
		End Property

		Public ReadOnly Property ValUnitProc_Item() As String
		Get			
			Return _ItensProcEstorno.ColumnNames.ValUnitProc_Item			
		End Get
		End Property

		Public ReadOnly Property ValDiferenca_Item() As String
		Get			
			Return _ItensProcEstorno.ColumnNames.ValDiferenca_Item			
		End Get
		End Property

		Public ReadOnly Property SubTotal_Item() As String
		Get			
			Return _ItensProcEstorno.ColumnNames.SubTotal_Item			
		End Get
		End Property

		Public ReadOnly Property UnidProc_Item() As String
		Get			
			Return _ItensProcEstorno.ColumnNames.UnidProc_Item			
		End Get
		End Property

		Public ReadOnly Property Total_Item() As String
		Get			
			Return _ItensProcEstorno.ColumnNames.Total_Item			
		End Get
		End Property

		Public ReadOnly Property CategMovFin_Item() As String
		Get			
			Return _ItensProcEstorno.ColumnNames.CategMovFin_Item			
		End Get
		End Property

	End Class

	''' <summary>
	''' Hidden from COM. These constants are the names passed to GetField, IsColumnNull,
	''' SetColumnNull and the where and aggregate parameters, and each value equals its constant's
	''' name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		
        Public Const CodInsProc_Item As String = "CodInsProc_Item"
        Public Const NumProc_Item As String = "NumProc_Item"
        Public Const Empresa_item As String = "Empresa_item"
        Public Const ObraProc_Item As String = "ObraProc_Item"
        Public Const QtdeProc_Item As String = "QtdeProc_Item"
        Public Const ValUnitProc_Item As String = "ValUnitProc_Item"
        Public Const ValDiferenca_Item As String = "ValDiferenca_Item"
        Public Const SubTotal_Item As String = "SubTotal_Item"
        Public Const UnidProc_Item As String = "UnidProc_Item"
        Public Const Total_Item As String = "Total_Item"
        Public Const CategMovFin_Item As String = "CategMovFin_Item"

    End Class

	''' <summary>
	''' Private holder of one Field slot per column. The property accessors hand these slots to
	''' GetField, so adding a column means adding a slot here as well.
	''' </summary>
	Private class MyFields
		
        Public Property CodInsProc_Item As UAUADODB.Field
        Public Property NumProc_Item As UAUADODB.Field
        Public Property Empresa_item As UAUADODB.Field
        Public Property ObraProc_Item As UAUADODB.Field
        Public Property QtdeProc_Item As UAUADODB.Field
        Public Property ValUnitProc_Item As UAUADODB.Field
        Public Property ValDiferenca_Item As UAUADODB.Field
        Public Property SubTotal_Item As UAUADODB.Field
        Public Property UnidProc_Item As UAUADODB.Field
        Public Property Total_Item As UAUADODB.Field
        Public Property CategMovFin_Item As UAUADODB.Field

    End Class

    ''' <summary>
    ''' Builds equality conditions for the entity's Query. Each column property returns the
    ''' WhereParameter made the first time it is read, so repeated reads of Where.Total_Item touch
    ''' one parameter instead of registering new ones.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
		End Sub
	
		''' <summary>
		''' Built once per WhereClause. Unlike the column properties of WhereClause, the properties
		''' of this object register a fresh WhereParameter on every read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
              
				Return _tearOff
			End Get
		End Property

		Private _tearOff as TearOffWhereParameter

	    ''' <summary>
	    ''' Clears the cached parameters first and then calls FlushWhereParameters. Without the
	    ''' clearing, a later column read would return the old cached parameter and never call
	    ''' AddWhereParemeter again.
	    ''' </summary>
	    Public Sub WhereClauseReset()	    
			_CodInsProc_Item_W = Nothing
			_NumProc_Item_W = Nothing
			_Empresa_item_W = Nothing
			_ObraProc_Item_W = Nothing
			_QtdeProc_Item_W = Nothing
			_ValUnitProc_Item_W = Nothing
			_ValDiferenca_Item_W = Nothing
			_SubTotal_Item_W = Nothing
			_UnidProc_Item_W = Nothing
			_Total_Item_W = Nothing
			_CategMovFin_Item_W = Nothing
				Me._entity.Query.FlushWhereParameters()
	    
		End Sub
	
		''' <summary>
		''' The first read goes through TearOff, which also registers the parameter with the Query.
		''' Later reads return the cached one until WhereClauseReset runs.
		''' </summary>
		Public ReadOnly Property CodInsProc_Item() As WhereParameter 
			Get
				If _CodInsProc_Item_W Is Nothing Then
					_CodInsProc_Item_W = TearOff.CodInsProc_Item
				End If
				Return _CodInsProc_Item_W
			End Get
		End Property

		Public ReadOnly Property NumProc_Item() As WhereParameter 
			Get
				If _NumProc_Item_W Is Nothing Then
					_NumProc_Item_W = TearOff.NumProc_Item
				End If
				Return _NumProc_Item_W
			End Get
		End Property

		Public ReadOnly Property Empresa_item() As WhereParameter 
			Get
				If _Empresa_item_W Is Nothing Then
					_Empresa_item_W = TearOff.Empresa_item
				End If
				Return _Empresa_item_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_Item() As WhereParameter 
			Get
				If _ObraProc_Item_W Is Nothing Then
					_ObraProc_Item_W = TearOff.ObraProc_Item
				End If
				Return _ObraProc_Item_W
			End Get
		End Property

		Public ReadOnly Property QtdeProc_Item() As WhereParameter 
			Get
				If _QtdeProc_Item_W Is Nothing Then
					_QtdeProc_Item_W = TearOff.QtdeProc_Item
				End If
				Return _QtdeProc_Item_W
			End Get
		End Property

		Public ReadOnly Property ValUnitProc_Item() As WhereParameter 
			Get
				If _ValUnitProc_Item_W Is Nothing Then
					_ValUnitProc_Item_W = TearOff.ValUnitProc_Item
				End If
				Return _ValUnitProc_Item_W
			End Get
		End Property

		Public ReadOnly Property ValDiferenca_Item() As WhereParameter 
			Get
				If _ValDiferenca_Item_W Is Nothing Then
					_ValDiferenca_Item_W = TearOff.ValDiferenca_Item
				End If
				Return _ValDiferenca_Item_W
			End Get
		End Property

		Public ReadOnly Property SubTotal_Item() As WhereParameter 
			Get
				If _SubTotal_Item_W Is Nothing Then
					_SubTotal_Item_W = TearOff.SubTotal_Item
				End If
				Return _SubTotal_Item_W
			End Get
		End Property

		Public ReadOnly Property UnidProc_Item() As WhereParameter 
			Get
				If _UnidProc_Item_W Is Nothing Then
					_UnidProc_Item_W = TearOff.UnidProc_Item
				End If
				Return _UnidProc_Item_W
			End Get
		End Property

		Public ReadOnly Property Total_Item() As WhereParameter 
			Get
				If _Total_Item_W Is Nothing Then
					_Total_Item_W = TearOff.Total_Item
				End If
				Return _Total_Item_W
			End Get
		End Property

		Public ReadOnly Property CategMovFin_Item() As WhereParameter 
			Get
				If _CategMovFin_Item_W Is Nothing Then
					_CategMovFin_Item_W = TearOff.CategMovFin_Item
				End If
				Return _CategMovFin_Item_W
			End Get
		End Property

		Private _CodInsProc_Item_W As WhereParameter = Nothing
		Private _NumProc_Item_W As WhereParameter = Nothing
		Private _Empresa_item_W As WhereParameter = Nothing
		Private _ObraProc_Item_W As WhereParameter = Nothing
		Private _QtdeProc_Item_W As WhereParameter = Nothing
		Private _ValUnitProc_Item_W As WhereParameter = Nothing
		Private _ValDiferenca_Item_W As WhereParameter = Nothing
		Private _SubTotal_Item_W As WhereParameter = Nothing
		Private _UnidProc_Item_W As WhereParameter = Nothing
		Private _Total_Item_W As WhereParameter = Nothing
		Private _CategMovFin_Item_W As WhereParameter = Nothing
		Private _entity As BusinessEntity

    ''' <summary>
    ''' Each property creates a new WhereParameter with the Equal operand and the matching
    ''' Parameters entry, registers it under the entity's QuerySource and returns it. Reading
    ''' TearOff.Total_Item twice therefore registers two parameters.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property CodInsProc_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodInsProc_Item, Parameters.CodInsProc_Item, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					' _clause is the owning WhereClause, and its private _entity field can be
					' reached here because a nested class can use the private members of its
					' containing class.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_Item, Parameters.NumProc_Item, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_item, Parameters.Empresa_item, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraProc_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc_Item, Parameters.ObraProc_Item, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeProc_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeProc_Item, Parameters.QtdeProc_Item, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValUnitProc_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValUnitProc_Item, Parameters.ValUnitProc_Item, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDiferenca_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValDiferenca_Item, Parameters.ValDiferenca_Item, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SubTotal_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.SubTotal_Item, Parameters.SubTotal_Item, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UnidProc_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UnidProc_Item, Parameters.UnidProc_Item, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Total_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Total_Item, Parameters.Total_Item, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategMovFin_Item() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CategMovFin_Item, Parameters.CategMovFin_Item, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	End Class

	''' <summary>
	''' Same shape as WhereClause, but for AggregateParameter objects. The cached column properties
	''' keep one column from adding an aggregate parameter twice.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
    Public class AggregateClause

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

		Private _tearOff as TearOffAggregateParameter

	    Public Sub AggregateClauseReset()	    
		_CodInsProc_Item_W = Nothing
		_NumProc_Item_W = Nothing
		_Empresa_item_W = Nothing
		_ObraProc_Item_W = Nothing
		_QtdeProc_Item_W = Nothing
		_ValUnitProc_Item_W = Nothing
		_ValDiferenca_Item_W = Nothing
		_SubTotal_Item_W = Nothing
		_UnidProc_Item_W = Nothing
		_Total_Item_W = Nothing
		_CategMovFin_Item_W = Nothing
			' As in WhereClauseReset, the caches are cleared before FlushAggregateParameters. The
			' next column read then registers a new parameter instead of returning the cached one
			' without registering it.
			Me._entity.Query.FlushAggregateParameters()
	    
		End Sub

      	Public ReadOnly Property CodInsProc_Item() As AggregateParameter 
			Get
				If _CodInsProc_Item_W Is Nothing Then
					_CodInsProc_Item_W = TearOff.CodInsProc_Item
				End If
				Return _CodInsProc_Item_W
			End Get
		End Property
		
		Public ReadOnly Property NumProc_Item() As AggregateParameter 
			Get
				If _NumProc_Item_W Is Nothing Then
					_NumProc_Item_W = TearOff.NumProc_Item
				End If
				Return _NumProc_Item_W
			End Get
		End Property
		
		Public ReadOnly Property Empresa_item() As AggregateParameter 
			Get
				If _Empresa_item_W Is Nothing Then
					_Empresa_item_W = TearOff.Empresa_item
				End If
				Return _Empresa_item_W
			End Get
		End Property
		
		Public ReadOnly Property ObraProc_Item() As AggregateParameter 
			Get
				If _ObraProc_Item_W Is Nothing Then
					_ObraProc_Item_W = TearOff.ObraProc_Item
				End If
				Return _ObraProc_Item_W
			End Get
		End Property
		
		Public ReadOnly Property QtdeProc_Item() As AggregateParameter 
			Get
				If _QtdeProc_Item_W Is Nothing Then
					_QtdeProc_Item_W = TearOff.QtdeProc_Item
				End If
				Return _QtdeProc_Item_W
			End Get
		End Property
		
		Public ReadOnly Property ValUnitProc_Item() As AggregateParameter 
			Get
				If _ValUnitProc_Item_W Is Nothing Then
					_ValUnitProc_Item_W = TearOff.ValUnitProc_Item
				End If
				Return _ValUnitProc_Item_W
			End Get
		End Property
		
		Public ReadOnly Property ValDiferenca_Item() As AggregateParameter 
			Get
				If _ValDiferenca_Item_W Is Nothing Then
					_ValDiferenca_Item_W = TearOff.ValDiferenca_Item
				End If
				Return _ValDiferenca_Item_W
			End Get
		End Property
		
		Public ReadOnly Property SubTotal_Item() As AggregateParameter 
			Get
				If _SubTotal_Item_W Is Nothing Then
					_SubTotal_Item_W = TearOff.SubTotal_Item
				End If
				Return _SubTotal_Item_W
			End Get
		End Property
		
		Public ReadOnly Property UnidProc_Item() As AggregateParameter 
			Get
				If _UnidProc_Item_W Is Nothing Then
					_UnidProc_Item_W = TearOff.UnidProc_Item
				End If
				Return _UnidProc_Item_W
			End Get
		End Property
		
		Public ReadOnly Property Total_Item() As AggregateParameter 
			Get
				If _Total_Item_W Is Nothing Then
					_Total_Item_W = TearOff.Total_Item
				End If
				Return _Total_Item_W
			End Get
		End Property
		
		Public ReadOnly Property CategMovFin_Item() As AggregateParameter 
			Get
				If _CategMovFin_Item_W Is Nothing Then
					_CategMovFin_Item_W = TearOff.CategMovFin_Item
				End If
				Return _CategMovFin_Item_W
			End Get
		End Property
		
		Private _CodInsProc_Item_W As AggregateParameter = Nothing
		Private _NumProc_Item_W As AggregateParameter = Nothing
		Private _Empresa_item_W As AggregateParameter = Nothing
		Private _ObraProc_Item_W As AggregateParameter = Nothing
		Private _QtdeProc_Item_W As AggregateParameter = Nothing
		Private _ValUnitProc_Item_W As AggregateParameter = Nothing
		Private _ValDiferenca_Item_W As AggregateParameter = Nothing
		Private _SubTotal_Item_W As AggregateParameter = Nothing
		Private _UnidProc_Item_W As AggregateParameter = Nothing
		Private _Total_Item_W As AggregateParameter = Nothing
		Private _CategMovFin_Item_W As AggregateParameter = Nothing
		Private _entity As BusinessEntity

		''' <summary>
		''' Every read builds an AggregateParameter from the column name and its Parameters entry
		''' and hands it to AddAggregateParameter. Unlike the where tear-off, it passes no
		''' QuerySource and sets no operand.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property CodInsProc_Item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodInsProc_Item, Parameters.CodInsProc_Item)
				' The local is named where but holds an aggregate parameter. It is registered
				' before being returned, so even a read whose result is ignored adds to the Query.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_Item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_Item, Parameters.NumProc_Item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_item, Parameters.Empresa_item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraProc_Item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc_Item, Parameters.ObraProc_Item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeProc_Item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeProc_Item, Parameters.QtdeProc_Item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValUnitProc_Item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValUnitProc_Item, Parameters.ValUnitProc_Item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValDiferenca_Item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValDiferenca_Item, Parameters.ValDiferenca_Item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property SubTotal_Item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SubTotal_Item, Parameters.SubTotal_Item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UnidProc_Item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UnidProc_Item, Parameters.UnidProc_Item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Total_Item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Total_Item, Parameters.Total_Item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CategMovFin_Item() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CategMovFin_Item, Parameters.CategMovFin_Item)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
	End Class

	''' <summary>
	''' Wraps one JoinParameter taken from Joins and adds or looks up join conditions on it. The
	''' conditions live in the JoinParameter's JoinConditions dictionary, while the per-column
	''' caches below belong to this wrapper only.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Passes the JoinParameter itself, not Me, so the tear-off works directly on the
		''' JoinConditions dictionary that every wrapper of that JoinParameter shares.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff as TearOffJoinParameter

		''' <summary>
		''' Both result-column methods forward straight to the JoinParameter, so their effect lives
		''' on that object, not on this wrapper.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the dictionary and the eleven cached conditions together; if only the dictionary
		''' were cleared, the column properties would keep returning conditions it no longer holds.
		''' It is Protected, so only a type derived from JoinClause can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_CodInsProc_Item_J = Nothing
			_NumProc_Item_J = Nothing
			_Empresa_item_J = Nothing
			_ObraProc_Item_J = Nothing
			_QtdeProc_Item_J = Nothing
			_ValUnitProc_Item_J = Nothing
			_ValDiferenca_Item_J = Nothing
			_SubTotal_Item_J = Nothing
			_UnidProc_Item_J = Nothing
			_Total_Item_J = Nothing
			_CategMovFin_Item_J = Nothing
		End Sub

		''' <summary>
		''' Returns the condition stored under the computed column key, and creates and adds one if
		''' the key is absent. Operand is used only when a condition is created, so a second call
		''' with another operand gets the first condition back unchanged.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As _ItensProcEstorno.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand as Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
			Dim _ret As JoinCondition
			Dim _ColumnName As String

			If FromJoinClause Is Nothing Then
				' Without a source clause the key is the bare column name, so "@Total_Item" gives
				' "Total_Item". That is the key the tear-off properties use, so this call and
				' TearOff.Total_Item return one shared condition.
				_ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause the name is qualified by that clause's alias: alias P with
				' "@Total_Item" gives "[P].[Total_Item]". This is a different key from the bare
				' name, so both forms can sit in the dictionary at once.
				_ColumnName = String.Concat("[",FromJoinClause._joinparameter.JoinedAlias,"].[",ColumnParameter.Name.Replace("@", ""),"]")
			End If

			If _joinparameter.JoinConditions.ContainsKey(_ColumnName) Then
				_ret = _joinparameter.JoinConditions(_ColumnName)
			Else
				' Unlike the tear-off conditions, this one is made with Nothing as its last
				' argument instead of the literal table name.
				_ret = New JoinCondition(_ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(_ret)
			End If
			Return _ret
		End Function

		''' <summary>
		''' Caches the tear-off result on this wrapper. The tear-off already reuses any dictionary
		''' entry with the same key, so a fresh JoinClause for the same alias still reaches the same
		''' condition.
		''' </summary>
		Public ReadOnly Property CodInsProc_Item() As JoinCondition
			Get
				If Me._CodInsProc_Item_J Is Nothing Then
					Me._CodInsProc_Item_J = Me.TearOff.CodInsProc_Item
				End If
				Return Me._CodInsProc_Item_J
			End Get
		End Property

		Public ReadOnly Property NumProc_Item() As JoinCondition
			Get
				If Me._NumProc_Item_J Is Nothing Then
					Me._NumProc_Item_J = Me.TearOff.NumProc_Item
				End If
				Return Me._NumProc_Item_J
			End Get
		End Property

		Public ReadOnly Property Empresa_item() As JoinCondition
			Get
				If Me._Empresa_item_J Is Nothing Then
					Me._Empresa_item_J = Me.TearOff.Empresa_item
				End If
				Return Me._Empresa_item_J
			End Get
		End Property

		Public ReadOnly Property ObraProc_Item() As JoinCondition
			Get
				If Me._ObraProc_Item_J Is Nothing Then
					Me._ObraProc_Item_J = Me.TearOff.ObraProc_Item
				End If
				Return Me._ObraProc_Item_J
			End Get
		End Property

		Public ReadOnly Property QtdeProc_Item() As JoinCondition
			Get
				If Me._QtdeProc_Item_J Is Nothing Then
					Me._QtdeProc_Item_J = Me.TearOff.QtdeProc_Item
				End If
				Return Me._QtdeProc_Item_J
			End Get
		End Property

		Public ReadOnly Property ValUnitProc_Item() As JoinCondition
			Get
				If Me._ValUnitProc_Item_J Is Nothing Then
					Me._ValUnitProc_Item_J = Me.TearOff.ValUnitProc_Item
				End If
				Return Me._ValUnitProc_Item_J
			End Get
		End Property

		Public ReadOnly Property ValDiferenca_Item() As JoinCondition
			Get
				If Me._ValDiferenca_Item_J Is Nothing Then
					Me._ValDiferenca_Item_J = Me.TearOff.ValDiferenca_Item
				End If
				Return Me._ValDiferenca_Item_J
			End Get
		End Property

		Public ReadOnly Property SubTotal_Item() As JoinCondition
			Get
				If Me._SubTotal_Item_J Is Nothing Then
					Me._SubTotal_Item_J = Me.TearOff.SubTotal_Item
				End If
				Return Me._SubTotal_Item_J
			End Get
		End Property

		Public ReadOnly Property UnidProc_Item() As JoinCondition
			Get
				If Me._UnidProc_Item_J Is Nothing Then
					Me._UnidProc_Item_J = Me.TearOff.UnidProc_Item
				End If
				Return Me._UnidProc_Item_J
			End Get
		End Property

		Public ReadOnly Property Total_Item() As JoinCondition
			Get
				If Me._Total_Item_J Is Nothing Then
					Me._Total_Item_J = Me.TearOff.Total_Item
				End If
				Return Me._Total_Item_J
			End Get
		End Property

		Public ReadOnly Property CategMovFin_Item() As JoinCondition
			Get
				If Me._CategMovFin_Item_J Is Nothing Then
					Me._CategMovFin_Item_J = Me.TearOff.CategMovFin_Item
				End If
				Return Me._CategMovFin_Item_J
			End Get
		End Property


		Private _CodInsProc_Item_J As JoinCondition = Nothing
		Private _NumProc_Item_J As JoinCondition = Nothing
		Private _Empresa_item_J As JoinCondition = Nothing
		Private _ObraProc_Item_J As JoinCondition = Nothing
		Private _QtdeProc_Item_J As JoinCondition = Nothing
		Private _ValUnitProc_Item_J As JoinCondition = Nothing
		Private _ValDiferenca_Item_J As JoinCondition = Nothing
		Private _SubTotal_Item_J As JoinCondition = Nothing
		Private _UnidProc_Item_J As JoinCondition = Nothing
		Private _Total_Item_J As JoinCondition = Nothing
		Private _CategMovFin_Item_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Each property looks up its bare column name in JoinConditions and adds a new Equal
			''' condition only when that name is missing. Repeated reads, and AddJoinCondition with
			''' no source clause, therefore share one entry per column.
			''' </summary>
			Public ReadOnly Property CodInsProc_Item() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
				
					If _clause.JoinConditions.ContainsKey("CodInsProc_Item") Then
						joinCondition = _clause.JoinConditions("CodInsProc_Item")
					Else
						' The last argument is the table name written as a literal, the same text
						' that the constructor puts in QuerySource.
						joinCondition = New JoinCondition("CodInsProc_Item", Parameters.CodInsProc_Item, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensProcEstorno")
						_clause.AddJoinCondition(joinCondition)
					End If

					Return joinCondition

				End Get
			End Property

			Public ReadOnly Property NumProc_Item() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
				
					If _clause.JoinConditions.ContainsKey("NumProc_Item") Then
						joinCondition = _clause.JoinConditions("NumProc_Item")
					Else
						joinCondition = New JoinCondition("NumProc_Item", Parameters.NumProc_Item, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensProcEstorno")
						_clause.AddJoinCondition(joinCondition)
					End If

					Return joinCondition

				End Get
			End Property

			Public ReadOnly Property Empresa_item() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
				
					If _clause.JoinConditions.ContainsKey("Empresa_item") Then
						joinCondition = _clause.JoinConditions("Empresa_item")
					Else
						joinCondition = New JoinCondition("Empresa_item", Parameters.Empresa_item, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensProcEstorno")
						_clause.AddJoinCondition(joinCondition)
					End If

					Return joinCondition

				End Get
			End Property

			Public ReadOnly Property ObraProc_Item() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
				
					If _clause.JoinConditions.ContainsKey("ObraProc_Item") Then
						joinCondition = _clause.JoinConditions("ObraProc_Item")
					Else
						joinCondition = New JoinCondition("ObraProc_Item", Parameters.ObraProc_Item, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensProcEstorno")
						_clause.AddJoinCondition(joinCondition)
					End If

					Return joinCondition

				End Get
			End Property

			Public ReadOnly Property QtdeProc_Item() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
				
					If _clause.JoinConditions.ContainsKey("QtdeProc_Item") Then
						joinCondition = _clause.JoinConditions("QtdeProc_Item")
					Else
						joinCondition = New JoinCondition("QtdeProc_Item", Parameters.QtdeProc_Item, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensProcEstorno")
						_clause.AddJoinCondition(joinCondition)
					End If

					Return joinCondition

				End Get
			End Property

			Public ReadOnly Property ValUnitProc_Item() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
				
					If _clause.JoinConditions.ContainsKey("ValUnitProc_Item") Then
						joinCondition = _clause.JoinConditions("ValUnitProc_Item")
					Else
						joinCondition = New JoinCondition("ValUnitProc_Item", Parameters.ValUnitProc_Item, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensProcEstorno")
						_clause.AddJoinCondition(joinCondition)
					End If

					Return joinCondition

				End Get
			End Property

			Public ReadOnly Property ValDiferenca_Item() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
				
					If _clause.JoinConditions.ContainsKey("ValDiferenca_Item") Then
						joinCondition = _clause.JoinConditions("ValDiferenca_Item")
					Else
						joinCondition = New JoinCondition("ValDiferenca_Item", Parameters.ValDiferenca_Item, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensProcEstorno")
						_clause.AddJoinCondition(joinCondition)
					End If

					Return joinCondition

				End Get
			End Property

			Public ReadOnly Property SubTotal_Item() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
				
					If _clause.JoinConditions.ContainsKey("SubTotal_Item") Then
						joinCondition = _clause.JoinConditions("SubTotal_Item")
					Else
						joinCondition = New JoinCondition("SubTotal_Item", Parameters.SubTotal_Item, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensProcEstorno")
						_clause.AddJoinCondition(joinCondition)
					End If

					Return joinCondition

				End Get
			End Property

			Public ReadOnly Property UnidProc_Item() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
				
					If _clause.JoinConditions.ContainsKey("UnidProc_Item") Then
						joinCondition = _clause.JoinConditions("UnidProc_Item")
					Else
						joinCondition = New JoinCondition("UnidProc_Item", Parameters.UnidProc_Item, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensProcEstorno")
						_clause.AddJoinCondition(joinCondition)
					End If

					Return joinCondition

				End Get
			End Property

			Public ReadOnly Property Total_Item() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
				
					If _clause.JoinConditions.ContainsKey("Total_Item") Then
						joinCondition = _clause.JoinConditions("Total_Item")
					Else
						joinCondition = New JoinCondition("Total_Item", Parameters.Total_Item, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensProcEstorno")
						_clause.AddJoinCondition(joinCondition)
					End If

					Return joinCondition

				End Get
			End Property

			Public ReadOnly Property CategMovFin_Item() As JoinCondition
				Get
					Dim joinCondition As JoinCondition
				
					If _clause.JoinConditions.ContainsKey("CategMovFin_Item") Then
						joinCondition = _clause.JoinConditions("CategMovFin_Item")
					Else
						joinCondition = New JoinCondition("CategMovFin_Item", Parameters.CategMovFin_Item, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensProcEstorno")
						_clause.AddJoinCondition(joinCondition)
					End If

					Return joinCondition

				End Get
			End Property


        Private _clause as JoinParameter
		End Class
	End Class

	''' <summary>
	''' Handed to the Query by the Joins property. The default property wraps a stored JoinParameter
	''' in a JoinClause so that callers get the typed column properties.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class JoinsProxy
	Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Default Public ReadOnly Property [Item](ByVal JoinedAlias As String) As _ItensProcEstorno.JoinClause
			Get
				If me.Contains(JoinedAlias) Then
					' A new JoinClause is built on every lookup, so reading Joins("P") twice gives
					' two wrappers over one JoinParameter. Their caches differ, but the conditions
					' they reach are shared.
					Return New _ItensProcEstorno.JoinClause(MyBase.Item(JoinedAlias))
				Else
					' An unknown alias returns Nothing, so callers must test the result before
					' using it.
					Return Nothing
				End If
			End Get
		End Property

	End Class

	Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The proxy is created and passed to Query.SetJoins only on the first read. Later reads return
    ''' that same object, so every use works on the instance the Query was given.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy

        Get

            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins

        End Get

    End Property
	
#Region "Classes Personalizadas"

	''' <summary>
	''' The only step is the not-null check. The Try with a bare Throw rethrows the same exception
	''' with its stack trace intact and adds no handling. Insert, Alter and AddNew(info) all call
	''' this first.
	''' </summary>
	Private Sub ValidaDados(ByVal objItensProcEstornoInfo As ItensProcEstornoInfo)

		Try
			ValidaDadosNotNull(objItensProcEstornoInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

    Private Sub ValidaDELETE(ByVal CodInsProc_Item As String, ByVal Empresa_item As Short, ByVal NumProc_Item As Integer, ByVal ObraProc_Item As String)

    End Sub

    ''' <summary>
    ''' Checks only the two String key fields; the Integer and Short keys are value types and can't
    ''' be Nothing. Missing names are collected first so that one exception lists them all.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objItensProcEstornoInfo As ItensProcEstornoInfo)
        Dim msgVariaveis As String = ""
        Try
            ' With both keys missing, msgVariaveis becomes "CodInsProc_Item,ObraProc_Item," with
            ' the trailing comma included. An empty string passes, because only Nothing is tested.
            If objItensProcEstornoInfo.CodInsProc_Item Is Nothing Then
                msgVariaveis = msgVariaveis & "CodInsProc_Item,"
            End If
            If objItensProcEstornoInfo.ObraProc_Item Is Nothing Then
                msgVariaveis = msgVariaveis & "ObraProc_Item,"
            End If

            If msgVariaveis <> "" Then
                ' Thrown inside the Try and rethrown unchanged by the Catch below, so callers
                ' receive ExceptionValoresInvalidos with an empty first argument and the name list
                ' second.
                Throw New ExceptionValoresInvalidos("", msgVariaveis)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Places a row for the info object and fills it. When rows are loaded, it first looks for a
    ''' row with the same key: if one is found, that row stays current and is overwritten, otherwise
    ''' a new row is added. Repeated calls with one key therefore update one row instead of adding
    ''' duplicates.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objItensProcEstornoInfo As ItensProcEstornoInfo)

        Try

            'Chama função para validar a regra de campos obrigatórios do componente
            ValidaDados(objItensProcEstornoInfo)

            'Verifica se já existe um registro com esses atributos
            If MyBase.RowCount() <> 0 Then
                ' The info object is passed as the search key, and an EOF view afterwards is taken
                ' to mean no loaded row matched.
                MyBase.FindByPrimaryKey(objItensProcEstornoInfo)
                If DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                ' With nothing loaded there is nothing to search, so a new row is added directly.
                MyBase.AddNew()
            End If

            'Indica os dados que serão inclusos na tabela
            CodInsProc_Item = objItensProcEstornoInfo.CodInsProc_Item
            ' The key fields are always copied; ValidaDados has already made sure the two string
            ' keys are not Nothing.
            NumProc_Item = objItensProcEstornoInfo.NumProc_Item
            Empresa_item = objItensProcEstornoInfo.Empresa_item
            ObraProc_Item = objItensProcEstornoInfo.ObraProc_Item
            
            ' Nullable columns are copied only when the info object holds a value; otherwise the
            ' row's column is set to null. A null on the info object therefore clears any value a
            ' found row had.
            If objItensProcEstornoInfo.IsColumnNull(objItensProcEstornoInfo.ColumnNames().QtdeProc_Item) Then
                MyBase.SetColumnNull(objItensProcEstornoInfo.ColumnNames().QtdeProc_Item)
            Else
                QtdeProc_Item = objItensProcEstornoInfo.QtdeProc_Item
            End If
            
            If objItensProcEstornoInfo.IsColumnNull(objItensProcEstornoInfo.ColumnNames().ValUnitProc_Item) Then
                MyBase.SetColumnNull(objItensProcEstornoInfo.ColumnNames().ValUnitProc_Item)
            Else
                ValUnitProc_Item = objItensProcEstornoInfo.ValUnitProc_Item
            End If
            ' ValDiferenca_Item has no null test in this method or in GetInfoData, so it is always
            ' copied in both directions.
            ValDiferenca_Item = objItensProcEstornoInfo.ValDiferenca_Item
            If objItensProcEstornoInfo.IsColumnNull(objItensProcEstornoInfo.ColumnNames().SubTotal_Item) Then
                MyBase.SetColumnNull(objItensProcEstornoInfo.ColumnNames().SubTotal_Item)
            Else
                SubTotal_Item = objItensProcEstornoInfo.SubTotal_Item
            End If
            
            If objItensProcEstornoInfo.IsColumnNull(objItensProcEstornoInfo.ColumnNames().UnidProc_Item) Then
                MyBase.SetColumnNull(objItensProcEstornoInfo.ColumnNames().UnidProc_Item)
            Else
                UnidProc_Item = objItensProcEstornoInfo.UnidProc_Item
            End If
            
            If objItensProcEstornoInfo.IsColumnNull(objItensProcEstornoInfo.ColumnNames().Total_Item) Then
                MyBase.SetColumnNull(objItensProcEstornoInfo.ColumnNames().Total_Item)
            Else
                Total_Item = objItensProcEstornoInfo.Total_Item
            End If
            
            If objItensProcEstornoInfo.IsColumnNull(objItensProcEstornoInfo.ColumnNames().CategMovFin_Item) Then
                MyBase.SetColumnNull(objItensProcEstornoInfo.ColumnNames().CategMovFin_Item)
            Else
                CategMovFin_Item = objItensProcEstornoInfo.CategMovFin_Item
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates, then leaves the insert to the base Insert, which receives the info object itself.
    ''' Unlike AddNew(info), nothing is copied into the current row here.
    ''' </summary>
    Public Sub Insert(ByVal objItensProcEstornoInfo As ItensProcEstornoInfo)

        Try

            'Chama função para validar a regra de campos obrigatórios do componente
            ValidaDados(objItensProcEstornoInfo)

            'Chama a função que insere um novo registro
            MyBase.Insert(objItensProcEstornoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as Insert: validation, then the base Alter with the info object.
    ''' </summary>
    Public Sub Alter(ByVal objItensProcEstornoInfo As ItensProcEstornoInfo)

        Try

            'Chama função para validar a regra de campos obrigatórios do componente
            ValidaDados(objItensProcEstornoInfo)

            'Chama função para alterar dados na tabela
            MyBase.Alter(objItensProcEstornoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Packs the four key values into a new ItensProcEstornoInfo and hands it to Delete(info), so
    ''' both overloads follow one path.
    ''' </summary>
    Public Sub Delete(ByVal CodInsProc_Item As String, ByVal Empresa_item As Short, ByVal NumProc_Item As Integer, ByVal ObraProc_Item As String)

        Try
            'Chama função para validar a regra de campos obrigatórios do componente
            ValidaDELETE(CodInsProc_Item, Empresa_item, NumProc_Item, ObraProc_Item)
            Dim objItensProcEstorno As New ItensProcEstornoInfo
            objItensProcEstorno.CodInsProc_Item = CodInsProc_Item
            objItensProcEstorno.NumProc_Item = NumProc_Item
            objItensProcEstorno.Empresa_item = Empresa_item
            objItensProcEstorno.ObraProc_Item = ObraProc_Item

            Delete(objItensProcEstorno)

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Deletes through the base first. Then, if rows are loaded, it also removes the matching row
    ''' from the loaded set, saving and restoring the caller's position and filter around the
    ''' search.
    ''' </summary>
    Public Sub Delete(ByVal objItensProcEstornoInfo As ItensProcEstornoInfo)

        Dim ItensProcEstorno As New ItensProcEstorno

        Try

            ValidaDELETE(objItensProcEstornoInfo.CodInsProc_Item, objItensProcEstornoInfo.Empresa_item, objItensProcEstornoInfo.NumProc_Item, objItensProcEstornoInfo.ObraProc_Item)

            ' The base Delete receives the full info object, while the in-memory cleanup that
            ' follows uses only its four key fields.
            MyBase.Delete(objItensProcEstornoInfo)

            If MyBase.RowCount() <> 0 Then

                ' Saved before FindByPrimaryKey moves the view. RestaurarPosicaoFiltro below puts
                ' the position and filter back whether or not a row was found.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A fresh info object that carries only the key fields, so the search depends on
                ' nothing but the key.
                Dim objItensProcEstornoInfoC As New ItensProcEstornoInfo
                objItensProcEstornoInfoC.CodInsProc_Item = objItensProcEstornoInfo.CodInsProc_Item
                objItensProcEstornoInfoC.NumProc_Item = objItensProcEstornoInfo.NumProc_Item
                objItensProcEstornoInfoC.Empresa_item = objItensProcEstornoInfo.Empresa_item
                objItensProcEstornoInfoC.ObraProc_Item = objItensProcEstornoInfo.ObraProc_Item

                MyBase.FindByPrimaryKey(objItensProcEstornoInfoC)

                ' When the key is found among the loaded rows, that row is deleted from the view
                ' and then accepted. Both calls use adAffectCurrent, so they act on the current
                ' row only.
                If DefaultView.EOF() = False Then
                    'Exclui registro do banco de dados
                    DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns a new info object. It stays at its defaults when the view has no current row, that
    ''' is, when it is at BOF or at EOF.
    ''' </summary>
    Public Function GetInfoData() As ItensProcEstornoInfo

        ' Copies values from the current row into a new info object. The typed getters run only
        ' inside the BOF/EOF check.
        Dim objDadosItensProcEstornoInfo As New ItensProcEstornoInfo

        If DefaultView.EOF() = False AndAlso DefaultView.BOF() = False Then

            objDadosItensProcEstornoInfo.CodInsProc_Item = CodInsProc_Item
            objDadosItensProcEstornoInfo.NumProc_Item = NumProc_Item
            objDadosItensProcEstornoInfo.Empresa_item = Empresa_item
            objDadosItensProcEstornoInfo.ObraProc_Item = ObraProc_Item
            
            ' Nullable columns are copied only when not null; otherwise the info object keeps its
            ' own default. IsColumnNull here takes literal names equal to the ColumnNames
            ' constants.
            If Not IsColumnNull("QtdeProc_Item") Then
                objDadosItensProcEstornoInfo.QtdeProc_Item = QtdeProc_Item
            End If
            
            If Not IsColumnNull("ValUnitProc_Item") Then
                objDadosItensProcEstornoInfo.ValUnitProc_Item = ValUnitProc_Item
            End If
            objDadosItensProcEstornoInfo.ValDiferenca_Item = ValDiferenca_Item
            
            If Not IsColumnNull("SubTotal_Item") Then
                objDadosItensProcEstornoInfo.SubTotal_Item = SubTotal_Item
            End If
            
            If Not IsColumnNull("UnidProc_Item") Then
                objDadosItensProcEstornoInfo.UnidProc_Item = UnidProc_Item
            End If
            
            If Not IsColumnNull("Total_Item") Then
                objDadosItensProcEstornoInfo.Total_Item = Total_Item
            End If
            
            If Not IsColumnNull("CategMovFin_Item") Then
                objDadosItensProcEstornoInfo.CategMovFin_Item = CategMovFin_Item
            End If
            
        End If

        Return objDadosItensProcEstornoInfo

    End Function

#End Region

End Class
