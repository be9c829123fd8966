' Maps one table, named once in QuerySource, to an ADO-backed entity that can load, insert, update
' and delete its rows. The composite key is Empresa_aco, NumAudc_aco and Obra_aco. Typed
' properties read and write the current row through the SqlClientEntity field helpers, and the s_
' properties wrap them so that an empty string means NULL. Info-object methods validate input
' before calling the base Insert, Alter and Delete, and keep the loaded rows in step after a
' delete. The nested Where, Aggregate and Join classes register column parameters on the entity's
' shared Query.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' Stays abstract so that a concrete AuditoriaContabilObra can derive from it; Delete creates one
''' of these concrete instances.
''' </summary>
Public MustInherit Class _AuditoriaContabilObra
    Inherits SqlClientEntity 

		Public Sub New() 
			' Every SQL text built below uses QuerySource as its table name, so it must be set
			' before any load or command is built.
			Me.QuerySource = "AuditoriaContabilObra"
		End Sub
	
		Public Overrides  Sub AddNew()
			MyBase.AddNew
		End Sub
	
		
		Public Function LoadAll() As Boolean
		Dim p As ListDictionary = Nothing
	
			' Passes no parameters and uses the bare table name, so all rows of the table are
			' loaded.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, p, CommandTypeEnum.adCmdText)
					
		End Function
		
	''' <summary>
	''' Binds the three key values in Empresa, NumAudc, Obra order, which is the order
	''' GetPrimaryKeyFields lists them.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_aco As Short, ByVal NumAudc_aco As Integer, ByVal Obra_aco As String) As Boolean
				
		Dim parms As ListDictionary = New ListDictionary()
		Dim whereSQL As String = ""
		parms.Add(_AuditoriaContabilObra.Parameters.Empresa_aco, Empresa_aco)
		parms.Add(_AuditoriaContabilObra.Parameters.NumAudc_aco, NumAudc_aco)
		parms.Add(_AuditoriaContabilObra.Parameters.Obra_aco, Obra_aco)

		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		' At this point whereSQL is still empty, so the text ends in " WHERE ". The key predicate
		' from GetWherePrimaryKey is appended only when LoadFromSql is called below.
		sql += "SELECT * FROM [" + Me.QuerySource + "]" + " WHERE " + whereSQL
		whereSQL = GetWherePrimaryKey()
		
		' The final text is the parameter prefix from CriaDeclaracaoParametros, then the SELECT,
		' then the primary-key predicate. The same parms dictionary supplies the values.
		Return MyBase.LoadFromSql(sql + whereSQL, parms, CommandTypeEnum.adCmdText)
				
	End Function
	Private _ColumnsNameCom as AuditoriaContabilObraColumnNames
	''' <summary>
	''' Creates one instance lazily and hands the same object back on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As AuditoriaContabilObraColumnNames
		If _ColumnsNameCom Is Nothing Then
			_ColumnsNameCom = new AuditoriaContabilObraColumnNames()
		End If
		Return _ColumnsNameCom
	End Function

	
	''' <summary>
	''' Hidden from COM. These constants are the column names the Where, Aggregate and Join
	''' tear-offs use as keys.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		
	    Public Const NumAudc_aco As String = "NumAudc_aco"
	    Public Const Empresa_aco As String = "Empresa_aco"
	    Public Const Obra_aco As String = "Obra_aco"
	    Public Const UsrCad_aco As String = "UsrCad_aco"
	    Public Const DataCad_aco As String = "DataCad_aco"
	End Class		
	
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class Parameters 
	
		Public Shared ReadOnly Property NumAudc_aco As UAUADODB.Parameter
			Get
				Return  UAUADODBUtil.CriaADODBAParameter("@NumAudc_aco", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Empresa_aco As UAUADODB.Parameter
			Get
				Return  UAUADODBUtil.CriaADODBAParameter("@Empresa_aco", SqlDbType.SmallInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property Obra_aco As UAUADODB.Parameter
			Get
				Return  UAUADODBUtil.CriaADODBAParameter("@Obra_aco", SqlDbType.VarChar, 5)
			End Get
		End Property
	
		Public Shared ReadOnly Property UsrCad_aco As UAUADODB.Parameter
			Get
				Return  UAUADODBUtil.CriaADODBAParameter("@UsrCad_aco", SqlDbType.VarChar, 8)
			End Get
		End Property
	
		Public Shared ReadOnly Property DataCad_aco As UAUADODB.Parameter
			Get
				Return  UAUADODBUtil.CriaADODBAParameter("@DataCad_aco", SqlDbType.DateTime, 0)
			End Get
		End Property
	
	End Class		

	''' <summary>
	''' Exposes through COM the same column-name strings that the ComVisible(False) ColumnNames
	''' constants hold, as read-only instance properties.
	''' </summary>
	<ComClass()> Public class AuditoriaContabilObraColumnNames 

		Public ReadOnly Property NumAudc_aco() As String
			Get
				Return "NumAudc_aco"
			End Get
		End Property

		Public ReadOnly Property Empresa_aco() As String
			Get
				Return "Empresa_aco"
			End Get
		End Property

		Public ReadOnly Property Obra_aco() As String
			Get
				Return "Obra_aco"
			End Get
		End Property

		Public ReadOnly Property UsrCad_aco() As String
			Get
				Return "UsrCad_aco"
			End Get
		End Property

		Public ReadOnly Property DataCad_aco() As String
			Get
				Return "DataCad_aco"
			End Get
		End Property
		
	End Class
  
    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot to GetField together
    ''' with the column name.
    ''' </summary>
    Private Class MyFields
		Public Property  NumAudc_aco As UAUADODB.Field
		Public Property  Empresa_aco As UAUADODB.Field
		Public Property  Obra_aco As UAUADODB.Field
		Public Property  UsrCad_aco As UAUADODB.Field
		Public Property  DataCad_aco As UAUADODB.Field
    End Class	
    
    Private fields as new MyFields()

	''' <summary>
	''' This property and the four after it convert through the base GetX/SetX helpers for their
	''' .NET type. They act on whichever row the cursor is on.
	''' </summary>
	Public Overridable Property  NumAudc_aco As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumAudc_aco, "NumAudc_aco"))
		End Get
		Set (Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumAudc_aco, "NumAudc_aco"), Value)
		End Set
	End Property

	Public Overridable Property  Empresa_aco As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_aco, "Empresa_aco"))
		End Get
		Set (Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_aco, "Empresa_aco"), Value)
		End Set
	End Property

	Public Overridable Property  Obra_aco As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_aco, "Obra_aco"))
		End Get
		Set (Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_aco, "Obra_aco"), Value)
		End Set
	End Property

	Public Overridable Property  UsrCad_aco As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_aco, "UsrCad_aco"))
		End Get
		Set (Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_aco, "UsrCad_aco"), Value)
		End Set
	End Property

	Public Overridable Property  DataCad_aco As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_aco, "DataCad_aco"))
		End Get
		Set (Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_aco, "DataCad_aco"), Value)
		End Set
	End Property


	
	''' <summary>
	''' Getter returns String.Empty for a NULL column instead of converting it. Setter treats
	''' String.Empty as a request to set the column to NULL. Any other text is converted by
	''' SetIntegerAsString and stored through the typed NumAudc_aco property.
	''' </summary>
	Public Overridable Property  s_NumAudc_aco As String
		Get
			If Me.IsColumnNull("NumAudc_aco") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAudc_aco, "NumAudc_aco"))
			End If
		End Get
		Set (Value As String)
			If  String.Empty = value Then 
				Me.SetColumnNull("NumAudc_aco")
			Else 
			   Me.NumAudc_aco = MyBase.SetIntegerAsString(value)
			End If                      
		End Set
	End Property

	''' <summary>
	''' Same empty-means-NULL rule as s_NumAudc_aco, converting through the Short helpers.
	''' </summary>
	Public Overridable Property  s_Empresa_aco As String
		Get
			If Me.IsColumnNull("Empresa_aco") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_aco, "Empresa_aco"))
			End If
		End Get
		Set (Value As String)
			If  String.Empty = value Then 
				Me.SetColumnNull("Empresa_aco")
			Else 
			   Me.Empresa_aco = MyBase.SetShortAsString(value)
			End If                      
		End Set
	End Property

	''' <summary>
	''' Same empty-means-NULL rule. Because of it, an empty Obra_aco string can never be stored
	''' through this property; it becomes NULL.
	''' </summary>
	Public Overridable Property  s_Obra_aco As String
		Get
			If Me.IsColumnNull("Obra_aco") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_aco, "Obra_aco"))
			End If
		End Get
		Set (Value As String)
			If  String.Empty = value Then 
				Me.SetColumnNull("Obra_aco")
			Else 
			   Me.Obra_aco = MyBase.SetStringAsString(value)
			End If                      
		End Set
	End Property

	Public Overridable Property  s_UsrCad_aco As String
		Get
			If Me.IsColumnNull("UsrCad_aco") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_aco, "UsrCad_aco"))
			End If
		End Get
		Set (Value As String)
			If  String.Empty = value Then 
				Me.SetColumnNull("UsrCad_aco")
			Else 
			   Me.UsrCad_aco = MyBase.SetStringAsString(value)
			End If                      
		End Set
	End Property

	''' <summary>
	''' Same empty-means-NULL rule. Non-empty text is parsed by SetDateTimeAsString before it is
	''' assigned to DataCad_aco.
	''' </summary>
	Public Overridable Property  s_DataCad_aco As String
		Get
			If Me.IsColumnNull("DataCad_aco") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_aco, "DataCad_aco"))
			End If
		End Get
		Set (Value As String)
			If  String.Empty = value Then 
				Me.SetColumnNull("DataCad_aco")
			Else 
			   Me.DataCad_aco = MyBase.SetDateTimeAsString(value)
			End If                      
		End Set
	End Property


    Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Creates the WhereClause lazily, once per entity, so that its cached WhereParameter objects
	''' persist between reads.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
        Get
            If (Me._whereClause Is Nothing) Then
              Me._whereClause = New WhereClause(Me)
            End If
               
            Return Me._whereClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created lazily, once per entity, like Where. Its cached parameters stay registered until
    ''' AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If (Me._aggregateClause Is Nothing) Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
               
            Return Me._aggregateClause
        End Get
        
    End Property

    ''' <summary>
    ''' The column list and "?" placeholders follow the order CreateParameters appends in, and the
    ''' positional placeholders bind in that same order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim cols As StringBuilder = new StringBuilder()
		Dim values As StringBuilder = new StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
		
		Me.CreateParameters(cmd)

		Dim param As UAUADODB.Parameter
		For Each param In cmd.Parameters
			cols.Append("[")
			' Turns the parameter name back into the column name. For example, "@Obra_aco" becomes
			' "[Obra_aco]".
			cols.Append(param.Name.Replace("@", ""))
			cols.Append("],")
			values.Append("?,")
		Next
		
		' ToString(0, Length - 1) drops the trailing comma. With the five parameters this gives
		' five bracketed columns and "?,?,?,?,?". CreateParameters always appends five, so neither
		' builder is empty here.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, cols.ToString(0, cols.Length - 1), values.ToString(0, values.Length - 1))

        Return cmd
        
    End Function
  
    
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		' All five parameters go to GetSQLUpdate, which produces the statement text from that
		' collection.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function
    
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sql As StringBuilder = new StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

		' Only the three key parameters are appended, in the same Empresa, NumAudc, Obra order as
		' GetPrimaryKeyFields.
		cmd.Parameters.Append(_AuditoriaContabilObra.Parameters.Empresa_aco)
		cmd.Parameters.Append(_AuditoriaContabilObra.Parameters.NumAudc_aco)
		cmd.Parameters.Append(_AuditoriaContabilObra.Parameters.Obra_aco)

		' The command text starts with what CriaDeclaracaoParametros returns for the three
		' parameters, and the DELETE is appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' This order fixes the column order of the INSERT and the parameter order passed to
    ''' GetSQLUpdate. Changing it changes both.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(_AuditoriaContabilObra.Parameters.NumAudc_aco)
		cmd.Parameters.Append(_AuditoriaContabilObra.Parameters.Empresa_aco)
		cmd.Parameters.Append(_AuditoriaContabilObra.Parameters.Obra_aco)
		cmd.Parameters.Append(_AuditoriaContabilObra.Parameters.UsrCad_aco)
		cmd.Parameters.Append(_AuditoriaContabilObra.Parameters.DataCad_aco)

    End Sub
    
    
    
    ' Essa função tem que ser utilizada apenas internamente
    Protected Overrides Function GetPrimaryKeyFields() As String()
         ' The order of the names here matches the key parameter order used in LoadByPrimaryKey
         ' and GetDeleteCommand.
         Return New String(){"Empresa_aco", "NumAudc_aco", "Obra_aco"}			

    End Function
    
    ''' <summary>
    ''' Positions the cursor by walking from the first row. For example, Index 2 rewinds and moves
    ''' twice, landing on the third row. Index &lt;= 0 stays on the first row. Index &gt;= RowCount
    ''' moves to the last row.
    ''' </summary>
    Public Overloads Sub Item(ByVal Index As Integer)
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            Dim i As Integer
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next i
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            Dim i As Integer
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next i
        End If
    End Sub
    
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The proxy is created once and registered with Query.SetJoins only on that first read. Later
    ''' reads return the same registered instance.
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

