' Maps the InsumoOrcaGe table, keyed by six columns, onto a SqlClientEntity row set. Typed and
' string properties read and write the current row, LoadAll and LoadByPrimaryKey fill the set, and
' the overridden command builders hand the base class parameterized INSERT, UPDATE and DELETE
' text. Info objects come in through AddNew, Insert, Alter and Delete, which first check the three
' string key fields for Nothing, and go out through GetInfoData, which copies the current row.
' Filters, aggregates and joins are built through the Where, Aggregate and Joins properties, each
' created on first read and bound to this instance's Query; reading their per-column members
' registers parameters with that Query, so a read is itself an action. The seven column names have
' to agree across Parameters, ColumnNames, CreateParameters and the key list, because SQL text and
' lookups are built from them.
#Region "Using Directives"
Imports Talledex.UAU.DAL.DynamicQuery

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
#End Region
''' <summary>
''' Declared MustInherit, so only a derived class can be instantiated; every statement built here
''' targets the table named in QuerySource.
''' </summary>
Public MustInherit Class _InsumoOrcaGe
	Inherits SqlClientEntity

#Region "Construtores"
	''' <summary>
	''' QuerySource is set before anything else runs because LoadAll, LoadByPrimaryKey, the command
	''' builders and the where helpers all splice it into SQL text or pass it as the table name.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "InsumoOrcaGe"
	End Sub
	
	''' <summary>
	''' Adds an empty row through the base class without copying any values; the overload that takes
	''' an info object also fills the row.
	''' </summary>
	Public Overrides Sub AddNew() 
		MyBase.AddNew()

	End Sub
	''' <summary>
	''' Loads every row of the table with no filter and returns the Boolean that the base
	''' LoadFromSql gives back.
	''' </summary>
	Public Function LoadAll() As Boolean

		' The query has no parameters, so Nothing is passed in place of a list.
		Dim listaParametros As ListDictionary = Nothing
	
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros)

		
	End Function

    	''' <summary>
    	''' Arguments arrive in name order, but the list below is filled in table order (Empresa,
    	''' Obra, CodOrc, CodIns, CodUn, NumGe). Each value is stored under its own parameter
    	''' object, so the argument order matters only to callers.
    	''' </summary>
    	Public Overridable Function LoadByPrimaryKey(ByVal CodIns_insO As String, _
			ByVal CodOrc_insO As Integer, _
			ByVal CodUn_InsO As String, _
			ByVal Empresa_insO As Short, _
			ByVal NumGe_InsO As Integer, _
			ByVal Obra_insO As String) As Boolean


		Dim listaParametros As ListDictionary = New ListDictionary
		Dim w As String = ""

		
		listaParametros.Add(_InsumoOrcaGe.Parameters.Empresa_insO, Empresa_insO)
		listaParametros.Add(_InsumoOrcaGe.Parameters.Obra_insO, Obra_insO)
		listaParametros.Add(_InsumoOrcaGe.Parameters.CodOrc_insO, CodOrc_insO)
		listaParametros.Add(_InsumoOrcaGe.Parameters.CodIns_insO, CodIns_insO)
		listaParametros.Add(_InsumoOrcaGe.Parameters.CodUn_InsO, CodUn_InsO)
		listaParametros.Add(_InsumoOrcaGe.Parameters.NumGe_InsO, NumGe_InsO)
		' The text that CriaDeclaracaoParametros builds from the six parameters goes ahead of the
		' SELECT, so it has to be produced before the query text is appended to it.
		Dim sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

		' w is still empty at this point, so this appends "WHERE " with nothing after it. The key
		' condition is added later, when w is reassigned and appended on the return line.
		sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + w

		' The base class builds this condition. GetPrimaryKeyFields below is the override that
		' names the six key columns for it.
		w = MyBase.GetWherePrimaryKey()
		
		Return MyBase.LoadFromSql(sql + w, listaParametros)

		
	End Function
	''' <summary>
	''' A Static local in an instance method lives per object. Each entity therefore creates one
	''' InsumoOrcaGeColumnNames on the first call and returns that same object on later calls.
	''' </summary>
	Public Overloads Function ColumnNamesCOM() As _InsumoOrcaGe.InsumoOrcaGeColumnNames
		Static InsumoOrcaGeColumnNames As _InsumoOrcaGe.InsumoOrcaGeColumnNames
		If InsumoOrcaGeColumnNames Is Nothing Then
			InsumoOrcaGeColumnNames = New _InsumoOrcaGe.InsumoOrcaGeColumnNames
		End If
		Return InsumoOrcaGeColumnNames
    End Function

#End Region	
	
