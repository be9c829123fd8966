' Maps the Prorrogacoes table onto a SqlClientEntity: typed and string-typed properties read and
' write the current row, and the load, insert, update and delete commands are all built from the
' one Parameters set, so column names, SQL types and sizes come from a single place. AddNew,
' Insert and Alter run the ValidaDados checks on a ProrrogacoesInfo before handing the work to the
' base class. The Delete overloads also remove the matching row from the rows already loaded.
' Where, Aggregate and Joins are created on first use and register with the base Query, which
' keeps their conditions until the matching Reset methods flush them. The four key columns
' Empresa_pror, Chave_ProR, TipoPror_ProR and NumProrrog_ProR identify a row in the key-based
' loads, deletes and finds.
Imports System
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' MustInherit, so instances come from a derived type; the Delete overload that takes an info
''' object refers to one such type, Prorrogacoes, by name.
''' </summary>
Public MustInherit Class _Prorrogacoes
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Tipagem Forte da Coleção"

	''' <summary>
	''' One cached Field slot per column; every typed property passes its slot to GetField together
	''' with the column name.
	''' </summary>
	Private fields As New MyFields
	''' <summary>
	''' Created on the first read of Where and then reused, so conditions added through it keep
	''' piling up on the same Query until WhereClauseReset runs.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on the first read of Aggregate and reused afterwards, in the same way as the where
	''' clause.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created and handed to Query.SetJoins on the first read of Joins, so the registration happens
	''' once per entity.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
Public Sub New() 
		' QuerySource supplies the table name for every SQL string built below and for the where
		' parameters; the INSERT, DELETE and key SELECT wrap it in brackets.
		Me.QuerySource = "Prorrogacoes"
End Sub

Public Overrides Sub AddNew()
		MyBase.AddNew()
End Sub
''' <summary>
''' Loads every row with no filter; here the table name is concatenated without brackets, unlike the
''' key load and the insert and delete commands.
''' </summary>
Public Function LoadAll() As Boolean

	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

End Function

''' <summary>
''' Loads the row with the given composite key. The same dictionary is passed to
''' CriaDeclaracaoParametros, whose string starts the command, and to LoadFromSql along with the
''' finished text.
''' </summary>
Public Overridable Function LoadByPrimaryKey(ByVal Chave_ProR As String, ByVal Empresa_pror As Int16, ByVal NumProrrog_ProR As Int16, ByVal TipoPror_ProR As Byte) As Boolean

	Dim parameters As ListDictionary = New ListDictionary
	Dim wherePrimary As String = ""
	' The keys go in Empresa, Chave, Tipo, Num order, the same order in which GetDeleteCommand
	' appends its key parameters.
	parameters.Add(_Prorrogacoes.Parameters.Empresa_pror, Empresa_pror)
	parameters.Add(_Prorrogacoes.Parameters.Chave_ProR, Chave_ProR)
	parameters.Add(_Prorrogacoes.Parameters.TipoPror_ProR, TipoPror_ProR)
	parameters.Add(_Prorrogacoes.Parameters.NumProrrog_ProR, NumProrrog_ProR)

	Dim _cmd As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

	' wherePrimary is still empty here, so this appends only the SELECT prefix ending in WHERE;
	' the key condition returned by GetWherePrimaryKey on the next line is appended in the
	' LoadFromSql call.
	_cmd &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimary
	wherePrimary = MyBase.GetWherePrimaryKey()

	Return MyBase.LoadFromSql(_cmd & wherePrimary, parameters)

End Function

#End Region	

#Region "Tipagem Forte da Coleção - ColumnNames Files"

	''' <summary>
	''' The Static local keeps one ProrrogacoesColumnNames per entity instance between calls, so the
	''' object is created on the first call only.
	''' </summary>
	Public Function ColumnNamesCOM() As ProrrogacoesColumnNames
		
		Static amg As ProrrogacoesColumnNames
		
		If amg Is Nothing Then 
			amg = New ProrrogacoesColumnNames
		End If
		
		Return amg
		
	End Function

#End Region