#Region "Métodos incluídos para atender Engenharia"
    ''' <summary>
    ''' Works as an upsert on the loaded rows. When rows are loaded and FindByPrimaryKey finds the
    ''' key, the current row is overwritten. When the key is not found, or no rows are loaded at
    ''' all, a new row is added first.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objAuditoriaContabilObraInfo as AuditoriaContabilObraInfo)
        Try
			ValidaDados(objAuditoriaContabilObraInfo)          
            If me.RowCount <> 0 Then
                Call MyBase.FindByPrimaryKey(objAuditoriaContabilObraInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' All five fields are assigned in both branches, so after this call the current row
            ' holds exactly the Info object's values.
            NumAudc_aco = objAuditoriaContabilObraInfo.NumAudc_aco
            Empresa_aco = objAuditoriaContabilObraInfo.Empresa_aco
            Obra_aco = objAuditoriaContabilObraInfo.Obra_aco
            UsrCad_aco = objAuditoriaContabilObraInfo.UsrCad_aco
            DataCad_aco = objAuditoriaContabilObraInfo.DataCad_aco

        Catch ex AS Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so invalid data raises ExceptionValoresInvalidos before MyBase.Insert
    ''' is reached.
    ''' </summary>
    Public Sub Insert(ByVal objAuditoriaContabilObraInfo as AuditoriaContabilObraInfo)
        Try
			ValidaDados(objAuditoriaContabilObraInfo)          
            MyBase.Insert(objAuditoriaContabilObraInfo)

        Catch ex AS Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates, then passes the whole Info object to MyBase.Alter.
    ''' </summary>
    Public Sub Alter(ByVal objAuditoriaContabilObraInfo as AuditoriaContabilObraInfo)
        Try
			ValidaDados(objAuditoriaContabilObraInfo)          
            MyBase.Alter(objAuditoriaContabilObraInfo)

        Catch ex AS Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Builds an Info object that carries only the three key fields and delegates to the Info
    ''' overload of Delete.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_aco as short, ByVal NumAudc_aco as integer, ByVal Obra_aco as string)
       Try
			ValidaDELETE (Empresa_aco, NumAudc_aco, Obra_aco)          
            Dim objAuditoriaContabilObraInfo as New AuditoriaContabilObraInfo()
			objAuditoriaContabilObraInfo.Empresa_aco = Empresa_aco
			objAuditoriaContabilObraInfo.NumAudc_aco = NumAudc_aco
			objAuditoriaContabilObraInfo.Obra_aco = Obra_aco
            Delete(objAuditoriaContabilObraInfo)            
            
        Catch ex AS Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objAuditoriaContabilObraInfo as AuditoriaContabilObraInfo)
		Dim objAuditoriaContabilObraTemp As New AuditoriaContabilObra()
        Try
			ValidaDELETE (objAuditoriaContabilObraInfo.Empresa_aco, objAuditoriaContabilObraInfo.NumAudc_aco, objAuditoriaContabilObraInfo.Obra_aco)          
            ' The row is removed through the base class first. The lines after this only keep the
            ' rows already loaded in this entity in step.
            MyBase.Delete(objAuditoriaContabilObraInfo)

       		' With no loaded rows there is nothing to remove locally, so the saved-position step
       		' is skipped.
       		If me.RowCount <> 0 Then
				' Saves the cursor and filter so that the local FindByPrimaryKey search does not
				' leave the caller at a different row. RestaurarPosicaoFiltro puts them back.
				Call MyBase.ArmazenarPosicaoEFiltro()
				
				Dim MyId As New AuditoriaContabilObraInfo
				MyId.Empresa_aco = objAuditoriaContabilObraInfo.Empresa_aco
				MyId.NumAudc_aco = objAuditoriaContabilObraInfo.NumAudc_aco
				MyId.Obra_aco = objAuditoriaContabilObraInfo.Obra_aco
                Call MyBase.FindByPrimaryKey(MyId)
                If Not Me.DefaultView.EOF Then
                   ' Removes only the current row from the loaded view and accepts that change, so
                   ' the row disappears locally without being sent again as a pending delete.
                   Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                   Call Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If                  
				Call MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex AS Exception
            Throw
        End Try
    End Sub


	Public Function GetInfoData() As AuditoriaContabilObraInfo
		Dim objAuditoriaContabilObraInfo as New AuditoriaContabilObraInfo()

		' An empty Info object is returned when BOF or EOF is true, which ADO uses when there is
		' no current row.
		If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then

			' Every field is copied from the current row. When there is no current row, the Info
			' object keeps its defaults.
			objAuditoriaContabilObraInfo.NumAudc_aco = NumAudc_aco
			objAuditoriaContabilObraInfo.Empresa_aco = Empresa_aco
			objAuditoriaContabilObraInfo.Obra_aco = Obra_aco
			objAuditoriaContabilObraInfo.UsrCad_aco = UsrCad_aco
			objAuditoriaContabilObraInfo.DataCad_aco = DataCad_aco
		End If

		Return objAuditoriaContabilObraInfo
	End Function