#Region "Properties" 
	''' <summary>
	''' Each typed accessor passes the matching Field slot from fields to GetField, together with a
	''' literal column name. That literal repeats the ColumnNames constant for the same column.
	''' </summary>
	Public Overridable Property Empresa_insO() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_insO,"Empresa_insO"))

		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_insO,"Empresa_insO"), Value)
		End Set
	End Property

	Public Overridable Property Obra_insO() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_insO,"Obra_insO"))

		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_insO,"Obra_insO"), Value)
		End Set
	End Property

	Public Overridable Property CodOrc_insO() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodOrc_insO,"CodOrc_insO"))

		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.CodOrc_insO,"CodOrc_insO"), Value)
		End Set
	End Property

	Public Overridable Property CodIns_insO() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodIns_insO,"CodIns_insO"))

		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodIns_insO,"CodIns_insO"), Value)
		End Set
	End Property

	Public Overridable Property CodUn_InsO() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodUn_InsO,"CodUn_InsO"))

		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodUn_InsO,"CodUn_InsO"), Value)
		End Set
	End Property

	Public Overridable Property NumGe_InsO() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumGe_InsO,"NumGe_InsO"))

		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumGe_InsO,"NumGe_InsO"), Value)
		End Set
	End Property

	''' <summary>
	''' Byte-typed to match the TinyInt parameter. It is the only column outside the primary key, so
	''' Delete, GetDeleteCommand and LoadByPrimaryKey never bind it.
	''' </summary>
	Public Overridable Property TipoControle_InsO() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoControle_InsO,"TipoControle_InsO"))

		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoControle_InsO,"TipoControle_InsO"), Value)
		End Set
	End Property


	''' <summary>
	''' The s_ properties give a string view of each column. A NULL column reads as String.Empty.
	''' Assigning String.Empty, or Nothing (VB's = treats Nothing as an empty string), stores NULL.
	''' Any other text is converted by SetShortAsString and routed through the typed setter.
	''' </summary>
	Public Overridable Property s_Empresa_insO() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_insO) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_insO,"Empresa_insO"))
			End If

		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_insO)
			Else
				Me.Empresa_insO = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Writing an empty string through this property always stores NULL, never an empty value; use
	''' the typed Obra_insO property to write text directly.
	''' </summary>
	Public Overridable Property s_Obra_insO() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obra_insO) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_insO,"Obra_insO"))
			End If

		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Obra_insO)
			Else
				Me.Obra_insO = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Example: assigning "42" stores 42 through the typed CodOrc_insO setter, and assigning ""
	''' clears the column to NULL.
	''' </summary>
	Public Overridable Property s_CodOrc_insO() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodOrc_insO) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodOrc_insO,"CodOrc_insO"))
			End If

		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodOrc_insO)
			Else
				Me.CodOrc_insO = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodIns_insO() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodIns_insO) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodIns_insO,"CodIns_insO"))
			End If

		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodIns_insO)
			Else
				Me.CodIns_insO = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodUn_InsO() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodUn_InsO) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodUn_InsO,"CodUn_InsO"))
			End If

		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodUn_InsO)
			Else
				Me.CodUn_InsO = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumGe_InsO() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumGe_InsO) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumGe_InsO,"NumGe_InsO"))
			End If

		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumGe_InsO)
			Else
				Me.NumGe_InsO = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text is parsed by SetByteAsString and then goes through the Byte setter, whose range of 0 to
	''' 255 is the same as the TinyInt column.
	''' </summary>
	Public Overridable Property s_TipoControle_InsO() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoControle_InsO) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoControle_InsO,"TipoControle_InsO"))
			End If

		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TipoControle_InsO)
			Else
				Me.TipoControle_InsO = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' One MyFields per entity. Its Field slots start as Nothing and are handed to GetField on
	''' every typed read and write.
	''' </summary>
	Private fields As New MyFields
	
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created on first read and bound to this instance, so every filter added through it goes to
    ''' this entity's Query. Later reads return the same object, including the parameters it has
    ''' cached.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
	Private _whereClause As WhereClause = Nothing

#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Follows the same lazy pattern as Where, but collects aggregate parameters on this entity's
	''' Query.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause 
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = new AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property
	
	Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Fill Methods"

#End Region

#Region "Default Command Builders"	

	''' <summary>
	''' Builds an INSERT over all seven columns using positional ? markers. The column list and the
	''' markers come from the same loop over cmd.Parameters, so their order always agrees with the
	''' order in which values are bound.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim nomeFromClausula As StringBuilder = new StringBuilder()
		Dim valoresFromClausula As StringBuilder = new StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

		' The parameter name without "@" becomes a bracketed column, and one "?" is added for each
		' parameter; for example, "@Obra_insO" yields "[Obra_insO],".
		For Each ADOparam As UAUADODB.Parameter In cmd.Parameters
			nomeFromClausula.Append("[")
			nomeFromClausula.Append(ADOparam.Name.Replace("@", ""))
			nomeFromClausula.Append("],")
			valoresFromClausula.Append("?,")
		Next
		
		' ToString(0, Length - 1) drops the trailing comma. With seven parameters this gives
		' INSERT INTO [InsumoOrcaGe] ([Empresa_insO],...,[TipoControle_InsO]) VALUES
		' (?,?,?,?,?,?,?). An empty parameter list would make the length -1 and throw, but
		' CreateParameters always appends seven.
		cmd.CommandText = [String].Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
			Me.QuerySource, _
			nomeFromClausula.ToString(0, nomeFromClausula.Length - 1), _
			valoresFromClausula.ToString(0, valoresFromClausula.Length - 1))
		Return cmd
	End Function 
	
	''' <summary>
	''' Binds all seven columns and leaves the text to the base GetSQLUpdate, so the statement can
	''' cover only the columns that CreateParameters appends.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd 
	End Function

	''' <summary>
	''' Binds only the six key columns, in table order. The text from CriaDeclaracaoParametros goes
	''' before the DELETE, and the WHERE condition comes from the base GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
      Dim query As StringBuilder = New StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
      cmd.Parameters.Append(_InsumoOrcaGe.Parameters.Empresa_insO)

      cmd.Parameters.Append(_InsumoOrcaGe.Parameters.Obra_insO)

      cmd.Parameters.Append(_InsumoOrcaGe.Parameters.CodOrc_insO)

      cmd.Parameters.Append(_InsumoOrcaGe.Parameters.CodIns_insO)

      cmd.Parameters.Append(_InsumoOrcaGe.Parameters.CodUn_InsO)

      cmd.Parameters.Append(_InsumoOrcaGe.Parameters.NumGe_InsO)

		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' += keeps the text set on the line before; a plain = would discard it.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd 

	End Function
	
	''' <summary>
	''' Appends the seven parameters in table column order. GetInsertCommand and GetUpdateCommand
	''' both build from this list, so a new column needs an entry here, as well as in Parameters and
	''' ColumnNames, before those commands include it.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

      cmd.Parameters.Append(_InsumoOrcaGe.Parameters.Empresa_insO)

      cmd.Parameters.Append(_InsumoOrcaGe.Parameters.Obra_insO)

      cmd.Parameters.Append(_InsumoOrcaGe.Parameters.CodOrc_insO)

      cmd.Parameters.Append(_InsumoOrcaGe.Parameters.CodIns_insO)

      cmd.Parameters.Append(_InsumoOrcaGe.Parameters.CodUn_InsO)

      cmd.Parameters.Append(_InsumoOrcaGe.Parameters.NumGe_InsO)

      cmd.Parameters.Append(_InsumoOrcaGe.Parameters.TipoControle_InsO)

	End Sub