#Region "Propriedades da Coluna - Tipada"

	''' <summary>
	''' Typed properties read and write the current row through the base Get and Set helpers; these
	''' do not test for null themselves, while the s_ properties below check IsColumnNull first.
	''' </summary>
	Public Overridable Property Empresa_pror() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_pror, ColumnNames.Empresa_pror))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_pror, ColumnNames.Empresa_pror), Value)
		End Set
	End Property
	
	Public Overridable Property Chave_ProR() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Chave_ProR, ColumnNames.Chave_ProR))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Chave_ProR, ColumnNames.Chave_ProR), Value)
		End Set
	End Property
	
	''' <summary>
	''' Byte, so a set value is limited to 0 to 255, matching the TinyInt parameter declared for
	''' this column.
	''' </summary>
	Public Overridable Property TipoPror_ProR() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoPror_ProR, ColumnNames.TipoPror_ProR))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoPror_ProR, ColumnNames.TipoPror_ProR), Value)
		End Set
	End Property
	
	Public Overridable Property NumProrrog_ProR() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.NumProrrog_ProR, ColumnNames.NumProrrog_ProR))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.NumProrrog_ProR, ColumnNames.NumProrrog_ProR), Value)
		End Set
	End Property
	
	Public Overridable Property Data_ProR() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Data_ProR, ColumnNames.Data_ProR))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.Data_ProR, ColumnNames.Data_ProR), Value)
		End Set
	End Property
	
	''' <summary>
	''' Parameters declares this column as VarChar with size 8, against size 50 for Chave_ProR.
	''' </summary>
	Public Overridable Property Usuario_ProR() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Usuario_ProR, ColumnNames.Usuario_ProR))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Usuario_ProR, ColumnNames.Usuario_ProR), Value)
		End Set
	End Property
	

#End Region

#Region "Propriedades da Coluna - Não Tipada"

	''' <summary>
	''' String-typed variants: the getter returns String.Empty for a null column and otherwise the
	''' base conversion to text; the setter stores null for an empty string, and because
	''' String.Empty = Nothing is True in VB, assigning Nothing also nulls the column. Any other
	''' text is converted by the matching SetXAsString helper and written through the typed
	''' property.
	''' </summary>
	Public Overridable Property s_Empresa_pror() As String
		Get
			If MyBase.IsColumnNull(Prorrogacoes.ColumnNames.Empresa_pror) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_pror, ColumnNames.Empresa_pror))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_pror)
			Else
				Me.Empresa_pror = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' For this string column an empty value does not round-trip: the getter returns String.Empty
	''' for null, and writing String.Empty stores null instead of an empty string.
	''' </summary>
	Public Overridable Property s_Chave_ProR() As String
		Get
			If MyBase.IsColumnNull(Prorrogacoes.ColumnNames.Chave_ProR) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Chave_ProR, ColumnNames.Chave_ProR))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Chave_ProR)
			Else
				Me.Chave_ProR = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_TipoPror_ProR() As String
		Get
			If MyBase.IsColumnNull(Prorrogacoes.ColumnNames.TipoPror_ProR) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoPror_ProR, ColumnNames.TipoPror_ProR))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.TipoPror_ProR)
			Else
				Me.TipoPror_ProR = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_NumProrrog_ProR() As String
		Get
			If MyBase.IsColumnNull(Prorrogacoes.ColumnNames.NumProrrog_ProR) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumProrrog_ProR, ColumnNames.NumProrrog_ProR))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumProrrog_ProR)
			Else
				Me.NumProrrog_ProR = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Date text is formatted by GetDateTimeAsString and parsed by SetDateTimeAsString, so the
	''' accepted format is whatever those base helpers use.
	''' </summary>
	Public Overridable Property s_Data_ProR() As String
		Get
			If MyBase.IsColumnNull(Prorrogacoes.ColumnNames.Data_ProR) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Data_ProR, ColumnNames.Data_ProR))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Data_ProR)
			Else
				Me.Data_ProR = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Usuario_ProR() As String
		Get
			If MyBase.IsColumnNull(Prorrogacoes.ColumnNames.Usuario_ProR) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Usuario_ProR, ColumnNames.Usuario_ProR))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Usuario_ProR)
			Else
				Me.Usuario_ProR = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	