#End Region	    
#Region "Methods realizados para atender Engenharia"
    
    ''' <summary>
    ''' Wraps ValidaDadosNotNull. Any exception it raises is rethrown unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAuditoriaContabilObraInfo as AuditoriaContabilObraInfo)

        Try
            ValidaDadosNotNull(objAuditoriaContabilObraInfo)     
  
        Catch ex As Exception
            Throw
        End Try
    End Sub
   
    Private Sub ValidaDELETE(ByVal Empresa_aco As Short, ByVal NumAudc_aco As Integer, ByVal Obra_aco As String)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objAuditoriaContabilObraInfo As AuditoriaContabilObraInfo)
        ' Collects the names of failing fields, each followed by a comma. For example, when
        ' Obra_aco and UsrCad_aco are both Nothing, it becomes "Obra_aco,UsrCad_aco,".
        Dim retorno As String = ""
		
        Try

			If  objAuditoriaContabilObraInfo.Obra_aco Is Nothing    Then
			   retorno = retorno & "Obra_aco,"
		    End If
			If  objAuditoriaContabilObraInfo.UsrCad_aco Is Nothing    Then
			   retorno = retorno & "UsrCad_aco,"
		    End If
			If  objAuditoriaContabilObraInfo.DataCad_aco  = "#12:00:00 AM#"    Then
			   retorno = retorno & "DataCad_aco,"
		    End If
		

            ' Throws once with all the failing names together, rather than stopping at the first
            ' missing field.
            If retorno <> "" Then
    			   Throw New ExceptionValoresInvalidos("", retorno)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region