#End Region

#Region "Primary Key"
	''' <summary>
	''' pk(5) gives an upper bound of 5, which is six elements at indices 0 to 5. The names are in
	''' alphabetical order, not the table order used by CreateParameters and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()  
		Dim pk(5) As String

		pk(0) = ColumnNames.CodIns_insO 
		pk(1) = ColumnNames.CodOrc_insO 
		pk(2) = ColumnNames.CodUn_InsO 
		pk(3) = ColumnNames.Empresa_insO 
		pk(4) = ColumnNames.NumGe_InsO 
		pk(5) = ColumnNames.Obra_insO 

      	Return pk
	End Function
#End Region

#Region "Position Methods"
    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward, so the
    ''' cost grows with Index. Example: with RowCount 5 and Index 2, Rewind runs and then two
    ''' MoveNext calls land on the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

		' An index at or past RowCount makes RowCount - 1 moves from the rewound position, which
		' leaves the cursor on the last row. With RowCount 3 and Index 5, two MoveNext calls
		' run.
		If Index >= Me.RowCount Then
			Me.Rewind()
			Dim ctr As Integer = 0
			For ctr = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			
			Exit Sub
		End If

		' Zero and negative indexes rewind to the first row. With no rows at all, Index 0 is
		' caught by the first branch instead, whose loop 0 To -2 runs no times and leaves only the
		' Rewind.
		If Index <= 0 Then 
			Me.Rewind()			
			Exit Sub
		End If

		Me.Rewind()
		
		Dim counter As Integer = 0
		
		For counter = 0 To Index - 1
		    Me.MoveNext()
		Next
	End Sub
#End Region

#Region "Joins Methods"
    ''' <summary>
    ''' The proxy is created once and handed to the base Query through SetJoins on that first read.
    ''' Later reads return the same proxy without registering it again.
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
    Private _joins As JoinsProxy = Nothing
#End Region

#Region "Validação"
	''' <summary>
	''' Validation entry point for AddNew, Insert and Alter. The Catch only rethrows, so the
	''' exception from ValidaDadosNotNull reaches the caller with its stack intact.
	''' </summary>
	Private Sub ValidaDados(ByVal objInsumoOrcaGeInfo As InsumoOrcaGeInfo)
		Try
            ValidaDadosNotNull(objInsumoOrcaGeInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	Private Sub ValidaDELETE(ByVal CodIns_insO As String, ByVal CodOrc_insO As Integer, ByVal CodUn_InsO As String, ByVal Empresa_insO As Short, ByVal NumGe_InsO As Integer, ByVal Obra_insO As String)
    End Sub

	''' <summary>
	''' Only Obra_insO, CodIns_insO and CodUn_InsO are checked, and only for Nothing, so an empty
	''' string passes. Missing names are collected with trailing commas; for example, Obra_insO and
	''' CodUn_InsO both Nothing gives "Obra_insO,CodUn_InsO," as the second argument of
	''' ExceptionValoresInvalidos.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objInsumoOrcaGeInfo As InsumoOrcaGeInfo)
		Dim textoExcecao As String = ""
		Try
     
                If objInsumoOrcaGeInfo.Obra_insO Is Nothing Then
                    textoExcecao = String.Concat(textoExcecao , "Obra_insO" & ",")
                End If 
                If objInsumoOrcaGeInfo.CodIns_insO Is Nothing Then
                    textoExcecao = String.Concat(textoExcecao , "CodIns_insO" & ",")
                End If 
                If objInsumoOrcaGeInfo.CodUn_InsO Is Nothing Then
                    textoExcecao = String.Concat(textoExcecao , "CodUn_InsO" & ",")
                End If 
			If textoExcecao <> "" Then
			    Throw New ExceptionValoresInvalidos("", textoExcecao)
			End If
		Catch ex As Exception
			Throw
		End Try
    End Sub
#End Region

#Region "AddNew"        
	''' <summary>
	''' When rows are loaded, FindByPrimaryKey looks for the info's key first. If the key is found,
	''' that row is current and its values are overwritten in place, so a duplicate key updates the
	''' row instead of adding one. A new row is added only when the search ends at EOF or the set is
	''' empty.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objInsumoOrcaGeInfo As InsumoOrcaGeInfo) 
    
        Try
 
            ValidaDados(objInsumoOrcaGeInfo)

            ' The search is skipped on an empty set, where no row could match.
            If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objInsumoOrcaGeInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

                ' All seven values, the key included, are written to whichever row is current
                ' after the step above.
                Me.Empresa_insO = objInsumoOrcaGeInfo.Empresa_insO
                Me.Obra_insO = objInsumoOrcaGeInfo.Obra_insO
                Me.CodOrc_insO = objInsumoOrcaGeInfo.CodOrc_insO
                Me.CodIns_insO = objInsumoOrcaGeInfo.CodIns_insO
                Me.CodUn_InsO = objInsumoOrcaGeInfo.CodUn_InsO
                Me.NumGe_InsO = objInsumoOrcaGeInfo.NumGe_InsO
                Me.TipoControle_InsO = objInsumoOrcaGeInfo.TipoControle_InsO

 
        Catch ex As Exception
            Throw
        End Try  
	End Sub
