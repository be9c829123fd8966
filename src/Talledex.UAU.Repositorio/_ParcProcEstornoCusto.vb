' Maps the ParcProcEstornoCusto table onto a row-set entity: typed and string properties read and
' write the current row's eight columns through the SqlClientEntity base, and AddNew, Insert,
' Alter and Delete move ParcProcEstornoCustoInfo objects into or out of that row set. Rows are
' keyed by the pair NumCont_pest and NumParc_pest, used in that order by GetPrimaryKeyFields,
' LoadByPrimaryKey, GetDeleteCommand and the Info-based methods. INSERT and UPDATE commands are
' built from the eight parameters CreateParameters appends, so their column order follows that
' list. The Where, Aggregate and Joins properties lazily create helpers that register conditions
' on the base Query for a dynamic query, and those conditions accumulate until the matching reset
' call. With Option Strict Off, the date checks in ValidaDadosNotNull compile even though they
' compare dates with a string literal.
Option Strict Off
Option Explicit On
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB
''' <summary>
''' Being MustInherit, this class is only used through a derived type; its members rely on the base
''' for the loaded rows, the cursor and the query state.
''' </summary>
Public MustInherit Class _ParcProcEstornoCusto
		
	Inherits SqlClientEntity
		
	Public Sub New() 
		' QuerySource is the table name that every statement built below targets; the constructor
		' sets it so no Load or command method can run without it.
		MyBase.QuerySource = "ParcProcEstornoCusto"
	End Sub
		
	''' <summary>
	''' Adds an empty row through the base; the overload taking a ParcProcEstornoCustoInfo decides
	''' whether to add a row or reuse one.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
		
	''' <summary>
	''' Loads every row of the table and returns the base's Boolean result.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parameters As ListDictionary = Nothing
		    
		' parameters stays Nothing because this statement has no placeholders to bind.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)
		
	End Function

	''' <summary>
	''' Loads the rows matching both key values. Example: NumCont_pest 10 and NumParc_pest 2 go into
	''' the dictionary in key order, the CriaDeclaracaoParametros text for them starts the SQL, and
	''' the SELECT is finished with the base's primary key condition.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Byval NumCont_pest As Integer, Byval NumParc_pest As Int16) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim colParam As String = ""

		parameters.Add(_ParcProcEstornoCusto.Parameters.NumCont_pest, NumCont_pest)
		parameters.Add(_ParcProcEstornoCusto.Parameters.NumParc_pest, NumParc_pest)

		' The text returned for the two parameters is placed before the SELECT, so the whole batch
		' goes to LoadFromSql as one string with the same dictionary.
		Dim sSQLParameter As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' colParam is still empty here, so this string ends in "WHERE " and the condition itself
		' is appended in the Return.
		sSQLParameter += "SELECT * FROM [" + Me.QuerySource +"] WHERE " + colParam

		' If this assignment moved above the previous line, the condition text would be
		' concatenated twice, once there and once in the Return.
		colParam = MyBase.GetWherePrimaryKey

		Return MyBase.LoadFromSql(sSQLParameter + colParam, parameters)

	End Function

	''' <summary>
	''' Gives COM callers the column names, since ColumnNames is hidden from COM. The Static local
	''' is per instance in a non-Shared method, so each entity builds one
	''' ParcProcEstornoCustoColumnNames on the first call and returns it on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As ParcProcEstornoCustoColumnNames

		Static colNames As ParcProcEstornoCustoColumnNames

		If colNames Is Nothing Then
			colNames = New ParcProcEstornoCustoColumnNames()
		End If

		Return colNames

	End Function
	
	''' <summary>
	''' Column name constants used as keys throughout: IsColumnNull, SetColumnNull, WhereParameter,
	''' AggregateParameter and JoinCondition all receive these strings, so renaming a column means
	''' changing it here.
	''' </summary>
	<ComVisible(False)>Public Class ColumnNames
		
		Public Const NumCont_pest As String = "NumCont_pest"
		Public Const NumParc_pest As String = "NumParc_pest"
		Public Const ValorParc_pest As String = "ValorParc_pest"
		Public Const ChqNome_pest As String = "ChqNome_pest"
		Public Const AcrescParc_pest As String = "AcrescParc_pest"
		Public Const DescParc_pest As String = "DescParc_pest"
		Public Const DtVencParc_pest As String = "DtVencParc_pest"
		Public Const DtPagParc_pest As String = "DtPagParc_pest"

	End Class


	''' <summary>
	''' COM-visible mirror of ColumnNames; each read-only property returns the matching constant, so
	''' the two lists must stay in step.
	''' </summary>
	<ComClass()> Public Class ParcProcEstornoCustoColumnNames
			
		Public ReadOnly Property NumCont_pest() As String
			Get
				Return _ParcProcEstornoCusto.ColumnNames.NumCont_pest
			End Get
		End Property
		
		Public ReadOnly Property NumParc_pest() As String
			Get
				Return _ParcProcEstornoCusto.ColumnNames.NumParc_pest
			End Get
		End Property
		
		Public ReadOnly Property ValorParc_pest() As String
			Get
				Return _ParcProcEstornoCusto.ColumnNames.ValorParc_pest
			End Get
		End Property
		
		Public ReadOnly Property ChqNome_pest() As String
			Get
				Return _ParcProcEstornoCusto.ColumnNames.ChqNome_pest
			End Get
		End Property
		
		Public ReadOnly Property AcrescParc_pest() As String
			Get
				Return _ParcProcEstornoCusto.ColumnNames.AcrescParc_pest
			End Get
		End Property
		
		Public ReadOnly Property DescParc_pest() As String
			Get
				Return _ParcProcEstornoCusto.ColumnNames.DescParc_pest
			End Get
		End Property
		
		Public ReadOnly Property DtVencParc_pest() As String
			Get
				Return _ParcProcEstornoCusto.ColumnNames.DtVencParc_pest
			End Get
		End Property
		
		Public ReadOnly Property DtPagParc_pest() As String
			Get
				Return _ParcProcEstornoCusto.ColumnNames.DtPagParc_pest
			End Get
		End Property
		
	End Class
		
	''' <summary>
	''' Holds one UAUADODB.Field reference per column; the typed properties pass the matching
	''' member, together with the column name, to the base Get and Set helpers.
	''' </summary>
	Private Class MyFields
	
			Private _NumCont_pest As UAUADODB.Field
		
			Private _NumParc_pest As UAUADODB.Field
		
			Private _ValorParc_pest As UAUADODB.Field
		
			Private _ChqNome_pest As UAUADODB.Field
		
			Private _AcrescParc_pest As UAUADODB.Field
		
			Private _DescParc_pest As UAUADODB.Field
		
			Private _DtVencParc_pest As UAUADODB.Field
		
			Private _DtPagParc_pest As UAUADODB.Field
			
			Public Property NumCont_pest() As UAUADODB.Field
			Get
				Return Me._NumCont_pest
	        End Get
			Set(value As UAUADODB.Field)
				Me._NumCont_pest = value
			End Set
			End Property
			
			Public Property NumParc_pest() As UAUADODB.Field
			Get
				Return Me._NumParc_pest
	        End Get
			Set(value As UAUADODB.Field)
				Me._NumParc_pest = value
			End Set
			End Property
			
			Public Property ValorParc_pest() As UAUADODB.Field
			Get
				Return Me._ValorParc_pest
	        End Get
			Set(value As UAUADODB.Field)
				Me._ValorParc_pest = value
			End Set
			End Property
			
			Public Property ChqNome_pest() As UAUADODB.Field
			Get
				Return Me._ChqNome_pest
	        End Get
			Set(value As UAUADODB.Field)
				Me._ChqNome_pest = value
			End Set
			End Property
			
			Public Property AcrescParc_pest() As UAUADODB.Field
			Get
				Return Me._AcrescParc_pest
	        End Get
			Set(value As UAUADODB.Field)
				Me._AcrescParc_pest = value
			End Set
			End Property
			
			Public Property DescParc_pest() As UAUADODB.Field
			Get
				Return Me._DescParc_pest
	        End Get
			Set(value As UAUADODB.Field)
				Me._DescParc_pest = value
			End Set
			End Property
			
			Public Property DtVencParc_pest() As UAUADODB.Field
			Get
				Return Me._DtVencParc_pest
	        End Get
			Set(value As UAUADODB.Field)
				Me._DtVencParc_pest = value
			End Set
			End Property
			
			Public Property DtPagParc_pest() As UAUADODB.Field
			Get
				Return Me._DtPagParc_pest
	        End Get
			Set(value As UAUADODB.Field)
				Me._DtPagParc_pest = value
			End Set
			End Property
		
	End Class

	''' <summary>
	''' One holder per entity instance, shared by the accessors of all eight columns.
	''' </summary>
	Private fields As New MyFields()
		
		
	
	''' <summary>
	''' Each typed accessor reads or writes the current row's column through the base helper for its
	''' type (Integer, Int16, Double, String or DateTime). It acts on whatever row the cursor is on,
	''' so callers position it first with Item, LoadByPrimaryKey or FindByPrimaryKey.
	''' </summary>
	Public Overridable Property NumCont_pest() As Integer
     Get
		  Return MyBase.GetInteger(Me.fields.NumCont_pest, "NumCont_pest") 
	 End Get
     Set(ByVal Value As Integer)
		Call MyBase.SetInteger(Me.fields.NumCont_pest, "NumCont_pest", Value)
	 End Set
    End Property
    
	''' <summary>
	''' Int16 matches the SmallInt type given to this key column in Parameters.
	''' </summary>
	Public Overridable Property NumParc_pest() As Int16
     Get
		  Return MyBase.GetShort(Me.fields.NumParc_pest, "NumParc_pest") 
	 End Get
     Set(ByVal Value As Int16)
		Call MyBase.SetShort(Me.fields.NumParc_pest, "NumParc_pest", Value)
	 End Set
    End Property
    
	''' <summary>
	''' ValorParc_pest, AcrescParc_pest and DescParc_pest are Double here, and their parameters use
	''' the adDouble type.
	''' </summary>
	Public Overridable Property ValorParc_pest() As Double
     Get
		  Return MyBase.GetDouble(Me.fields.ValorParc_pest, "ValorParc_pest") 
	 End Get
     Set(ByVal Value As Double)
		Call MyBase.SetDouble(Me.fields.ValorParc_pest, "ValorParc_pest", Value)
	 End Set
    End Property
    
	''' <summary>
	''' ChqNome_pest is the one column whose null state the Info-based methods copy.
	''' </summary>
	Public Overridable Property ChqNome_pest() As String
     Get
		  Return MyBase.GetString(Me.fields.ChqNome_pest, "ChqNome_pest") 
	 End Get
     Set(ByVal Value As String)
		Call MyBase.SetString(Me.fields.ChqNome_pest, "ChqNome_pest", Value)
	 End Set
    End Property
    
	Public Overridable Property AcrescParc_pest() As Double
     Get
		  Return MyBase.GetDouble(Me.fields.AcrescParc_pest, "AcrescParc_pest") 
	 End Get
     Set(ByVal Value As Double)
		Call MyBase.SetDouble(Me.fields.AcrescParc_pest, "AcrescParc_pest", Value)
	 End Set
    End Property
    
	Public Overridable Property DescParc_pest() As Double
     Get
		  Return MyBase.GetDouble(Me.fields.DescParc_pest, "DescParc_pest") 
	 End Get
     Set(ByVal Value As Double)
		Call MyBase.SetDouble(Me.fields.DescParc_pest, "DescParc_pest", Value)
	 End Set
    End Property
    
	''' <summary>
	''' Both date columns are also checked by ValidaDadosNotNull before AddNew, Insert or Alter.
	''' </summary>
	Public Overridable Property DtVencParc_pest() As DateTime
     Get
		  Return MyBase.GetDateTime(Me.fields.DtVencParc_pest, "DtVencParc_pest") 
	 End Get
     Set(ByVal Value As DateTime)
		Call MyBase.SetDateTime(Me.fields.DtVencParc_pest, "DtVencParc_pest", Value)
	 End Set
    End Property
    
	Public Overridable Property DtPagParc_pest() As DateTime
     Get
		  Return MyBase.GetDateTime(Me.fields.DtPagParc_pest, "DtPagParc_pest") 
	 End Get
     Set(ByVal Value As DateTime)
		Call MyBase.SetDateTime(Me.fields.DtPagParc_pest, "DtPagParc_pest", Value)
	 End Set
    End Property
    

	''' <summary>
	''' The string accessors map database null to String.Empty and back. Example: setting
	''' s_NumCont_pest to "" marks the column null, while "42" is converted by SetIntegerAsString
	''' and stored through NumCont_pest; reading a null column returns "" without calling the typed
	''' getter.
	''' </summary>
	Public Overridable Property s_NumCont_pest() As String
		Get
			' The null test uses the ColumnNames constant, while the getter below passes the field
			' and the literal name, so the two must name the same column.
			If MyBase.IsColumnNull(ColumnNames.NumCont_pest) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(Me.fields.NumCont_pest, "NumCont_pest")
			End If

		End Get
		Set(ByVal Value As String)
			' Only the exact empty string means null; any other text, spaces included, is handed
			' to the conversion helper.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumCont_pest)
			Else
				Me.NumCont_pest = MyBase.SetIntegerAsString(Value)
			End If

		End Set
	End Property

	''' <summary>
	''' Same null rule for the Int16 key part, using the short conversion helpers.
	''' </summary>
	Public Overridable Property s_NumParc_pest() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumParc_pest) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(Me.fields.NumParc_pest, "NumParc_pest")
			End If

		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumParc_pest)
			Else
				' The converted value goes through the typed NumParc_pest setter, not straight to
				' the field.
				Me.NumParc_pest = MyBase.SetShortAsString(Value)
			End If

		End Set
	End Property

	''' <summary>
	''' Double value as text; empty clears the column, anything else is converted by
	''' SetDoubleAsString.
	''' </summary>
	Public Overridable Property s_ValorParc_pest() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValorParc_pest) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(Me.fields.ValorParc_pest, "ValorParc_pest")
			End If

		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValorParc_pest)
			Else
				Me.ValorParc_pest = MyBase.SetDoubleAsString(Value)
			End If

		End Set
	End Property

	''' <summary>
	''' Even for this text column the empty string always becomes null, so an empty name is never
	''' stored; any other value passes through SetStringAsString first.
	''' </summary>
	Public Overridable Property s_ChqNome_pest() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ChqNome_pest) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.fields.ChqNome_pest, "ChqNome_pest")
			End If

		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ChqNome_pest)
			Else
				Me.ChqNome_pest = MyBase.SetStringAsString(Value)
			End If

		End Set
	End Property

	''' <summary>
	''' Same pattern as s_ValorParc_pest for the AcrescParc_pest Double column.
	''' </summary>
	Public Overridable Property s_AcrescParc_pest() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.AcrescParc_pest) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(Me.fields.AcrescParc_pest, "AcrescParc_pest")
			End If

		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.AcrescParc_pest)
			Else
				Me.AcrescParc_pest = MyBase.SetDoubleAsString(Value)
			End If

		End Set
	End Property

	''' <summary>
	''' Same pattern for the DescParc_pest Double column.
	''' </summary>
	Public Overridable Property s_DescParc_pest() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DescParc_pest) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(Me.fields.DescParc_pest, "DescParc_pest")
			End If

		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DescParc_pest)
			Else
				Me.DescParc_pest = MyBase.SetDoubleAsString(Value)
			End If

		End Set
	End Property

	''' <summary>
	''' An empty string clears the date; any other text goes to SetDateTimeAsString and then to the
	''' typed DtVencParc_pest setter.
	''' </summary>
	Public Overridable Property s_DtVencParc_pest() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DtVencParc_pest) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(Me.fields.DtVencParc_pest, "DtVencParc_pest")
			End If

		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DtVencParc_pest)
			Else
				Me.DtVencParc_pest = MyBase.SetDateTimeAsString(Value)
			End If

		End Set
	End Property

	''' <summary>
	''' Same handling for DtPagParc_pest.
	''' </summary>
	Public Overridable Property s_DtPagParc_pest() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DtPagParc_pest) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(Me.fields.DtPagParc_pest, "DtPagParc_pest")
			End If

		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DtPagParc_pest)
			Else
				Me.DtPagParc_pest = MyBase.SetDateTimeAsString(Value)
			End If

		End Set
	End Property


    ''' <summary>
    ''' Created on first use and kept for the entity's lifetime, so conditions added through it stay
    ''' registered on Query until WhereClauseReset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' The clause is given this entity, so its conditions go to this entity's Query.
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

	''' <summary>
	''' Same lifetime as _whereClause; aggregate parameters stay on Query until
	''' AggregateClauseReset.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass() 
		Dim p As UAUADODB.Parameter

		Dim columns As New StringBuilder()
		Dim values As New StringBuilder()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' The parameters must be appended before the loop, because the loop builds the column list
		' from cmd.Parameters.
		CreateParameters(cmd)    		
		For Each p In  cmd.Parameters
				columns.Append("[")
				columns.Append(p.Name.Replace("@", ""))
				columns.Append("],")
				values.Append("?,")
		Next
	
		' ToString(0, Length - 1) drops the trailing comma from each list; this needs at least one
		' parameter, and CreateParameters appends eight.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
		
		
		Return cmd
		
	End Function
			
	''' <summary>
	''' UPDATE command with the same eight parameters; its SQL text is produced by the base
	''' GetSQLUpdate from the parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
   
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass() 
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

	
        CreateParameters(cmd) 

		' The parameters are appended before this call so GetSQLUpdate receives the full
		' collection.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)   
		
		Return cmd
		
	End Function
	
	''' <summary>
	''' The DELETE command takes only the two key parameters, in the order GetPrimaryKeyFields lists
	''' them.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		
		Dim colParam As New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass() 
						
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.NumCont_pest)
		cmd.Parameters.Append(Parameters.NumParc_pest)	
        ' The CriaDeclaracaoParametros text starts CommandText and the DELETE is appended after
        ' it; using = instead of += on the next line would discard that text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource +"] WHERE " + MyBase.GetWherePrimaryKey() 
		
		Return cmd
		
	End Function
	
	''' <summary>
	''' The append order sets the column order of the INSERT and the parameter order given to
	''' GetSQLUpdate, with the two key columns first.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.NumCont_pest)
            cmd.Parameters.Append(Parameters.NumParc_pest)
            cmd.Parameters.Append(Parameters.ValorParc_pest)
            cmd.Parameters.Append(Parameters.ChqNome_pest)
            cmd.Parameters.Append(Parameters.AcrescParc_pest)
            cmd.Parameters.Append(Parameters.DescParc_pest)
            cmd.Parameters.Append(Parameters.DtVencParc_pest)
            cmd.Parameters.Append(Parameters.DtPagParc_pest)
			
	End Sub
			
	''' <summary>
	''' Each property read calls CriaADODBAParameter again instead of returning a cached object, so
	''' CreateParameters, GetDeleteCommand and the Where, Aggregate and Join helpers each get the
	''' result of their own call.
	''' </summary>
	<ComVisible(False)>Public Class Parameters
		Public Shared ReadOnly Property NumCont_pest() As UAUADODB.Parameter
			Get
				' The Int parameter is created with 0 as its third argument, like the other
				' SqlDbType entries with no length.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCont_pest", SqlDbType.Int, 0)
			End Get
		End Property
        Public Shared ReadOnly Property NumParc_pest() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParc_pest", SqlDbType.SmallInt, 0)
			End Get
		End Property
        Public Shared ReadOnly Property ValorParc_pest() As UAUADODB.Parameter
			Get
				' The three Double columns use the UAUADODB DataTypeEnum overload with two extra
				' arguments, while the other columns use SqlDbType with one size argument.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorParc_pest", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
        Public Shared ReadOnly Property ChqNome_pest() As UAUADODB.Parameter
			Get
				' 150 is the size passed for this VarChar parameter.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ChqNome_pest", SqlDbType.VarChar, 150)
			End Get
		End Property
        Public Shared ReadOnly Property AcrescParc_pest() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AcrescParc_pest", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
        Public Shared ReadOnly Property DescParc_pest() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DescParc_pest", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
        Public Shared ReadOnly Property DtVencParc_pest() As UAUADODB.Parameter
			Get
				' Both date parameters use SqlDbType.DateTime with 0 as size.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtVencParc_pest", SqlDbType.DateTime, 0)
			End Get
		End Property
        Public Shared ReadOnly Property DtPagParc_pest() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtPagParc_pest", SqlDbType.DateTime, 0)
			End Get
		End Property
    End Class
	
	''' <summary>
	''' Key columns in the order NumCont_pest, NumParc_pest, the same order used for the key
	''' parameters in LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		 Return New String() {"NumCont_pest", "NumParc_pest"}
	
	End Function
	
	

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward row by row.
	''' </summary>
	Public Sub Item(ByVal Index As Int32)
		
		' An Index at or past RowCount does not raise an error. It steps RowCount - 1 times from
		' the start, which leaves the cursor on the last row. On an empty set RowCount is 0, so
		' every Index, including 0, takes this branch, and the loop does nothing after the rewind.
		If Index >= Me.RowCount Then
			
			Dim i As Int32
			
			Me.Rewind()
			
			For i = 0 To Me.RowCount -2
					Me.MoveNext()
			Next
							
			Exit Sub
		End If								
		
		' Zero or any negative Index leaves the cursor on the first row.
		If Index <= 0 Then
					Me.Rewind()
			Exit Sub
		End If
		
		Dim j As Int32
		
		Me.Rewind()
		
		' Example: with five rows, Index 2 rewinds and calls MoveNext for j = 0 and 1, leaving the
		' cursor on the third row.
		For j = 0 To Index-1
			Me.MoveNext()
		Next
		
	End Sub
	
	
	Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' This returns the object used to specify the elements of a JOIN statement 
	''' in a Dynamic Query.
    ''' </summary>
    ''' <value></value>
    ''' <returns>JoinsProxy object.</returns>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' SetJoins runs only on the first access, so the Query and this property keep sharing
            ' one JoinsProxy for the entity's lifetime.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

	''' <summary>
	''' Entry point for the checks run before AddNew, Insert and Alter; it delegates to
	''' ValidaDadosNotNull, and the Catch rethrows with the original stack.
	''' </summary>
	Private Sub ValidaDados(ByVal objParcProcEstornoCustoInfo As ParcProcEstornoCustoInfo)

		Try			
			
			Call ValidaDadosNotNull(objParcProcEstornoCustoInfo)

		Catch ex As Exception

			Throw

		End Try			
			
	End Sub

    Private Sub ValidaDELETE(ByVal NumCont_pest As Integer, Byval NumParc_pest As Int16)

    End Sub				

	''' <summary>
	''' Collects the names of the failing date columns and throws once for all of them. Example: if
	''' both dates equal the literal, erro becomes "DtVencParc_pest,DtPagParc_pest," with the
	''' trailing comma kept; if neither does, nothing is thrown.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objParcProcEstornoCustoInfo As ParcProcEstornoCustoInfo)
		
		Dim erro As String = ""

		Try			
	' With Option Strict Off, the DateTime is compared with the string literal through a
	' conversion at run time.
	If objParcProcEstornoCustoInfo.DtVencParc_pest  = "#12:00:00 AM#" Then
				erro += "DtVencParc_pest,"			

	end if
	If objParcProcEstornoCustoInfo.DtPagParc_pest  = "#12:00:00 AM#" Then
				erro += "DtPagParc_pest,"			

	end if
			
			' The names are passed as the second argument of ExceptionValoresInvalidos, with an
			' empty first argument.
			If erro <> "" Then
				Throw New Talledex.UAU.Repositorio.ExceptionValoresInvalidos("",erro)
			End If

		Catch ex As Exception

			Throw

		End Try			
			
	End Sub
		
	''' <summary>
	''' Adds or overwrites the in-memory row for the Info's key, then copies every field into it.
	''' With rows loaded, FindByPrimaryKey looks for the key: EOF means no match, and a new row is
	''' added; otherwise the found row becomes current and is overwritten. With no rows loaded, a
	''' new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objParcProcEstornoCustoInfo As ParcProcEstornoCustoInfo)
			
			
		Try	

			' Validation runs first, so a failing Info leaves the row set and the cursor
			' untouched.
			Call ValidaDados(objParcProcEstornoCustoInfo)

			
			If (Not MyBase.RowCount = 0) Then
			
				' The Info is passed to FindByPrimaryKey as the base Info type.
				Dim _address As Talledex.UAU.DAL.Info = objParcProcEstornoCustoInfo

				MyBase.FindByPrimaryKey(_address)


				If Me.DefaultView.EOF Then
					MyBase.AddNew()					
				End If
	
			Else
				MyBase.AddNew()
			End If
			
				' When a matching row was found, these key assignments write the same key values
				' back into it.
				Me.NumCont_pest = objParcProcEstornoCustoInfo.NumCont_pest 
				Me.NumParc_pest = objParcProcEstornoCustoInfo.NumParc_pest 
				Me.ValorParc_pest = objParcProcEstornoCustoInfo.ValorParc_pest 
			' ChqNome_pest is the only column whose null state is copied; every other column is
			' always assigned the Info's property value.
			If objParcProcEstornoCustoInfo.IsColumnNull(objParcProcEstornoCustoInfo.ColumnNames.ChqNome_pest) then
				MyBase.SetColumnNull(objParcProcEstornoCustoInfo.ColumnNames.ChqNome_pest)
			Else
				Me.ChqNome_pest = objParcProcEstornoCustoInfo.ChqNome_pest 
			End If
				Me.AcrescParc_pest = objParcProcEstornoCustoInfo.AcrescParc_pest 
				Me.DescParc_pest = objParcProcEstornoCustoInfo.DescParc_pest 
				Me.DtVencParc_pest = objParcProcEstornoCustoInfo.DtVencParc_pest 
				Me.DtPagParc_pest = objParcProcEstornoCustoInfo.DtPagParc_pest   

		Catch ex As Exception

			Throw

		End Try
		
	End Sub
	
	''' <summary>
	''' A validation failure throws before MyBase.Insert is called, so nothing reaches the base.
	''' </summary>
	Public Sub Insert(ByVal objParcProcEstornoCustoInfo As ParcProcEstornoCustoInfo)
		
		
		Try	

			Call ValidaDados(objParcProcEstornoCustoInfo)
			
			MyBase.Insert(objParcProcEstornoCustoInfo)

		Catch ex As Exception

			Throw

		End Try
		
	End Sub
	
	''' <summary>
	''' Same order as Insert: a validation exception stops the call before MyBase.Alter.
	''' </summary>
	Public Sub Alter(ByVal objParcProcEstornoCustoInfo As ParcProcEstornoCustoInfo)
		
		Try	

			Call ValidaDados(objParcProcEstornoCustoInfo)
			
			MyBase.Alter(objParcProcEstornoCustoInfo)

		Catch ex As Exception

			Throw

		End Try
		
	End Sub
	
	''' <summary>
	''' Builds an Info holding only the two key values and delegates to the Info overload, which
	''' reads only NumCont_pest and NumParc_pest from it itself.
	''' </summary>
	Public Sub Delete(ByVal NumCont_pest As Integer, Byval NumParc_pest As Int16)
		
		Try

            Call ValidaDELETE(NumCont_pest, NumParc_pest)
			
            Dim objParcProcEstornoCustoInfo As New ParcProcEstornoCustoInfo()
				objParcProcEstornoCustoInfo.NumCont_pest = NumCont_pest
				objParcProcEstornoCustoInfo.NumParc_pest = NumParc_pest
			
            Delete(objParcProcEstornoCustoInfo)
			
		Catch ex As Exception
			Throw	
		End Try
	
	End Sub
	
	''' <summary>
	''' Deletes through the base, then, if rows are loaded, removes the matching row from the
	''' in-memory set so the loaded data reflects the deletion.
	''' </summary>
	Public Sub Delete(ByVal objParcProcEstornoCustoInfo As ParcProcEstornoCustoInfo)
		
		Dim daoParcProcEstornoCusto As New ParcProcEstornoCusto
		
		Try

            Call ValidaDELETE(objParcProcEstornoCustoInfo.NumCont_pest, objParcProcEstornoCustoInfo.NumParc_pest)

			
			' The base Delete runs first; if it throws, the in-memory rows are left as they were.
			MyBase.Delete(objParcProcEstornoCustoInfo)

            If (Not MyBase.RowCount = 0) Then

                MyBase.ArmazenarPosicaoEFiltro() 'salva posicao e filtro que esta sendo feito no DAO

                ' A separate Info holding only the key is used for the local lookup.
                Dim _address As New ParcProcEstornoCustoInfo

                _address.NumCont_pest = objParcProcEstornoCustoInfo.NumCont_pest
                _address.NumParc_pest = objParcProcEstornoCustoInfo.NumParc_pest

                MyBase.FindByPrimaryKey(_address)
								
				' EOF after the lookup means the key is not among the loaded rows, so nothing is
				' removed locally.
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					' adAffectCurrent limits both the delete and the acceptance to the current
					' row, so other pending changes in the set are not accepted by this call.
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
                MyBase.RestaurarPosicaoFiltro() 'recupera dados da consulta como se nada tivesse acontecido

            End If

		Catch ex As Exception
			Throw	
		End Try
		
	End Sub
				
	
	Public Function GetInfoData() As ParcProcEstornoCustoInfo
		
		Dim info As New ParcProcEstornoCustoInfo()
				
		' The fields are copied only when neither EOF nor BOF is true, that is, when there is a
		' current row. Otherwise an Info with default values is returned.
		If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then

			info.NumCont_pest = Me.NumCont_pest
				info.NumParc_pest = Me.NumParc_pest
				info.ValorParc_pest = Me.ValorParc_pest
			' A null ChqNome_pest leaves the Info's default value in place instead of reading the
			' column.
			If Not MyBase.IsColumnNull("ChqNome_pest") Then
				info.ChqNome_pest = Me.ChqNome_pest
			End If
				info.AcrescParc_pest = Me.AcrescParc_pest
				info.DescParc_pest = Me.DescParc_pest
				info.DtVencParc_pest = Me.DtVencParc_pest
				info.DtPagParc_pest = Me.DtPagParc_pest
			
		End If

		Return info

	End Function

    ''' <summary>
    ''' Per-column WHERE helpers bound to one entity. Each column property caches the first
    ''' WhereParameter, so repeated reads of Where.NumCont_pest refer to one condition; reading
    ''' through TearOff instead adds a new equality condition every time, which lets one column
    ''' appear more than once.
    ''' </summary>
    <ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off keeps a reference to this clause and reaches the entity through
					' its _entity field.
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOffWhereParameter"
		<ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumCont_pest() As WhereParameter
				Get
					' Merely reading this property creates an Equal condition and registers it on
					' the entity's Query under QuerySource before returning it.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCont_pest, Parameters.NumCont_pest, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_pest() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_pest, Parameters.NumParc_pest, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorParc_pest() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorParc_pest, Parameters.ValorParc_pest, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ChqNome_pest() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ChqNome_pest, Parameters.ChqNome_pest, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AcrescParc_pest() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AcrescParc_pest, Parameters.AcrescParc_pest, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescParc_pest() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DescParc_pest, Parameters.DescParc_pest, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtVencParc_pest() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtVencParc_pest, Parameters.DtVencParc_pest, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtPagParc_pest() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtPagParc_pest, Parameters.DtPagParc_pest, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		Public ReadOnly Property NumCont_pest() As WhereParameter 
			Get
				' The first read goes through TearOff and registers the condition; later reads
				' return the cached one without adding another.
				If _NumCont_pest_W Is Nothing Then
					_NumCont_pest_W = TearOff.NumCont_pest
				End If
				Return _NumCont_pest_W
			End Get
		End Property

		Public ReadOnly Property NumParc_pest() As WhereParameter 
			Get
				If _NumParc_pest_W Is Nothing Then
					_NumParc_pest_W = TearOff.NumParc_pest
				End If
				Return _NumParc_pest_W
			End Get
		End Property

		Public ReadOnly Property ValorParc_pest() As WhereParameter 
			Get
				If _ValorParc_pest_W Is Nothing Then
					_ValorParc_pest_W = TearOff.ValorParc_pest
				End If
				Return _ValorParc_pest_W
			End Get
		End Property

		Public ReadOnly Property ChqNome_pest() As WhereParameter 
			Get
				If _ChqNome_pest_W Is Nothing Then
					_ChqNome_pest_W = TearOff.ChqNome_pest
				End If
				Return _ChqNome_pest_W
			End Get
		End Property

		Public ReadOnly Property AcrescParc_pest() As WhereParameter 
			Get
				If _AcrescParc_pest_W Is Nothing Then
					_AcrescParc_pest_W = TearOff.AcrescParc_pest
				End If
				Return _AcrescParc_pest_W
			End Get
		End Property

		Public ReadOnly Property DescParc_pest() As WhereParameter 
			Get
				If _DescParc_pest_W Is Nothing Then
					_DescParc_pest_W = TearOff.DescParc_pest
				End If
				Return _DescParc_pest_W
			End Get
		End Property

		Public ReadOnly Property DtVencParc_pest() As WhereParameter 
			Get
				If _DtVencParc_pest_W Is Nothing Then
					_DtVencParc_pest_W = TearOff.DtVencParc_pest
				End If
				Return _DtVencParc_pest_W
			End Get
		End Property

		Public ReadOnly Property DtPagParc_pest() As WhereParameter 
			Get
				If _DtPagParc_pest_W Is Nothing Then
					_DtPagParc_pest_W = TearOff.DtPagParc_pest
				End If
				Return _DtPagParc_pest_W
			End Get
		End Property


		Private _NumCont_pest_W As WhereParameter = Nothing
		Private _NumParc_pest_W As WhereParameter = Nothing
		Private _ValorParc_pest_W As WhereParameter = Nothing
		Private _ChqNome_pest_W As WhereParameter = Nothing
		Private _AcrescParc_pest_W As WhereParameter = Nothing
		Private _DescParc_pest_W As WhereParameter = Nothing
		Private _DtVencParc_pest_W As WhereParameter = Nothing
		Private _DtPagParc_pest_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and the Query's where list together; clearing only the
		''' caches would leave old conditions in the Query, and clearing only the Query would let a
		''' later read return a parameter the Query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumCont_pest_W = Nothing
		_NumParc_pest_W = Nothing
		_ValorParc_pest_W = Nothing
		_ChqNome_pest_W = Nothing
		_AcrescParc_pest_W = Nothing
		_DescParc_pest_W = Nothing
		_DtVencParc_pest_W = Nothing
		_DtPagParc_pest_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Aggregate counterpart of WhereClause: one cached AggregateParameter per column, a TearOff
    ''' that adds a new one to Query on every read, and AggregateClauseReset to clear both.
    ''' </summary>
    <ComVisible(False)>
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

		#Region "AggregateParameter TearOff's"
		<ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property NumCont_pest() As AggregateParameter
			Get
				' Aggregate parameters are created without an operand and added with
				' AddAggregateParameter rather than under QuerySource.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCont_pest, Parameters.NumCont_pest)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParc_pest() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_pest, Parameters.NumParc_pest)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorParc_pest() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorParc_pest, Parameters.ValorParc_pest)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ChqNome_pest() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ChqNome_pest, Parameters.ChqNome_pest)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AcrescParc_pest() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AcrescParc_pest, Parameters.AcrescParc_pest)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DescParc_pest() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescParc_pest, Parameters.DescParc_pest)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DtVencParc_pest() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtVencParc_pest, Parameters.DtVencParc_pest)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DtPagParc_pest() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtPagParc_pest, Parameters.DtPagParc_pest)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property NumCont_pest() As AggregateParameter 
			Get
				' Caching keeps repeated reads of one column from adding duplicate aggregate
				' parameters.
				If _NumCont_pest_W Is Nothing Then
					_NumCont_pest_W = TearOff.NumCont_pest
				End If
				Return _NumCont_pest_W
			End Get
		End Property

		Public ReadOnly Property NumParc_pest() As AggregateParameter 
			Get
				If _NumParc_pest_W Is Nothing Then
					_NumParc_pest_W = TearOff.NumParc_pest
				End If
				Return _NumParc_pest_W
			End Get
		End Property

		Public ReadOnly Property ValorParc_pest() As AggregateParameter 
			Get
				If _ValorParc_pest_W Is Nothing Then
					_ValorParc_pest_W = TearOff.ValorParc_pest
				End If
				Return _ValorParc_pest_W
			End Get
		End Property

		Public ReadOnly Property ChqNome_pest() As AggregateParameter 
			Get
				If _ChqNome_pest_W Is Nothing Then
					_ChqNome_pest_W = TearOff.ChqNome_pest
				End If
				Return _ChqNome_pest_W
			End Get
		End Property

		Public ReadOnly Property AcrescParc_pest() As AggregateParameter 
			Get
				If _AcrescParc_pest_W Is Nothing Then
					_AcrescParc_pest_W = TearOff.AcrescParc_pest
				End If
				Return _AcrescParc_pest_W
			End Get
		End Property

		Public ReadOnly Property DescParc_pest() As AggregateParameter 
			Get
				If _DescParc_pest_W Is Nothing Then
					_DescParc_pest_W = TearOff.DescParc_pest
				End If
				Return _DescParc_pest_W
			End Get
		End Property

		Public ReadOnly Property DtVencParc_pest() As AggregateParameter 
			Get
				If _DtVencParc_pest_W Is Nothing Then
					_DtVencParc_pest_W = TearOff.DtVencParc_pest
				End If
				Return _DtVencParc_pest_W
			End Get
		End Property

		Public ReadOnly Property DtPagParc_pest() As AggregateParameter 
			Get
				If _DtPagParc_pest_W Is Nothing Then
					_DtPagParc_pest_W = TearOff.DtPagParc_pest
				End If
				Return _DtPagParc_pest_W
			End Get
		End Property


		Private _NumCont_pest_W As AggregateParameter = Nothing
		Private _NumParc_pest_W As AggregateParameter = Nothing
		Private _ValorParc_pest_W As AggregateParameter = Nothing
		Private _ChqNome_pest_W As AggregateParameter = Nothing
		Private _AcrescParc_pest_W As AggregateParameter = Nothing
		Private _DescParc_pest_W As AggregateParameter = Nothing
		Private _DtVencParc_pest_W As AggregateParameter = Nothing
		Private _DtPagParc_pest_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears both the caches and the Query's aggregate list, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumCont_pest_W = Nothing
		_NumParc_pest_W = Nothing
		_ValorParc_pest_W = Nothing
		_ChqNome_pest_W = Nothing
		_AcrescParc_pest_W = Nothing
		_DescParc_pest_W = Nothing
		_DtVencParc_pest_W = Nothing
		_DtPagParc_pest_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter and exposes this table's columns as join conditions on it. Unlike
    ''' Where and Aggregate, conditions are stored by key in the JoinParameter's JoinConditions, so
    ''' reading a column again returns the stored condition instead of adding a duplicate.
    ''' </summary>
    <ComVisible(false)>
    Public Class JoinClause

	
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
	
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off gets the JoinParameter itself, not this clause.
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "JoinParameter TearOff's"
		<ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		

		Public ReadOnly Property NumCont_pest() As JoinCondition
			Get
				Dim where As JoinCondition

				' Looks up by the ColumnNames constant; a new condition is created with the Equal
				' operand and the table name "ParcProcEstornoCusto", then added under that column.
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumCont_pest) Then
					where = _clause.JoinConditions(ColumnNames.NumCont_pest)
				Else
					where = New JoinCondition(ColumnNames.NumCont_pest, Parameters.NumCont_pest, "", WhereParameter.Operand.Equal, False, Nothing, "ParcProcEstornoCusto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParc_pest() As JoinCondition
			Get
				Dim where As JoinCondition

				If _clause.JoinConditions.ContainsKey(ColumnNames.NumParc_pest) Then
					where = _clause.JoinConditions(ColumnNames.NumParc_pest)
				Else
					where = New JoinCondition(ColumnNames.NumParc_pest, Parameters.NumParc_pest, "", WhereParameter.Operand.Equal, False, Nothing, "ParcProcEstornoCusto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorParc_pest() As JoinCondition
			Get
				Dim where As JoinCondition

				If _clause.JoinConditions.ContainsKey(ColumnNames.ValorParc_pest) Then
					where = _clause.JoinConditions(ColumnNames.ValorParc_pest)
				Else
					where = New JoinCondition(ColumnNames.ValorParc_pest, Parameters.ValorParc_pest, "", WhereParameter.Operand.Equal, False, Nothing, "ParcProcEstornoCusto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ChqNome_pest() As JoinCondition
			Get
				Dim where As JoinCondition

				If _clause.JoinConditions.ContainsKey(ColumnNames.ChqNome_pest) Then
					where = _clause.JoinConditions(ColumnNames.ChqNome_pest)
				Else
					where = New JoinCondition(ColumnNames.ChqNome_pest, Parameters.ChqNome_pest, "", WhereParameter.Operand.Equal, False, Nothing, "ParcProcEstornoCusto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property AcrescParc_pest() As JoinCondition
			Get
				Dim where As JoinCondition

				If _clause.JoinConditions.ContainsKey(ColumnNames.AcrescParc_pest) Then
					where = _clause.JoinConditions(ColumnNames.AcrescParc_pest)
				Else
					where = New JoinCondition(ColumnNames.AcrescParc_pest, Parameters.AcrescParc_pest, "", WhereParameter.Operand.Equal, False, Nothing, "ParcProcEstornoCusto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DescParc_pest() As JoinCondition
			Get
				Dim where As JoinCondition

				If _clause.JoinConditions.ContainsKey(ColumnNames.DescParc_pest) Then
					where = _clause.JoinConditions(ColumnNames.DescParc_pest)
				Else
					where = New JoinCondition(ColumnNames.DescParc_pest, Parameters.DescParc_pest, "", WhereParameter.Operand.Equal, False, Nothing, "ParcProcEstornoCusto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DtVencParc_pest() As JoinCondition
			Get
				Dim where As JoinCondition

				If _clause.JoinConditions.ContainsKey(ColumnNames.DtVencParc_pest) Then
					where = _clause.JoinConditions(ColumnNames.DtVencParc_pest)
				Else
					where = New JoinCondition(ColumnNames.DtVencParc_pest, Parameters.DtVencParc_pest, "", WhereParameter.Operand.Equal, False, Nothing, "ParcProcEstornoCusto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DtPagParc_pest() As JoinCondition
			Get
				Dim where As JoinCondition

				If _clause.JoinConditions.ContainsKey(ColumnNames.DtPagParc_pest) Then
					where = _clause.JoinConditions(ColumnNames.DtPagParc_pest)
				Else
					where = New JoinCondition(ColumnNames.DtPagParc_pest, Parameters.DtPagParc_pest, "", WhereParameter.Operand.Equal, False, Nothing, "ParcProcEstornoCusto")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Result columns from the joined table are recorded on the JoinParameter and removed again
		''' by ClearResultColumn.
		''' </summary>
		Public Sub AddResultColumn(byval ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the stored conditions and this clause's cached ones together, so a later read
		''' builds fresh conditions; being Protected, it is reachable only from derived clauses.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumCont_pest_J = Nothing
			_NumParc_pest_J = Nothing
			_ValorParc_pest_J = Nothing
			_ChqNome_pest_J = Nothing
			_AcrescParc_pest_J = Nothing
			_DescParc_pest_J = Nothing
			_DtVencParc_pest_J = Nothing
			_DtPagParc_pest_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim where As JoinCondition

			Dim key As String

			If FromJoinClause Is Nothing Then
				key = ColumnParameter.Name.Replace("@", "")
			Else
				key = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(key) Then
				where = _joinparameter.JoinConditions.Item(key)
			Else
				' Conditions built here pass Nothing as the last argument, where the column
				' properties pass the table name.
				where = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(where)
			End If

			Return where

		End Function

	
		Public ReadOnly Property NumCont_pest() As JoinCondition 
			Get
				' This cache lives in one JoinClause; since JoinsProxy.Item builds a new
				' JoinClause on each lookup, it starts empty each time, and the ContainsKey check
				' in TearOff is what returns the earlier condition.
				If _NumCont_pest_J Is Nothing Then
					_NumCont_pest_J = TearOff.NumCont_pest
				End If
				Return _NumCont_pest_J
			End Get
		End Property

		Public ReadOnly Property NumParc_pest() As JoinCondition 
			Get
				If _NumParc_pest_J Is Nothing Then
					_NumParc_pest_J = TearOff.NumParc_pest
				End If
				Return _NumParc_pest_J
			End Get
		End Property

		Public ReadOnly Property ValorParc_pest() As JoinCondition 
			Get
				If _ValorParc_pest_J Is Nothing Then
					_ValorParc_pest_J = TearOff.ValorParc_pest
				End If
				Return _ValorParc_pest_J
			End Get
		End Property

		Public ReadOnly Property ChqNome_pest() As JoinCondition 
			Get
				If _ChqNome_pest_J Is Nothing Then
					_ChqNome_pest_J = TearOff.ChqNome_pest
				End If
				Return _ChqNome_pest_J
			End Get
		End Property

		Public ReadOnly Property AcrescParc_pest() As JoinCondition 
			Get
				If _AcrescParc_pest_J Is Nothing Then
					_AcrescParc_pest_J = TearOff.AcrescParc_pest
				End If
				Return _AcrescParc_pest_J
			End Get
		End Property

		Public ReadOnly Property DescParc_pest() As JoinCondition 
			Get
				If _DescParc_pest_J Is Nothing Then
					_DescParc_pest_J = TearOff.DescParc_pest
				End If
				Return _DescParc_pest_J
			End Get
		End Property

		Public ReadOnly Property DtVencParc_pest() As JoinCondition 
			Get
				If _DtVencParc_pest_J Is Nothing Then
					_DtVencParc_pest_J = TearOff.DtVencParc_pest
				End If
				Return _DtVencParc_pest_J
			End Get
		End Property

		Public ReadOnly Property DtPagParc_pest() As JoinCondition 
			Get
				If _DtPagParc_pest_J Is Nothing Then
					_DtPagParc_pest_J = TearOff.DtPagParc_pest
				End If
				Return _DtPagParc_pest_J
			End Get
		End Property


		Private _NumCont_pest_J As JoinCondition = Nothing
		Private _NumParc_pest_J As JoinCondition = Nothing
		Private _ValorParc_pest_J As JoinCondition = Nothing
		Private _ChqNome_pest_J As JoinCondition = Nothing
		Private _AcrescParc_pest_J As JoinCondition = Nothing
		Private _DescParc_pest_J As JoinCondition = Nothing
		Private _DtVencParc_pest_J As JoinCondition = Nothing
		Private _DtPagParc_pest_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

    End Class

    ''' <summary>
    ''' Join list for the entity's dynamic query; the default Item shadows the base indexer so that
    ''' a lookup by alias returns this table's JoinClause wrapper.
    ''' </summary>
    <ComVisible(false)>
    Public class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim clause As JoinClause

				' An unknown alias yields Nothing, so callers must check the result; a known alias
				' is wrapped in a new JoinClause on every lookup.
				If MyBase.Contains(JoinedAlias) Then
					clause = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					clause = Nothing
				End If

				Return clause
			End Get
		End Property
    End Class

	

	
End Class