#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' The first read creates the WhereClause bound to this entity; later reads return that same
    ''' object, so its cached per-column parameters persist between reads.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
	
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
	
	''' <summary>
	''' Builds INSERT from the parameters appended by CreateParameters: each name without its @
	''' becomes a bracketed column and gets a positional ? placeholder, and since both lists come
	''' from the same loop their orders match. With all six the text is INSERT INTO [Prorrogacoes]
	''' ([Empresa_pror],[Chave_ProR],[TipoPror_ProR],[NumProrrog_ProR],[Data_ProR],[Usuario_ProR])
	''' VALUES (?,?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim columnNames As New StringBuilder
		Dim values As New StringBuilder

		Dim cmd As UAUADODB.Command = New CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		
		Dim p As UAUADODB.Parameter

		For Each p In cmd.Parameters
			columnNames.Append("[")
			columnNames.Append(p.Name.Replace("@", ""))
			columnNames.Append("],")
			values.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma, which needs at least one parameter; an
		' empty builder would give a length of -1 and make ToString throw.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columnNames.ToString(0, columnNames.Length - 1), values.ToString(0, values.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Binds all six parameters and leaves the SET and WHERE text to GetSQLUpdate, which receives
	''' that same parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New CommandClass

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function

	''' <summary>
	''' Binds only the four key parameters. The text is the declaration prefix from
	''' CriaDeclaracaoParametros, then DELETE FROM [Prorrogacoes] WHERE, then the key condition from
	''' GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sbAux As New StringBuilder

		Dim cmd As UAUADODB.Command = New CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_Prorrogacoes.Parameters.Empresa_pror)
		cmd.Parameters.Append(_Prorrogacoes.Parameters.Chave_ProR)
		cmd.Parameters.Append(_Prorrogacoes.Parameters.TipoPror_ProR)
		cmd.Parameters.Append(_Prorrogacoes.Parameters.NumProrrog_ProR)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd

	End Function
	
	''' <summary>
	''' The order here fixes the INSERT column list and placeholder order, and it is also the
	''' collection that GetSQLUpdate receives; a new column needs its Parameter both here and in the
	''' Parameters class.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_Prorrogacoes.Parameters.Empresa_pror)
		cmd.Parameters.Append(_Prorrogacoes.Parameters.Chave_ProR)
		cmd.Parameters.Append(_Prorrogacoes.Parameters.TipoPror_ProR)
		cmd.Parameters.Append(_Prorrogacoes.Parameters.NumProrrog_ProR)
		cmd.Parameters.Append(_Prorrogacoes.Parameters.Data_ProR)
		cmd.Parameters.Append(_Prorrogacoes.Parameters.Usuario_ProR)

	End Sub
	
	#Region "Where Clause"
    ''' <summary>
    ''' The four key columns, the same four bound by GetDeleteCommand and LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
            Return New String() {"Chave_ProR", "Empresa_pror", "NumProrrog_ProR", "TipoPror_ProR"}
    End Function
    
    #End Region	
	
    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and then stepping forward, so a call makes
    ''' up to Index moves. Index 3 rewinds and calls MoveNext for counter 0 to 2, three times,
    ''' landing on the fourth row; a zero or negative Index stays on the first row. With no rows,
    ''' Index 0 takes the first branch, whose loop from 0 to -2 never runs.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim _FinalIndex As Integer = 0

        ' Index at or beyond RowCount rewinds and then steps RowCount - 1 times, which leaves
        ' the cursor on the last row.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            _FinalIndex = MyBase.RowCount - 2
            For counter As Integer = 0 To _FinalIndex
                MyBase.MoveNext()
            Next
            Exit Sub
        End If

        If Index <= 0 Then
            MyBase.Rewind()
            Exit Sub
        End If

        MyBase.Rewind()
        _FinalIndex = Index - 1
        For counter As Integer = 0 To _FinalIndex
            MyBase.MoveNext()
        Next

    End Sub

    ''' <summary>
    ''' Creates the JoinsProxy once and hands it to Query.SetJoins, so join clauses reached through
    ''' its indexer belong to the query the base class builds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Runs the null checks and rethrows any exception unchanged, so callers get the
    ''' ExceptionValoresInvalidos itself with its original stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objProrrogacoesInfo As ProrrogacoesInfo)
        Try
            ValidaDadosNotNull(objProrrogacoesInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Chave_ProR As String, ByVal Empresa_pror As Int16, ByVal NumProrrog_ProR As Int16, ByVal TipoPror_ProR As Byte)
    End Sub

    ''' <summary>
    ''' Gathers the names of required fields that are Nothing into a comma-terminated list and
    ''' throws once if the list is not empty. Only Chave_ProR is tested, so a missing key produces
    ''' the list Chave_ProR, passed as the second argument with an empty first one.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objProrrogacoesInfo As ProrrogacoesInfo)
        Dim camposInvalidos As String = ""
        Try
            If objProrrogacoesInfo.Chave_ProR Is Nothing Then
                camposInvalidos &= "Chave_ProR,"
            End If
            If camposInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", camposInvalidos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds or overwrites a row in the loaded set. With rows loaded, FindByPrimaryKey searches for
    ''' the key; if the view ends at EOF no row matched and a new one is added, otherwise the row
    ''' found is written over in place. With no rows loaded it always adds.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objProrrogacoesInfo As ProrrogacoesInfo)
        Try
            ValidaDados(objProrrogacoesInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objProrrogacoesInfo)
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The key columns are copied every time, while the two optional columns copy a null as
            ' a null instead of reading a value from the info object.
            Me.Empresa_pror = objProrrogacoesInfo.Empresa_pror
            Me.Chave_ProR = objProrrogacoesInfo.Chave_ProR
            Me.TipoPror_ProR = objProrrogacoesInfo.TipoPror_ProR
            Me.NumProrrog_ProR = objProrrogacoesInfo.NumProrrog_ProR
            If objProrrogacoesInfo.IsColumnNull(objProrrogacoesInfo.ColumnNames().Data_ProR) Then
                MyBase.SetColumnNull(objProrrogacoesInfo.ColumnNames().Data_ProR)
            Else
                Me.Data_ProR = objProrrogacoesInfo.Data_ProR
            End If
            If objProrrogacoesInfo.IsColumnNull(objProrrogacoesInfo.ColumnNames().Usuario_ProR) Then
                MyBase.SetColumnNull(objProrrogacoesInfo.ColumnNames().Usuario_ProR)
            Else
                Me.Usuario_ProR = objProrrogacoesInfo.Usuario_ProR
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation comes first, so a missing Chave_ProR raises ExceptionValoresInvalidos before the
    ''' base Insert runs.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objProrrogacoesInfo As ProrrogacoesInfo)
        Try
            ValidaDados(objProrrogacoesInfo)
            MyBase.Insert(objProrrogacoesInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: a missing Chave_ProR stops the call before the base Alter runs.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objProrrogacoesInfo As ProrrogacoesInfo)
        Try
            ValidaDados(objProrrogacoesInfo)
            MyBase.Alter(objProrrogacoesInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the four key values in a new ProrrogacoesInfo and delegates to the info overload, so
    ''' both overloads share one path; the non-key fields of that info keep their defaults.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Chave_ProR As String, ByVal Empresa_pror As Int16, ByVal NumProrrog_ProR As Int16, ByVal TipoPror_ProR As Byte)
        Try
            ValidaDELETE(Chave_ProR, Empresa_pror, NumProrrog_ProR, TipoPror_ProR)
            Dim objInfo As New ProrrogacoesInfo
            objInfo.Empresa_pror = Empresa_pror
            objInfo.Chave_ProR = Chave_ProR
            objInfo.TipoPror_ProR = TipoPror_ProR
            objInfo.NumProrrog_ProR = NumProrrog_ProR
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Calls the base Delete and then keeps the loaded rows in step: with rows loaded it saves the
    ''' position and filter, finds the row with the same key, removes it from the recordset and
    ''' restores position and filter. If the base Delete throws, this method leaves the loaded rows
    ''' untouched.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objProrrogacoesInfo As ProrrogacoesInfo)
        Dim objProrrogacoes As New Prorrogacoes
        Try
            ValidaDELETE(objProrrogacoesInfo.Chave_ProR, objProrrogacoesInfo.Empresa_pror, objProrrogacoesInfo.NumProrrog_ProR, objProrrogacoesInfo.TipoPror_ProR)
            MyBase.Delete(objProrrogacoesInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfoBusca As New ProrrogacoesInfo
                objInfoBusca.Empresa_pror = objProrrogacoesInfo.Empresa_pror
                objInfoBusca.Chave_ProR = objProrrogacoesInfo.Chave_ProR
                objInfoBusca.TipoPror_ProR = objProrrogacoesInfo.TipoPror_ProR
                objInfoBusca.NumProrrog_ProR = objProrrogacoesInfo.NumProrrog_ProR
                MyBase.FindByPrimaryKey(objInfoBusca)
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    ' adAffectCurrent limits both the delete and the accept to the row the find
                    ' landed on, so pending changes on other rows are left as they are.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. When the view is at EOF or BOF, meaning no
    ''' current row, it returns an info object with default values.
    ''' </summary>
    Public Function GetInfoData() As ProrrogacoesInfo
        Dim objInfo As New ProrrogacoesInfo
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            objInfo.Empresa_pror = Me.Empresa_pror
            objInfo.Chave_ProR = Me.Chave_ProR
            objInfo.TipoPror_ProR = Me.TipoPror_ProR
            objInfo.NumProrrog_ProR = Me.NumProrrog_ProR
            ' Optional columns are copied only when not null, so a null leaves the info object's
            ' own default for that field.
            If Not MyBase.IsColumnNull(ColumnNames.Data_ProR) Then
                objInfo.Data_ProR = Me.Data_ProR
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Usuario_ProR) Then
                objInfo.Usuario_ProR = Me.Usuario_ProR
            End If
        End If
        Return objInfo
    End Function