#Region "Where Clause"
     ''' <summary>
     ''' Each tear-off read creates a WhereParameter and adds it to the entity's Query. The
     ''' properties of this class cache the first one, so a column is added only once until
     ''' WhereClauseReset runs.
     ''' </summary>
     <System.Runtime.InteropServices.ComVisible(false)> Public Class WhereClause

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(false)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumAudc_aco() As WhereParameter
				Get
					' Every read of this tear-off property adds a new Equal condition to the
					' Query. Reading it twice gives two conditions on the same column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAudc_aco, Parameters.NumAudc_aco, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_aco() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_aco, Parameters.Empresa_aco, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_aco() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_aco, Parameters.Obra_aco, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_aco() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_aco, Parameters.UsrCad_aco, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_aco() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_aco, Parameters.DataCad_aco, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		Public ReadOnly Property NumAudc_aco() As WhereParameter 
			Get
				' Caching here is what keeps repeated reads of Where.NumAudc_aco from registering
				' duplicate conditions.
				If _NumAudc_aco_W Is Nothing Then
					_NumAudc_aco_W = TearOff.NumAudc_aco
				End If
				Return _NumAudc_aco_W
			End Get
		End Property

		Public ReadOnly Property Empresa_aco() As WhereParameter 
			Get
				If _Empresa_aco_W Is Nothing Then
					_Empresa_aco_W = TearOff.Empresa_aco
				End If
				Return _Empresa_aco_W
			End Get
		End Property

		Public ReadOnly Property Obra_aco() As WhereParameter 
			Get
				If _Obra_aco_W Is Nothing Then
					_Obra_aco_W = TearOff.Obra_aco
				End If
				Return _Obra_aco_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_aco() As WhereParameter 
			Get
				If _UsrCad_aco_W Is Nothing Then
					_UsrCad_aco_W = TearOff.UsrCad_aco
				End If
				Return _UsrCad_aco_W
			End Get
		End Property

		Public ReadOnly Property DataCad_aco() As WhereParameter 
			Get
				If _DataCad_aco_W Is Nothing Then
					_DataCad_aco_W = TearOff.DataCad_aco
				End If
				Return _DataCad_aco_W
			End Get
		End Property

		Private _NumAudc_aco_W As WhereParameter = Nothing
		Private _Empresa_aco_W As WhereParameter = Nothing
		Private _Obra_aco_W As WhereParameter = Nothing
		Private _UsrCad_aco_W As WhereParameter = Nothing
		Private _DataCad_aco_W As WhereParameter = Nothing


			''' <summary>
			''' Clears all five caches and flushes the Query's where parameters. Without both steps,
			''' a cached parameter could point at a condition the Query no longer holds.
			''' </summary>
			Public Sub WhereClauseReset()

			_NumAudc_aco_W = Nothing
			_Empresa_aco_W = Nothing
			_Obra_aco_W = Nothing
			_UsrCad_aco_W = Nothing
			_DataCad_aco_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
		Private _entity as BusinessEntity
		Private _tearOff As TearOffWhereParameter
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


    End Class	

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same caching pattern as WhereClause, but the parameters are registered with
    ''' AddAggregateParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> Public Class AggregateClause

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
		<System.Runtime.InteropServices.ComVisible(false)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
		Public ReadOnly Property NumAudc_aco() As AggregateParameter
			Get
			   ' Each read registers a new AggregateParameter for the column with the Query.
			   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAudc_aco, Parameters.NumAudc_aco)
			   Me._clause._entity.Query.AddAggregateParameter(where)
			   Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_aco() As AggregateParameter
			Get
			   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_aco, Parameters.Empresa_aco)
			   Me._clause._entity.Query.AddAggregateParameter(where)
			   Return where
			End Get
		End Property

		Public ReadOnly Property Obra_aco() As AggregateParameter
			Get
			   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_aco, Parameters.Obra_aco)
			   Me._clause._entity.Query.AddAggregateParameter(where)
			   Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_aco() As AggregateParameter
			Get
			   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_aco, Parameters.UsrCad_aco)
			   Me._clause._entity.Query.AddAggregateParameter(where)
			   Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_aco() As AggregateParameter
			Get
			   Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_aco, Parameters.DataCad_aco)
			   Me._clause._entity.Query.AddAggregateParameter(where)
			   Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property NumAudc_aco() As AggregateParameter 
			Get
				If _NumAudc_aco_W Is Nothing Then
					_NumAudc_aco_W = TearOff.NumAudc_aco
				End If
				Return _NumAudc_aco_W
			End Get
		End Property

		Public ReadOnly Property Empresa_aco() As AggregateParameter 
			Get
				If _Empresa_aco_W Is Nothing Then
					_Empresa_aco_W = TearOff.Empresa_aco
				End If
				Return _Empresa_aco_W
			End Get
		End Property

		Public ReadOnly Property Obra_aco() As AggregateParameter 
			Get
				If _Obra_aco_W Is Nothing Then
					_Obra_aco_W = TearOff.Obra_aco
				End If
				Return _Obra_aco_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_aco() As AggregateParameter 
			Get
				If _UsrCad_aco_W Is Nothing Then
					_UsrCad_aco_W = TearOff.UsrCad_aco
				End If
				Return _UsrCad_aco_W
			End Get
		End Property

		Public ReadOnly Property DataCad_aco() As AggregateParameter 
			Get
				If _DataCad_aco_W Is Nothing Then
					_DataCad_aco_W = TearOff.DataCad_aco
				End If
				Return _DataCad_aco_W
			End Get
		End Property

		Private _NumAudc_aco_W As AggregateParameter = Nothing
		Private _Empresa_aco_W As AggregateParameter = Nothing
		Private _Obra_aco_W As AggregateParameter = Nothing
		Private _UsrCad_aco_W As AggregateParameter = Nothing
		Private _DataCad_aco_W As AggregateParameter = Nothing


			''' <summary>
			''' Drops the cached aggregate parameters and flushes them from the Query, so the next
			''' property read registers a fresh one.
			''' </summary>
			Public Sub AggregateClauseReset()

		_NumAudc_aco_W = Nothing
		_Empresa_aco_W = Nothing
		_Obra_aco_W = Nothing
		_UsrCad_aco_W = Nothing
		_DataCad_aco_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub
	
		Private _entity as BusinessEntity
		Private _tearOff as TearOffAggregateParameter
    End Class	