#End Region

#Region "Insert"
	''' <summary>
	''' Validation runs before the base Insert, so an info with a Nothing string key field never
	''' reaches it.
	''' </summary>
	Public Sub Insert(ByVal objInsumoOrcaGeInfo As InsumoOrcaGeInfo) 
		Try
            ValidaDados(objInsumoOrcaGeInfo)
			MyBase.Insert(objInsumoOrcaGeInfo) 
		Catch ex As Exception
			Throw
		End Try
    End Sub
#End Region

#Region "Update"
	''' <summary>
	''' Same shape as Insert, but it calls the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objInsumoOrcaGeInfo As InsumoOrcaGeInfo) 
		Try
            ValidaDados(objInsumoOrcaGeInfo)
      		MyBase.Alter(objInsumoOrcaGeInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region

#Region "Delete"
	''' <summary>
	''' Builds an info from the six key values and passes it to the other Delete. TipoControle_InsO
	''' is left unset because only the key is used to delete.
	''' </summary>
	Public Sub Delete(ByVal CodIns_insO As String, ByVal CodOrc_insO As Integer, ByVal CodUn_InsO As String, ByVal Empresa_insO As Short, ByVal NumGe_InsO As Integer, ByVal Obra_insO As String)
		Try
			ValidaDELETE(CodIns_insO, CodOrc_insO, CodUn_InsO, Empresa_insO, NumGe_InsO, Obra_insO)
          Dim objInsumoOrcaGeInfo As New InsumoOrcaGeInfo
                objInsumoOrcaGeInfo.Empresa_insO = Empresa_insO
                objInsumoOrcaGeInfo.Obra_insO = Obra_insO
                objInsumoOrcaGeInfo.CodOrc_insO = CodOrc_insO
                objInsumoOrcaGeInfo.CodIns_insO = CodIns_insO
                objInsumoOrcaGeInfo.CodUn_InsO = CodUn_InsO
                objInsumoOrcaGeInfo.NumGe_InsO = NumGe_InsO
			Me.Delete(objInsumoOrcaGeInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
     ''' <summary>
     ''' Deletes through the base class first. Then, if rows are loaded, it removes the matching row
     ''' from the in-memory set as well. Position and filter are saved before FindByPrimaryKey moves
     ''' the cursor and restored afterwards, so the caller keeps its place. If the key is not
     ''' present locally, the loaded rows are left untouched.
     ''' </summary>
     Public Sub Delete(ByVal objInsumoOrcaGeInfo As InsumoOrcaGeInfo)
        Dim objInsumoOrcaGeRepositorio As New InsumoOrcaGe
        Try
            ValidaDELETE(objInsumoOrcaGeInfo.CodIns_insO, objInsumoOrcaGeInfo.CodOrc_insO, objInsumoOrcaGeInfo.CodUn_InsO, objInsumoOrcaGeInfo.Empresa_insO, objInsumoOrcaGeInfo.NumGe_InsO, objInsumoOrcaGeInfo.Obra_insO)
            MyBase.Delete(objInsumoOrcaGeInfo)
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()

                ' The lookup uses a fresh info that carries only the six key values.
                Dim objInsumoOrcaGeInfoTMP As New InsumoOrcaGeInfo
               objInsumoOrcaGeInfoTMP.Empresa_insO = objInsumoOrcaGeInfo.Empresa_insO
               objInsumoOrcaGeInfoTMP.Obra_insO = objInsumoOrcaGeInfo.Obra_insO
               objInsumoOrcaGeInfoTMP.CodOrc_insO = objInsumoOrcaGeInfo.CodOrc_insO
               objInsumoOrcaGeInfoTMP.CodIns_insO = objInsumoOrcaGeInfo.CodIns_insO
               objInsumoOrcaGeInfoTMP.CodUn_InsO = objInsumoOrcaGeInfo.CodUn_InsO
               objInsumoOrcaGeInfoTMP.NumGe_InsO = objInsumoOrcaGeInfo.NumGe_InsO
                Me.FindByPrimaryKey(objInsumoOrcaGeInfoTMP)
                		' Delete and AcceptChanges both act only on the current row
                		' (adAffectCurrent), which the search left on the match, so no other
                		' loaded row is affected.
                		If Me.DefaultView.EOF = False Then
    			    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
    			    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
    			End If
    			Me.RestaurarPosicaoFiltro
    		    End If
    		Catch ex As Exception
    			Throw
    		End Try
    	End Sub 
#End Region

#Region "GetInfoData"
	''' <summary>
	''' Copies the current row's seven values into a new info object; it is the reverse of AddNew
	''' with an info object.
	''' </summary>
	Public Function GetInfoData() As InsumoOrcaGeInfo
		Dim objInsumoOrcaGeInfo As InsumoOrcaGeInfo = New InsumoOrcaGeInfo
        ' When EOF or BOF is set, as with no current row, the new object is returned with none of
        ' its fields copied.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
            objInsumoOrcaGeInfo.Empresa_insO = Me.Empresa_insO
            objInsumoOrcaGeInfo.Obra_insO = Me.Obra_insO
            objInsumoOrcaGeInfo.CodOrc_insO = Me.CodOrc_insO
            objInsumoOrcaGeInfo.CodIns_insO = Me.CodIns_insO
            objInsumoOrcaGeInfo.CodUn_InsO = Me.CodUn_InsO
            objInsumoOrcaGeInfo.NumGe_InsO = Me.NumGe_InsO
            objInsumoOrcaGeInfo.TipoControle_InsO = Me.TipoControle_InsO
 		End If
        Return objInsumoOrcaGeInfo
	End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read, so nothing is cached here. Each name
    ''' is the column name with "@" in front, which GetInsertCommand and AddJoinCondition strip to
    ''' recover the column. Sizes are 5 or 10 for the VarChar columns and 0 for the numeric ones.
    ''' </summary>
    <ComVisible(false)>Public class Parameters
        
        Public Shared ReadOnly Property Empresa_insO() As UAUADODB.Parameter
            Get
                ' SmallInt matches the Short type of the Empresa_insO property.
                return UAUADODBUtil.CriaADODBAParameter("@Empresa_insO", SqlDbType.SmallInt , 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_insO() As UAUADODB.Parameter
            Get
                return UAUADODBUtil.CriaADODBAParameter("@Obra_insO", SqlDbType.VarChar , 5)
            End Get
        End Property
        Public Shared ReadOnly Property CodOrc_insO() As UAUADODB.Parameter
            Get
                return UAUADODBUtil.CriaADODBAParameter("@CodOrc_insO", SqlDbType.Int , 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodIns_insO() As UAUADODB.Parameter
            Get
                return UAUADODBUtil.CriaADODBAParameter("@CodIns_insO", SqlDbType.VarChar , 10)
            End Get
        End Property
        Public Shared ReadOnly Property CodUn_InsO() As UAUADODB.Parameter
            Get
                return UAUADODBUtil.CriaADODBAParameter("@CodUn_InsO", SqlDbType.VarChar , 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumGe_InsO() As UAUADODB.Parameter
            Get
                return UAUADODBUtil.CriaADODBAParameter("@NumGe_InsO", SqlDbType.Int , 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoControle_InsO() As UAUADODB.Parameter
            Get
                return UAUADODBUtil.CriaADODBAParameter("@TipoControle_InsO", SqlDbType.TinyInt , 0)
            End Get
        End Property
    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Column names shared by the primary key list, the null checks in the s_ properties, and the
    ''' where, aggregate and join helpers. Each constant's value is the same as its own name.
    ''' </summary>
    <ComVisible(false)>Public class ColumnNames
        
        Public Const Empresa_insO As String = "Empresa_insO"
        Public Const Obra_insO As String = "Obra_insO"
        Public Const CodOrc_insO As String = "CodOrc_insO"
        Public Const CodIns_insO As String = "CodIns_insO"
        Public Const CodUn_InsO As String = "CodUn_InsO"
        Public Const NumGe_InsO As String = "NumGe_InsO"
        Public Const TipoControle_InsO As String = "TipoControle_InsO"
    End Class
#End Region	
    
#Region "InsumoOrcaGeColumnNames Class COM"
''' <summary>
''' ComClass exposes these read-only properties to COM clients, which cannot reach the Const members
''' of ColumnNames; each property returns the matching constant.
''' </summary>
<ComClass()> _
Public Class InsumoOrcaGeColumnNames
 	
 	Public ReadOnly Property Empresa_insO() As String
		Get
			Return ColumnNames.Empresa_insO
		End Get
	End Property
 	
 	Public ReadOnly Property Obra_insO() As String
		Get
			Return ColumnNames.Obra_insO
		End Get
	End Property
 	
 	Public ReadOnly Property CodOrc_insO() As String
		Get
			Return ColumnNames.CodOrc_insO
		End Get
	End Property
 	
 	Public ReadOnly Property CodIns_insO() As String
		Get
			Return ColumnNames.CodIns_insO
		End Get
	End Property
 	
 	Public ReadOnly Property CodUn_InsO() As String
		Get
			Return ColumnNames.CodUn_InsO
		End Get
	End Property
 	
 	Public ReadOnly Property NumGe_InsO() As String
		Get
			Return ColumnNames.NumGe_InsO
		End Get
	End Property
 	
 	Public ReadOnly Property TipoControle_InsO() As String
		Get
			Return ColumnNames.TipoControle_InsO
		End Get
	End Property
End Class
#End Region

#Region "MyFields Class Private"
    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Every slot is Nothing until something assigns it,
    ''' and the typed properties pass these slots to GetField.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_insO() As UAUADODB.Field
            Get
                Return _Empresa_insO
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Empresa_insO = Value
            End Set
        End Property
        Public Property Obra_insO() As UAUADODB.Field
            Get
                Return _Obra_insO
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Obra_insO = Value
            End Set
        End Property
        Public Property CodOrc_insO() As UAUADODB.Field
            Get
                Return _CodOrc_insO
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodOrc_insO = Value
            End Set
        End Property
        Public Property CodIns_insO() As UAUADODB.Field
            Get
                Return _CodIns_insO
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodIns_insO = Value
            End Set
        End Property
        Public Property CodUn_InsO() As UAUADODB.Field
            Get
                Return _CodUn_InsO
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodUn_InsO = Value
            End Set
        End Property
        Public Property NumGe_InsO() As UAUADODB.Field
            Get
                Return _NumGe_InsO
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumGe_InsO = Value
            End Set
        End Property
        Public Property TipoControle_InsO() As UAUADODB.Field
            Get
                Return _TipoControle_InsO
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoControle_InsO = Value
            End Set
        End Property
        Private _Empresa_insO As UAUADODB.Field
        Private _Obra_insO As UAUADODB.Field
        Private _CodOrc_insO As UAUADODB.Field
        Private _CodIns_insO As UAUADODB.Field
        Private _CodUn_InsO As UAUADODB.Field
        Private _NumGe_InsO As UAUADODB.Field
        Private _TipoControle_InsO As UAUADODB.Field
    End Class
#End Region	

#Region "WhereClause Class Private"
    ''' <summary>
    ''' Filter builder bound to one entity. Its per-column properties cache the first WhereParameter
    ''' they obtain, while the TearOff properties create and register a new one on every read.
    ''' </summary>
    <ComVisible(false)>Public class WhereClause
    
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Created once per WhereClause and shared by all the cached column properties below.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property
        #Region "TearOff's"
		<ComVisible(false)>Public class TearOffWhereParameter
              Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
              End Sub
              	
		
			''' <summary>
			''' Reading this property has an effect: each read adds a new equality condition on
			''' Empresa_insO to the entity's Query, under the entity's QuerySource. Reading it twice
			''' adds two conditions.
			''' </summary>
			Public ReadOnly Property Empresa_insO() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_insO, Parameters.Empresa_insO, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_insO() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_insO, Parameters.Obra_insO, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodOrc_insO() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodOrc_insO, Parameters.CodOrc_insO, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIns_insO() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_insO, Parameters.CodIns_insO, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodUn_InsO() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodUn_InsO, Parameters.CodUn_InsO, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumGe_InsO() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumGe_InsO, Parameters.NumGe_InsO, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoControle_InsO() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoControle_InsO, Parameters.TipoControle_InsO, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first parameter from TearOff, so repeated reads return the same registered
		''' condition. To add a second condition on the same column, read TearOff directly.
		''' </summary>
		Public ReadOnly Property Empresa_insO() As WhereParameter 
			Get
				If _Empresa_insO_W Is Nothing Then
					_Empresa_insO_W = TearOff.Empresa_insO
				End If
				Return _Empresa_insO_W
			End Get
		End Property

		Public ReadOnly Property Obra_insO() As WhereParameter 
			Get
				If _Obra_insO_W Is Nothing Then
					_Obra_insO_W = TearOff.Obra_insO
				End If
				Return _Obra_insO_W
			End Get
		End Property

		Public ReadOnly Property CodOrc_insO() As WhereParameter 
			Get
				If _CodOrc_insO_W Is Nothing Then
					_CodOrc_insO_W = TearOff.CodOrc_insO
				End If
				Return _CodOrc_insO_W
			End Get
		End Property

		Public ReadOnly Property CodIns_insO() As WhereParameter 
			Get
				If _CodIns_insO_W Is Nothing Then
					_CodIns_insO_W = TearOff.CodIns_insO
				End If
				Return _CodIns_insO_W
			End Get
		End Property

		Public ReadOnly Property CodUn_InsO() As WhereParameter 
			Get
				If _CodUn_InsO_W Is Nothing Then
					_CodUn_InsO_W = TearOff.CodUn_InsO
				End If
				Return _CodUn_InsO_W
			End Get
		End Property

		Public ReadOnly Property NumGe_InsO() As WhereParameter 
			Get
				If _NumGe_InsO_W Is Nothing Then
					_NumGe_InsO_W = TearOff.NumGe_InsO
				End If
				Return _NumGe_InsO_W
			End Get
		End Property

		Public ReadOnly Property TipoControle_InsO() As WhereParameter 
			Get
				If _TipoControle_InsO_W Is Nothing Then
					_TipoControle_InsO_W = TearOff.TipoControle_InsO
				End If
				Return _TipoControle_InsO_W
			End Get
		End Property

		Private _Empresa_insO_W As WhereParameter = Nothing
		Private _Obra_insO_W As WhereParameter = Nothing
		Private _CodOrc_insO_W As WhereParameter = Nothing
		Private _CodIns_insO_W As WhereParameter = Nothing
		Private _CodUn_InsO_W As WhereParameter = Nothing
		Private _NumGe_InsO_W As WhereParameter = Nothing
		Private _TipoControle_InsO_W As WhereParameter = Nothing

      ''' <summary>
      ''' Clears the cached parameters and flushes the Query's where parameters, so the next read of
      ''' any column property registers a fresh condition. Clearing only the cache would leave old
      ''' conditions in the Query, and flushing only the Query would leave cached objects that are
      ''' no longer registered.
      ''' </summary>
      Public Sub WhereClauseReset()

		_Empresa_insO_W = Nothing
		_Obra_insO_W = Nothing
		_CodOrc_insO_W = Nothing
		_CodIns_insO_W = Nothing
		_CodUn_InsO_W = Nothing
		_NumGe_InsO_W = Nothing
		_TipoControle_InsO_W = Nothing
          Me._entity.Query.FlushWhereParameters()

      End Sub
    
        Private _entity As BusinessEntity
		private _tearOff As TearOffWhereParameter
    End Class

	''' <summary>
	''' Same design as WhereClause, but for aggregates: each TearOff read adds a new
	''' AggregateParameter to the Query, and the column properties cache the first one.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause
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
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			''' <summary>
			''' Unlike the where parameters, no operand is given. Each read adds a parameter for
			''' Empresa_insO through AddAggregateParameter.
			''' </summary>
			Public ReadOnly Property Empresa_insO() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_insO, Parameters.Empresa_insO)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_insO() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_insO, Parameters.Obra_insO)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodOrc_insO() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodOrc_insO, Parameters.CodOrc_insO)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIns_insO() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_insO, Parameters.CodIns_insO)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodUn_InsO() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodUn_InsO, Parameters.CodUn_InsO)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumGe_InsO() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumGe_InsO, Parameters.NumGe_InsO)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoControle_InsO() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoControle_InsO, Parameters.TipoControle_InsO)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause as AggregateClause
		End Class
	#End Region	

		''' <summary>
		''' Stays cached for the life of this AggregateClause, or until AggregateClauseReset runs.
		''' </summary>
		Public ReadOnly Property Empresa_insO() As AggregateParameter 
			Get
				If _Empresa_insO_W Is Nothing Then
					_Empresa_insO_W = TearOff.Empresa_insO
				End If
				Return _Empresa_insO_W
			End Get
		End Property

		Public ReadOnly Property Obra_insO() As AggregateParameter 
			Get
				If _Obra_insO_W Is Nothing Then
					_Obra_insO_W = TearOff.Obra_insO
				End If
				Return _Obra_insO_W
			End Get
		End Property

		Public ReadOnly Property CodOrc_insO() As AggregateParameter 
			Get
				If _CodOrc_insO_W Is Nothing Then
					_CodOrc_insO_W = TearOff.CodOrc_insO
				End If
				Return _CodOrc_insO_W
			End Get
		End Property

		Public ReadOnly Property CodIns_insO() As AggregateParameter 
			Get
				If _CodIns_insO_W Is Nothing Then
					_CodIns_insO_W = TearOff.CodIns_insO
				End If
				Return _CodIns_insO_W
			End Get
		End Property

		Public ReadOnly Property CodUn_InsO() As AggregateParameter 
			Get
				If _CodUn_InsO_W Is Nothing Then
					_CodUn_InsO_W = TearOff.CodUn_InsO
				End If
				Return _CodUn_InsO_W
			End Get
		End Property

		Public ReadOnly Property NumGe_InsO() As AggregateParameter 
			Get
				If _NumGe_InsO_W Is Nothing Then
					_NumGe_InsO_W = TearOff.NumGe_InsO
				End If
				Return _NumGe_InsO_W
			End Get
		End Property

		Public ReadOnly Property TipoControle_InsO() As AggregateParameter 
			Get
				If _TipoControle_InsO_W Is Nothing Then
					_TipoControle_InsO_W = TearOff.TipoControle_InsO
				End If
				Return _TipoControle_InsO_W
			End Get
		End Property

		Private _Empresa_insO_W As AggregateParameter = Nothing
		Private _Obra_insO_W As AggregateParameter = Nothing
		Private _CodOrc_insO_W As AggregateParameter = Nothing
		Private _CodIns_insO_W As AggregateParameter = Nothing
		Private _CodUn_InsO_W As AggregateParameter = Nothing
		Private _NumGe_InsO_W As AggregateParameter = Nothing
		Private _TipoControle_InsO_W As AggregateParameter = Nothing

		''' <summary>
		''' Mirrors WhereClauseReset: drops every cached aggregate parameter and flushes the
		''' aggregate parameters from the Query, so the two stay in step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_insO_W = Nothing
		_Obra_insO_W = Nothing
		_CodOrc_insO_W = Nothing
		_CodIns_insO_W = Nothing
		_CodUn_InsO_W = Nothing
		_NumGe_InsO_W = Nothing
		_TipoControle_InsO_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		private _tearOff As TearOffAggregateParameter
	End Class