#End Region

#Region "Parameters"


	''' <summary>
	''' Each property calls CriaADODBAParameter on every read instead of caching a result. Names
	''' carry the @ prefix that GetInsertCommand and AddJoinCondition strip to get column names;
	''' size 0 is given for fixed-size types, and the two VarChar columns get 50 and 8.
	''' </summary>
	<ComVisible(False)> Public Class Parameters
	
		Public Shared ReadOnly Property Empresa_pror() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pror", SqlDbType.SmallInt, 0) 
			End Get
		End Property
		
		Public Shared ReadOnly Property Chave_ProR() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Chave_ProR", SqlDbType.VarChar, 50) 
			End Get
		End Property
		
		Public Shared ReadOnly Property TipoPror_ProR() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoPror_ProR", SqlDbType.TinyInt, 0) 
			End Get
		End Property
		
		Public Shared ReadOnly Property NumProrrog_ProR() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProrrog_ProR", SqlDbType.SmallInt, 0) 
			End Get
		End Property
		
		Public Shared ReadOnly Property Data_ProR() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Data_ProR", SqlDbType.DateTime, 0) 
			End Get
		End Property
		
		Public Shared ReadOnly Property Usuario_ProR() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Usuario_ProR", SqlDbType.VarChar, 8) 
			End Get
		End Property
		

	End Class
#End Region	

	#Region "ColumnNames - Classe usada para guardar o forte tipado"	

	''' <summary>
	''' Exposes the ColumnNames constants as instance properties, the member form a ComClass type
	''' publishes to COM; ColumnNamesCOM hands out one instance per entity.
	''' </summary>
	<ComClass()> Public Class ProrrogacoesColumnNames
		
		Public ReadOnly Property Empresa_pror() As String
			Get
				Return ColumnNames.Empresa_pror
			End Get
		End Property
	
		Public ReadOnly Property Chave_ProR() As String
			Get
				Return ColumnNames.Chave_ProR
			End Get
		End Property
	
		Public ReadOnly Property TipoPror_ProR() As String
			Get
				Return ColumnNames.TipoPror_ProR
			End Get
		End Property
	
		Public ReadOnly Property NumProrrog_ProR() As String
			Get
				Return ColumnNames.NumProrrog_ProR
			End Get
		End Property
	
		Public ReadOnly Property Data_ProR() As String
			Get
				Return ColumnNames.Data_ProR
			End Get
		End Property
	
		Public ReadOnly Property Usuario_ProR() As String
			Get
				Return ColumnNames.Usuario_ProR
			End Get
		End Property
	

	End Class

	''' <summary>
	''' Column names as constants, shared by the typed properties, the where, aggregate and join
	''' parameters and the null checks; each value equals its parameter name without the @.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames
		
		Public Const Empresa_pror As String = "Empresa_pror"
		Public Const Chave_ProR As String = "Chave_ProR"
		Public Const TipoPror_ProR As String = "TipoPror_ProR"
		Public Const NumProrrog_ProR As String = "NumProrrog_ProR"
		Public Const Data_ProR As String = "Data_ProR"
		Public Const Usuario_ProR As String = "Usuario_ProR"

	End Class