#End Region	

	''' <summary>
	''' Wraps one JoinParameter from the JoinsProxy. The conditions themselves are stored in that
	''' JoinParameter, while this class only caches references to them.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class JoinClause
	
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
		
			Public Sub AddResultColumn(ByVal ColumnName As String)
		 		' Forwards the column to the JoinParameter's list of result columns taken from the
		 		' joined table.
		 		_joinparameter.AddResultColumnFromJoinedTable(ColumnName)		
		  	End Sub

		  	Public Sub ClearResultColumn()
		 		_joinparameter.ClearResultColumnFromJoinedTable()		
		  	End Sub
			Protected Sub ClearJoinConditions()
				' Clears the stored conditions and also the cached references, so no property
				' hands back a condition that has been removed.
				_joinparameter.JoinConditions.Clear()
				_NumAudc_aco_J = Nothing
				_Empresa_aco_J = Nothing
				_Obra_aco_J = Nothing
				_UsrCad_aco_J = Nothing
				_DataCad_aco_J = Nothing
		    End Sub
		    
		    Public Function AddJoinCondition(FromJoinClause As JoinClause,
		    								 ColumnParameter As UAUADODB.Parameter,
		    								 Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		    										 
		    	Dim jc As JoinCondition
		    	Dim columnName As String
				
				' With no FromJoinClause the bare column name is used. Otherwise the name is
				' qualified with that clause's alias; for example, alias "x" and "@Obra_aco" give
				' "[x].[Obra_aco]".
				If FromJoinClause Is Nothing Then
					columnName = ColumnParameter.Name.Replace("@", "")
				Else 	
					columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + "." + "[" + ColumnParameter.Name.Replace("@", "") + "]"				
				End If
				
				
				' Conditions are keyed by the column name. Asking again for the same name returns
				' the existing condition rather than adding a second one.
				If _joinparameter.JoinConditions.ContainsKey(columnName) Then
					jc = _joinparameter.JoinConditions(columnName)
				Else	
					' Created with Nothing as the last argument, whereas the tear-off properties
					' pass "AuditoriaContabilObra" in that position.
					jc = New JoinCondition(columnName, ColumnParameter , "", Operand, false, nothing, nothing)
					_joinparameter.AddJoinCondition(jc)
				End If

		    	Return jc
		    	
		    End Function
		    
		Public ReadOnly Property NumAudc_aco() As JoinCondition 
			Get
				' This cache lives only as long as this JoinClause. Because JoinsProxy.Item
				' returns a new JoinClause on each read, the ContainsKey lookup in the tear-off is
				' what returns the same condition across reads.
				If _NumAudc_aco_J Is Nothing Then
					_NumAudc_aco_J = TearOff.NumAudc_aco
				End If
				Return _NumAudc_aco_J
			End Get
		End Property

		Public ReadOnly Property Empresa_aco() As JoinCondition 
			Get
				If _Empresa_aco_J Is Nothing Then
					_Empresa_aco_J = TearOff.Empresa_aco
				End If
				Return _Empresa_aco_J
			End Get
		End Property

		Public ReadOnly Property Obra_aco() As JoinCondition 
			Get
				If _Obra_aco_J Is Nothing Then
					_Obra_aco_J = TearOff.Obra_aco
				End If
				Return _Obra_aco_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_aco() As JoinCondition 
			Get
				If _UsrCad_aco_J Is Nothing Then
					_UsrCad_aco_J = TearOff.UsrCad_aco
				End If
				Return _UsrCad_aco_J
			End Get
		End Property

		Public ReadOnly Property DataCad_aco() As JoinCondition 
			Get
				If _DataCad_aco_J Is Nothing Then
					_DataCad_aco_J = TearOff.DataCad_aco
				End If
				Return _DataCad_aco_J
			End Get
		End Property

		Private _NumAudc_aco_J As JoinCondition = Nothing
		Private _Empresa_aco_J As JoinCondition = Nothing
		Private _Obra_aco_J As JoinCondition = Nothing
		Private _UsrCad_aco_J As JoinCondition = Nothing
		Private _DataCad_aco_J As JoinCondition = Nothing


		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		<System.Runtime.InteropServices.ComVisible(false)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
			
		Public ReadOnly Property NumAudc_aco() As JoinCondition
			Get
				Dim jc As JoinCondition
				' Keyed by the bare ColumnNames constant, so a condition already added under that
				' name is reused instead of duplicated.
				If _clause.JoinConditions.ContainsKey( ColumnNames.NumAudc_aco ) Then 
					jc = _clause.JoinConditions(ColumnNames.NumAudc_aco)
				Else
					jc = New JoinCondition(ColumnNames.NumAudc_aco, Parameters.NumAudc_aco, "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilObra")
					_clause.AddJoinCondition(jc)
				End If
			   Return jc
			End Get
		End Property

		Public ReadOnly Property Empresa_aco() As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey( ColumnNames.Empresa_aco ) Then 
					jc = _clause.JoinConditions(ColumnNames.Empresa_aco)
				Else
					jc = New JoinCondition(ColumnNames.Empresa_aco, Parameters.Empresa_aco, "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilObra")
					_clause.AddJoinCondition(jc)
				End If
			   Return jc
			End Get
		End Property

		Public ReadOnly Property Obra_aco() As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey( ColumnNames.Obra_aco ) Then 
					jc = _clause.JoinConditions(ColumnNames.Obra_aco)
				Else
					jc = New JoinCondition(ColumnNames.Obra_aco, Parameters.Obra_aco, "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilObra")
					_clause.AddJoinCondition(jc)
				End If
			   Return jc
			End Get
		End Property

		Public ReadOnly Property UsrCad_aco() As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey( ColumnNames.UsrCad_aco ) Then 
					jc = _clause.JoinConditions(ColumnNames.UsrCad_aco)
				Else
					jc = New JoinCondition(ColumnNames.UsrCad_aco, Parameters.UsrCad_aco, "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilObra")
					_clause.AddJoinCondition(jc)
				End If
			   Return jc
			End Get
		End Property

		Public ReadOnly Property DataCad_aco() As JoinCondition
			Get
				Dim jc As JoinCondition
				If _clause.JoinConditions.ContainsKey( ColumnNames.DataCad_aco ) Then 
					jc = _clause.JoinConditions(ColumnNames.DataCad_aco)
				Else
					jc = New JoinCondition(ColumnNames.DataCad_aco, Parameters.DataCad_aco, "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilObra")
					_clause.AddJoinCondition(jc)
				End If
			   Return jc
			End Get
		End Property


			
			Private _clause as JoinParameter
		End Class
		End Class

	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an alias that is not present. For a known alias it returns a new
		''' JoinClause around the same JoinParameter, so conditions added through any wrapper end up
		''' on that JoinParameter.
		''' </summary>
		Public Shadows Default ReadOnly Property Item(ByVal JoinedAlias As String) As _AuditoriaContabilObra.JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New _AuditoriaContabilObra.JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

 	End Class

End Class