#End Region	

#Region "JoinClause Class Private"
    ''' <summary>
    ''' Wraps one JoinParameter taken from JoinsProxy. The conditions and result columns live in
    ''' that JoinParameter; this wrapper only caches references to them.
    ''' </summary>
    <ComVisible(false)>Public class JoinClause
    
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
        ''' <summary>
        ''' Created once per JoinClause and works on the same JoinParameter as the clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
          Get
            If _tearOff Is Nothing Then
                _tearOff = new TearOffJoinParameter(Me._joinparameter)
            End If

            Return _tearOff
          End Get
        End Property
		
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears both the JoinParameter's condition dictionary and the cached conditions. Clearing
		''' only one would leave the column properties returning conditions that are no longer in
		''' the dictionary, or leave the dictionary holding conditions the cache no longer tracks.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_insO_J = Nothing
			Me._Obra_insO_J = Nothing
			Me._CodOrc_insO_J = Nothing
			Me._CodIns_insO_J = Nothing
			Me._CodUn_InsO_J = Nothing
			Me._NumGe_InsO_J = Nothing
			Me._TipoControle_InsO_J = Nothing
		End Sub

		
		Public Function AddJoinCondition (ByVal FromJoinClause As JoinClause,ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim join As JoinCondition
			Dim internalColumnName As String 
			
			If FromJoinClause Is Nothing Then
				internalColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				internalColumnName = "[" +  FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(internalColumnName) Then
				Return Me._joinparameter.JoinConditions.Item(internalColumnName)
			End If

			' Unlike the TearOff conditions, the last argument here is Nothing rather than the
			' table name InsumoOrcaGe.
			join = New JoinCondition(internalColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)

			Me._joinparameter.AddJoinCondition(join)
			Return join
		End Function
		
        #Region "TearOff's"
			''' <summary>
			''' Builds join conditions on this table's columns, keyed by bare column name in the
			''' JoinParameter's dictionary. AddJoinCondition with a Nothing FromJoinClause uses the
			''' same bare key when the parameter's name is "@" plus the column, so both routes
			''' return one shared entry for a column rather than adding two.
			''' </summary>
			<ComVisible(False)> Public Class TearOffJoinParameter
			
				Public Sub New(ByVal clause As JoinParameter)
					Me._clause = clause
				End Sub
		
		
			''' <summary>
			''' Returns the condition already stored under Empresa_insO if there is one. Otherwise
			''' it creates an equality condition tagged with InsumoOrcaGe and stores it.
			''' </summary>
			Public ReadOnly Property Empresa_insO() As JoinCondition
				Get
					Dim col As String = ColumnNames.Empresa_insO
					Dim join As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(col) Then
						Return Me._clause.JoinConditions.Item(col)
					End If

					join = New JoinCondition(ColumnNames.Empresa_insO, Parameters.Empresa_insO, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoOrcaGe")
					Me._clause.AddJoinCondition(join)
					Return join
				End Get
			End Property

			Public ReadOnly Property Obra_insO() As JoinCondition
				Get
					Dim col As String = ColumnNames.Obra_insO
					Dim join As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(col) Then
						Return Me._clause.JoinConditions.Item(col)
					End If

					join = New JoinCondition(ColumnNames.Obra_insO, Parameters.Obra_insO, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoOrcaGe")
					Me._clause.AddJoinCondition(join)
					Return join
				End Get
			End Property

			Public ReadOnly Property CodOrc_insO() As JoinCondition
				Get
					Dim col As String = ColumnNames.CodOrc_insO
					Dim join As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(col) Then
						Return Me._clause.JoinConditions.Item(col)
					End If

					join = New JoinCondition(ColumnNames.CodOrc_insO, Parameters.CodOrc_insO, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoOrcaGe")
					Me._clause.AddJoinCondition(join)
					Return join
				End Get
			End Property

			Public ReadOnly Property CodIns_insO() As JoinCondition
				Get
					Dim col As String = ColumnNames.CodIns_insO
					Dim join As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(col) Then
						Return Me._clause.JoinConditions.Item(col)
					End If

					join = New JoinCondition(ColumnNames.CodIns_insO, Parameters.CodIns_insO, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoOrcaGe")
					Me._clause.AddJoinCondition(join)
					Return join
				End Get
			End Property

			Public ReadOnly Property CodUn_InsO() As JoinCondition
				Get
					Dim col As String = ColumnNames.CodUn_InsO
					Dim join As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(col) Then
						Return Me._clause.JoinConditions.Item(col)
					End If

					join = New JoinCondition(ColumnNames.CodUn_InsO, Parameters.CodUn_InsO, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoOrcaGe")
					Me._clause.AddJoinCondition(join)
					Return join
				End Get
			End Property

			Public ReadOnly Property NumGe_InsO() As JoinCondition
				Get
					Dim col As String = ColumnNames.NumGe_InsO
					Dim join As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(col) Then
						Return Me._clause.JoinConditions.Item(col)
					End If

					join = New JoinCondition(ColumnNames.NumGe_InsO, Parameters.NumGe_InsO, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoOrcaGe")
					Me._clause.AddJoinCondition(join)
					Return join
				End Get
			End Property

			Public ReadOnly Property TipoControle_InsO() As JoinCondition
				Get
					Dim col As String = ColumnNames.TipoControle_InsO
					Dim join As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(col) Then
						Return Me._clause.JoinConditions.Item(col)
					End If

					join = New JoinCondition(ColumnNames.TipoControle_InsO, Parameters.TipoControle_InsO, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoOrcaGe")
					Me._clause.AddJoinCondition(join)
					Return join
				End Get
			End Property


			Private _clause as JoinParameter
			End Class
		#End Region	

		''' <summary>
		''' Cached per JoinClause. JoinsProxy.Item wraps a new JoinClause on every lookup, so this
		''' cache does not outlive that wrapper; even so, the TearOff lookup finds the stored
		''' condition and the same one comes back.
		''' </summary>
		Public ReadOnly Property Empresa_insO() As JoinCondition 
			Get
				If _Empresa_insO_J Is Nothing Then
					_Empresa_insO_J = TearOff.Empresa_insO
				End If
				Return _Empresa_insO_J
			End Get
		End Property

		Public ReadOnly Property Obra_insO() As JoinCondition 
			Get
				If _Obra_insO_J Is Nothing Then
					_Obra_insO_J = TearOff.Obra_insO
				End If
				Return _Obra_insO_J
			End Get
		End Property

		Public ReadOnly Property CodOrc_insO() As JoinCondition 
			Get
				If _CodOrc_insO_J Is Nothing Then
					_CodOrc_insO_J = TearOff.CodOrc_insO
				End If
				Return _CodOrc_insO_J
			End Get
		End Property

		Public ReadOnly Property CodIns_insO() As JoinCondition 
			Get
				If _CodIns_insO_J Is Nothing Then
					_CodIns_insO_J = TearOff.CodIns_insO
				End If
				Return _CodIns_insO_J
			End Get
		End Property

		Public ReadOnly Property CodUn_InsO() As JoinCondition 
			Get
				If _CodUn_InsO_J Is Nothing Then
					_CodUn_InsO_J = TearOff.CodUn_InsO
				End If
				Return _CodUn_InsO_J
			End Get
		End Property

		Public ReadOnly Property NumGe_InsO() As JoinCondition 
			Get
				If _NumGe_InsO_J Is Nothing Then
					_NumGe_InsO_J = TearOff.NumGe_InsO
				End If
				Return _NumGe_InsO_J
			End Get
		End Property

		Public ReadOnly Property TipoControle_InsO() As JoinCondition 
			Get
				If _TipoControle_InsO_J Is Nothing Then
					_TipoControle_InsO_J = TearOff.TipoControle_InsO
				End If
				Return _TipoControle_InsO_J
			End Get
		End Property

		Private _Empresa_insO_J As JoinCondition = Nothing
		Private _Obra_insO_J As JoinCondition = Nothing
		Private _CodOrc_insO_J As JoinCondition = Nothing
		Private _CodIns_insO_J As JoinCondition = Nothing
		Private _CodUn_InsO_J As JoinCondition = Nothing
		Private _NumGe_InsO_J As JoinCondition = Nothing
		Private _TipoControle_InsO_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        
        Private _tearOff As TearOffJoinParameter

    End Class
#End Region	
    
#Region "JoinsProxy Class"
    ''' <summary>
    ''' Inherits its list of join parameters, looked up by alias, from ListJoinsParameter, and adds
    ''' only the typed indexer.
    ''' </summary>
    <ComVisible(false)>Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Sub New() 
            MyBase.New
        End Sub

        ''' <summary>
        ''' Returns a new JoinClause around the stored JoinParameter on every call, or Nothing for
        ''' an alias not in the list, so callers need to check for Nothing before using the result.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				
				Return Nothing
			End Get
		End Property 	
    End Class
#End Region	

End Class