#End Region	

#Region "Fields Collection"
	
	''' <summary>
	''' Holds one ADODB Field reference per column inside the fields member; its properties only
	''' store and return the reference, and GetField receives them from every typed property.
	''' </summary>
	Private Class MyFields
		Public Sub New() 
		End Sub
		
		Public Property Empresa_pror () As UAUADODB.Field
			Get
				return Me._Empresa_pror
			End Get
			Set( value As UAUADODB.Field)
				Me._Empresa_pror = value
			End Set
		End Property
		Private _Empresa_pror As UAUADODB.Field
	
		Public Property Chave_ProR () As UAUADODB.Field
			Get
				return Me._Chave_ProR
			End Get
			Set( value As UAUADODB.Field)
				Me._Chave_ProR = value
			End Set
		End Property
		Private _Chave_ProR As UAUADODB.Field
		
		Public Property TipoPror_ProR () As UAUADODB.Field
			Get
				return Me._TipoPror_ProR
			End Get
			Set( value As UAUADODB.Field)
				Me._TipoPror_ProR = value
			End Set
		End Property
		Private _TipoPror_ProR As UAUADODB.Field
		
		Public Property NumProrrog_ProR () As UAUADODB.Field
			Get
				return Me._NumProrrog_ProR
			End Get
			Set( value As UAUADODB.Field)
				Me._NumProrrog_ProR = value
			End Set
		End Property
		Private _NumProrrog_ProR As UAUADODB.Field
		
		Public Property Data_ProR () As UAUADODB.Field
			Get
				return Me._Data_ProR
			End Get
			Set( value As UAUADODB.Field)
				Me._Data_ProR = value
			End Set
		End Property
		Private _Data_ProR As UAUADODB.Field
		
		Public Property Usuario_ProR () As UAUADODB.Field
			Get
				return Me._Usuario_ProR
			End Get
			Set( value As UAUADODB.Field)
				Me._Usuario_ProR = value
			End Set
		End Property
		Private _Usuario_ProR As UAUADODB.Field
	
	End Class	
#End Region	

#Region "WhereParameter TearOff's"
	
	''' <summary>
	''' Builds filter conditions for the owning entity. Each named property gets its WhereParameter
	''' once through TearOff, which registers it with the entity Query, and returns the cached one
	''' afterwards; TearOff used directly registers a new condition on every read, which allows two
	''' conditions on the same column.
	''' </summary>
	<ComVisible(False)> Public class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub
		
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOffWhereParameter Class"

		<ComVisible(False)> Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Every read creates a new parameter and registers it under the entity QuerySource, so
			''' reading this property twice adds two conditions.
			''' </summary>
			Public ReadOnly Property Empresa_pror() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_pror, Parameters.Empresa_pror)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Chave_ProR() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Chave_ProR, Parameters.Chave_ProR)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPror_ProR() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPror_ProR, Parameters.TipoPror_ProR)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProrrog_ProR() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProrrog_ProR, Parameters.NumProrrog_ProR)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_ProR() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_ProR, Parameters.Data_ProR)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Usuario_ProR() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Usuario_ProR, Parameters.Usuario_ProR)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Cached: the first read registers the condition through TearOff, and later reads return
		''' it without adding another.
		''' </summary>
		Public ReadOnly Property Empresa_pror() As WhereParameter 
			Get
				If Me._Empresa_pror_W Is Nothing Then
					Me._Empresa_pror_W = TearOff.Empresa_pror
				End If
				Return Me._Empresa_pror_W
			End Get
		End Property

		Public ReadOnly Property Chave_ProR() As WhereParameter 
			Get
				If Me._Chave_ProR_W Is Nothing Then
					Me._Chave_ProR_W = TearOff.Chave_ProR
				End If
				Return Me._Chave_ProR_W
			End Get
		End Property

		Public ReadOnly Property TipoPror_ProR() As WhereParameter 
			Get
				If Me._TipoPror_ProR_W Is Nothing Then
					Me._TipoPror_ProR_W = TearOff.TipoPror_ProR
				End If
				Return Me._TipoPror_ProR_W
			End Get
		End Property

		Public ReadOnly Property NumProrrog_ProR() As WhereParameter 
			Get
				If Me._NumProrrog_ProR_W Is Nothing Then
					Me._NumProrrog_ProR_W = TearOff.NumProrrog_ProR
				End If
				Return Me._NumProrrog_ProR_W
			End Get
		End Property

		Public ReadOnly Property Data_ProR() As WhereParameter 
			Get
				If Me._Data_ProR_W Is Nothing Then
					Me._Data_ProR_W = TearOff.Data_ProR
				End If
				Return Me._Data_ProR_W
			End Get
		End Property

		Public ReadOnly Property Usuario_ProR() As WhereParameter 
			Get
				If Me._Usuario_ProR_W Is Nothing Then
					Me._Usuario_ProR_W = TearOff.Usuario_ProR
				End If
				Return Me._Usuario_ProR_W
			End Get
		End Property

		''' <summary>
		''' Per-column cache for the named properties, cleared only by WhereClauseReset.
		''' </summary>
		Private _Empresa_pror_W As WhereParameter = Nothing
		Private _Chave_ProR_W As WhereParameter = Nothing
		Private _TipoPror_ProR_W As WhereParameter = Nothing
		Private _NumProrrog_ProR_W As WhereParameter = Nothing
		Private _Data_ProR_W As WhereParameter = Nothing
		Private _Usuario_ProR_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cache and flushes the Query where parameters in one call, so the next
		''' property read registers a fresh condition; clearing only one side would leave cached
		''' parameters that are no longer in the query, or the reverse.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_pror_W = Nothing
		_Chave_ProR_W = Nothing
		_TipoPror_ProR_W = Nothing
		_NumProrrog_ProR_W = Nothing
		_Data_ProR_W = Nothing
		_Usuario_ProR_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

	''' <summary>
	''' Same pattern as WhereClause for aggregates: TearOff registers a new AggregateParameter on
	''' each read through AddAggregateParameter, which unlike the where path is not given
	''' QuerySource, and the named properties cache the first one.
	''' </summary>
	<ComVisible(False)> Public class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub
		
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<ComVisible(False)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			''' <summary>
			''' Each read adds one more aggregate parameter for this column to the query.
			''' </summary>
			Public ReadOnly Property Empresa_pror() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_pror, Parameters.Empresa_pror)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Chave_ProR() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Chave_ProR, Parameters.Chave_ProR)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPror_ProR() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPror_ProR, Parameters.TipoPror_ProR)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProrrog_ProR() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProrrog_ProR, Parameters.NumProrrog_ProR)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_ProR() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_ProR, Parameters.Data_ProR)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Usuario_ProR() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usuario_ProR, Parameters.Usuario_ProR)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Cached: only the first read registers an aggregate through TearOff.
		''' </summary>
		Public ReadOnly Property Empresa_pror() As AggregateParameter 
			Get
				If _Empresa_pror_W Is Nothing Then
					_Empresa_pror_W = TearOff.Empresa_pror
				End If
				Return _Empresa_pror_W
			End Get
		End Property

		Public ReadOnly Property Chave_ProR() As AggregateParameter 
			Get
				If _Chave_ProR_W Is Nothing Then
					_Chave_ProR_W = TearOff.Chave_ProR
				End If
				Return _Chave_ProR_W
			End Get
		End Property

		Public ReadOnly Property TipoPror_ProR() As AggregateParameter 
			Get
				If _TipoPror_ProR_W Is Nothing Then
					_TipoPror_ProR_W = TearOff.TipoPror_ProR
				End If
				Return _TipoPror_ProR_W
			End Get
		End Property

		Public ReadOnly Property NumProrrog_ProR() As AggregateParameter 
			Get
				If _NumProrrog_ProR_W Is Nothing Then
					_NumProrrog_ProR_W = TearOff.NumProrrog_ProR
				End If
				Return _NumProrrog_ProR_W
			End Get
		End Property

		Public ReadOnly Property Data_ProR() As AggregateParameter 
			Get
				If _Data_ProR_W Is Nothing Then
					_Data_ProR_W = TearOff.Data_ProR
				End If
				Return _Data_ProR_W
			End Get
		End Property

		Public ReadOnly Property Usuario_ProR() As AggregateParameter 
			Get
				If _Usuario_ProR_W Is Nothing Then
					_Usuario_ProR_W = TearOff.Usuario_ProR
				End If
				Return _Usuario_ProR_W
			End Get
		End Property

		Private _Empresa_pror_W As AggregateParameter = Nothing
		Private _Chave_ProR_W As AggregateParameter = Nothing
		Private _TipoPror_ProR_W As AggregateParameter = Nothing
		Private _NumProrrog_ProR_W As AggregateParameter = Nothing
		Private _Data_ProR_W As AggregateParameter = Nothing
		Private _Usuario_ProR_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the Query together, as
		''' WhereClauseReset does for filters.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_pror_W = Nothing
		_Chave_ProR_W = Nothing
		_TipoPror_ProR_W = Nothing
		_NumProrrog_ProR_W = Nothing
		_Data_ProR_W = Nothing
		_Usuario_ProR_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	

#End Region	

	#Region "JoinParameter TearOff's"
	''' <summary>
	''' Wraps one JoinParameter taken from the Joins collection. JoinsProxy builds a new JoinClause
	''' on each indexer read, so the _J caches last only as long as the caller keeps that instance;
	''' the conditions themselves live in the JoinConditions dictionary, where TearOff finds them
	''' again.
	''' </summary>
	<ComVisible(False)> Public class JoinClause
Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff() As TearOffJoinParameter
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
		''' Empties the dictionary and the cached conditions together, so the named properties
		''' cannot hand back conditions that are no longer part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_pror_J = Nothing
			Me._Chave_ProR_J = Nothing
			Me._TipoPror_ProR_J = Nothing
			Me._NumProrrog_ProR_J = Nothing
			Me._Data_ProR_J = Nothing
			Me._Usuario_ProR_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition

			Dim conditionColumn As String
			Dim fromJoinedTableName As String

			If FromJoinClause Is Nothing Then
				conditionColumn = ColumnParameter.Name.Replace("@","")
			Else
				fromJoinedTableName = FromJoinClause._joinparameter.JoinedAlias
				conditionColumn = "[" & fromJoinedTableName & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If

			Dim condition As JoinCondition

			If Me._joinparameter.JoinConditions.ContainsKey(conditionColumn) Then
				condition = Me._joinparameter.JoinConditions.Item( conditionColumn )
			Else
				condition = New JoinCondition(conditionColumn, ColumnParameter, Nothing, Operand)
				Me._joinparameter.AddJoinCondition(condition)
			End If

			Return condition

		End Function
		
		
		''' <summary>
		''' Cached per JoinClause instance; a new instance reaches the same condition again because
		''' TearOff finds it in JoinConditions.
		''' </summary>
		Public ReadOnly Property Empresa_pror() As JoinCondition 
			Get
				If Me._Empresa_pror_J Is Nothing Then
					Me._Empresa_pror_J = TearOff.Empresa_pror
				End If
				Return Me._Empresa_pror_J
			End Get
		End Property

		Public ReadOnly Property Chave_ProR() As JoinCondition 
			Get
				If Me._Chave_ProR_J Is Nothing Then
					Me._Chave_ProR_J = TearOff.Chave_ProR
				End If
				Return Me._Chave_ProR_J
			End Get
		End Property

		Public ReadOnly Property TipoPror_ProR() As JoinCondition 
			Get
				If Me._TipoPror_ProR_J Is Nothing Then
					Me._TipoPror_ProR_J = TearOff.TipoPror_ProR
				End If
				Return Me._TipoPror_ProR_J
			End Get
		End Property

		Public ReadOnly Property NumProrrog_ProR() As JoinCondition 
			Get
				If Me._NumProrrog_ProR_J Is Nothing Then
					Me._NumProrrog_ProR_J = TearOff.NumProrrog_ProR
				End If
				Return Me._NumProrrog_ProR_J
			End Get
		End Property

		Public ReadOnly Property Data_ProR() As JoinCondition 
			Get
				If Me._Data_ProR_J Is Nothing Then
					Me._Data_ProR_J = TearOff.Data_ProR
				End If
				Return Me._Data_ProR_J
			End Get
		End Property

		Public ReadOnly Property Usuario_ProR() As JoinCondition 
			Get
				If Me._Usuario_ProR_J Is Nothing Then
					Me._Usuario_ProR_J = TearOff.Usuario_ProR
				End If
				Return Me._Usuario_ProR_J
			End Get
		End Property

		''' <summary>
		''' Caches for the named properties, cleared by ClearJoinConditions.
		''' </summary>
		Private _Empresa_pror_J as JoinCondition = Nothing
		Private _Chave_ProR_J as JoinCondition = Nothing
		Private _TipoPror_ProR_J as JoinCondition = Nothing
		Private _NumProrrog_ProR_J as JoinCondition = Nothing
		Private _Data_ProR_J as JoinCondition = Nothing
		Private _Usuario_ProR_J as JoinCondition = Nothing
		Private _joinparameter as JoinParameter
		Private _tearOff As TearOffJoinParameter

	#Region "TearOff JoinParameter Class"
		''' <summary>
		''' Looks up or creates the equality condition for each column, keyed by bare column name
		''' and tagged with the table name Prorrogacoes; repeated reads return the stored condition
		''' instead of adding a duplicate.
		''' </summary>
		<ComVisible(False)> Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Empresa_pror() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey( "Empresa_pror" ) Then
						where = Me._clause.JoinConditions( "Empresa_pror" )
					Else
						where = New JoinCondition("Empresa_pror", _Prorrogacoes.Parameters.Empresa_pror, "", WhereParameter.Operand.Equal, False, Nothing, "Prorrogacoes")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Chave_ProR() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey( "Chave_ProR" ) Then
						where = Me._clause.JoinConditions( "Chave_ProR" )
					Else
						where = New JoinCondition("Chave_ProR", _Prorrogacoes.Parameters.Chave_ProR, "", WhereParameter.Operand.Equal, False, Nothing, "Prorrogacoes")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPror_ProR() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey( "TipoPror_ProR" ) Then
						where = Me._clause.JoinConditions( "TipoPror_ProR" )
					Else
						where = New JoinCondition("TipoPror_ProR", _Prorrogacoes.Parameters.TipoPror_ProR, "", WhereParameter.Operand.Equal, False, Nothing, "Prorrogacoes")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProrrog_ProR() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey( "NumProrrog_ProR" ) Then
						where = Me._clause.JoinConditions( "NumProrrog_ProR" )
					Else
						where = New JoinCondition("NumProrrog_ProR", _Prorrogacoes.Parameters.NumProrrog_ProR, "", WhereParameter.Operand.Equal, False, Nothing, "Prorrogacoes")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_ProR() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey( "Data_ProR" ) Then
						where = Me._clause.JoinConditions( "Data_ProR" )
					Else
						where = New JoinCondition("Data_ProR", _Prorrogacoes.Parameters.Data_ProR, "", WhereParameter.Operand.Equal, False, Nothing, "Prorrogacoes")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Usuario_ProR() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey( "Usuario_ProR" ) Then
						where = Me._clause.JoinConditions( "Usuario_ProR" )
					Else
						where = New JoinCondition("Usuario_ProR", _Prorrogacoes.Parameters.Usuario_ProR, "", WhereParameter.Operand.Equal, False, Nothing, "Prorrogacoes")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause as JoinParameter
		End Class
	#End Region	
    End Class	
	#End Region	

	''' <summary>
	''' Join collection handed to the entity Query by the Joins property; the indexer shadows the
	''' base Item so that each stored JoinParameter comes back wrapped in a JoinClause.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Public Sub New() 
		End Sub
		Default Public Shadows _
					ReadOnly Property Item( ByVal JoinedAlias As String ) As JoinClause
			Get
				' An unknown alias gives Nothing rather than an exception, so callers check the
				' result before using it; each hit builds a new JoinClause around the same stored
				' JoinParameter.
				If MyBase.Contains(JoinedAlias) then 
					Return New JoinClause(MyBase.Item( JoinedAlias ))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

End Class
