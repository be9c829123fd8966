' Maps the CntDesembolso table to an entity on SqlClientEntity, with one row keyed by Empresa_cd,
' Mes_cd and Obra_cd plus Valor_cd and Anexos_cd. Typed and string-valued properties read and
' write the current row. Validated AddNew, Insert, Alter and Delete wrappers call the base entity
' and keep the loaded view in step. The base class runs the generated INSERT, UPDATE and DELETE
' commands, which all get their parameters from the Parameters class. The Where, Aggregate and
' Joins helpers cache parameter objects and register them with the entity's Query, so later access
' reuses what was already added.
#Region "Includes"
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
#End Region

''' <summary>
''' Abstract, so the entity is used through a subclass. Every SQL statement built here uses
''' QuerySource as its table name.
''' </summary>
Public MustInherit Class _CntDesembolso
	Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource is the table name in LoadAll, LoadByPrimaryKey, the INSERT and the DELETE,
		' and for the parameters that Where and Aggregate register.
		Me.QuerySource = "CntDesembolso"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' Loads every row and column of the table without a filter. Unlike the other statements,
		' the table name here is not in square brackets.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function

	''' <summary>
	''' Loads at most the rows matching the full three-part key, so after a single match the current
	''' row is that record.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_cd As Int16, ByVal Mes_cd As System.DateTime, ByVal Obra_cd As String) As Boolean

		Dim listaParametros As ListDictionary = New ListDictionary()
		' condicao is still empty when it is joined at the next-but-one line, so it adds nothing
		' there. The real key filter is the GetWherePrimaryKey text appended in the LoadFromSql
		' call.
		Dim condicao As String = ""		
		listaParametros.Add(_CntDesembolso.Parameters.Empresa_cd, Empresa_cd)
		listaParametros.Add(_CntDesembolso.Parameters.Obra_cd, Obra_cd)
		listaParametros.Add(_CntDesembolso.Parameters.Mes_cd, Mes_cd)
		
		' The SQL begins with the parameter declarations built from the same ListDictionary, and
		' the key values travel with that dictionary into LoadFromSql.
		Dim sqlAccess As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		sqlAccess += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + condicao
		condicao = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sqlAccess + condicao, listaParametros)
	End Function	

	''' <summary>
	''' Creates the COM-visible column-name object on first call and caches it in hs, so later calls
	''' return the same instance.
	''' </summary>
	Public Function ColumnNamesCOM() As CntDesembolsoColumnNames
		If hs Is Nothing = True Then
			hs = New CntDesembolsoColumnNames()
		End If
		Return hs
	End Function

	''' <summary>
	''' Typed accessors read and write the current row through GetField, passing the cached Field in
	''' fields together with the column name. They do not handle nulls; the s_ properties below do.
	''' </summary>
	Public Overridable Property Empresa_cd As Int16
	Get
		Return MyBase.GetShort(MyBase.GetField(fields.Empresa_cd, ColumnNames.Empresa_cd))
	End Get
	Set(ByVal Value As Int16)
		MyBase.SetShort(MyBase.GetField(fields.Empresa_cd, ColumnNames.Empresa_cd), Value)
	End Set
	End Property

	Public Overridable Property Obra_cd As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.Obra_cd, ColumnNames.Obra_cd))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.Obra_cd, ColumnNames.Obra_cd), Value)
	End Set
	End Property

	Public Overridable Property Mes_cd As System.DateTime
	Get
		Return MyBase.GetDateTime(MyBase.GetField(fields.Mes_cd, ColumnNames.Mes_cd))
	End Get
	Set(ByVal Value As System.DateTime)
		MyBase.SetDateTime(MyBase.GetField(fields.Mes_cd, ColumnNames.Mes_cd), Value)
	End Set
	End Property

	Public Overridable Property Valor_cd As Double
	Get
		Return MyBase.GetDouble(MyBase.GetField(fields.Valor_cd, ColumnNames.Valor_cd))
	End Get
	Set(ByVal Value As Double)
		MyBase.SetDouble(MyBase.GetField(fields.Valor_cd, ColumnNames.Valor_cd), Value)
	End Set
	End Property

	Public Overridable Property Anexos_cd As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(fields.Anexos_cd, ColumnNames.Anexos_cd))
	End Get
	Set(ByVal Value As Byte)
		MyBase.SetByte(MyBase.GetField(fields.Anexos_cd, ColumnNames.Anexos_cd), Value)
	End Set
	End Property

	''' <summary>
	''' The string-valued accessors map an empty string to a database null in both directions.
	''' Setting s_Empresa_cd to "" nulls the column, and reading a null column gives "".
	''' </summary>
	Public Overridable Property s_Empresa_cd As String
	Get
		If MyBase.IsColumnNull(ColumnNames.Empresa_cd) Then
			Return String.Empty
		Else
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_cd, ColumnNames.Empresa_cd))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.Empresa_cd)
		Else
			' A non-empty string is converted by SetShortAsString and stored through the typed
			' property, so it takes the same path as a direct Empresa_cd assignment.
			Me.Empresa_cd = MyBase.SetShortAsString(Value)
		End If
	End Set
	End Property

	Public Overridable Property s_Obra_cd As String
	Get
		If MyBase.IsColumnNull(ColumnNames.Obra_cd) Then
			Return String.Empty
		Else
			Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_cd, ColumnNames.Obra_cd))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.Obra_cd)
		Else
			' Obra_cd is sent as VarChar of size 5 (see Parameters.Obra_cd), so the column expects
			' short codes.
			Me.Obra_cd = MyBase.SetStringAsString(Value)
		End If
	End Set
	End Property

	Public Overridable Property s_Mes_cd As String
	Get
		If MyBase.IsColumnNull(ColumnNames.Mes_cd) Then
			Return String.Empty
		Else
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Mes_cd, ColumnNames.Mes_cd))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.Mes_cd)
		Else
			' The text is converted by SetDateTimeAsString before it is stored, so the accepted
			' input format is whatever that conversion allows.
			Me.Mes_cd = MyBase.SetDateTimeAsString(Value)
		End If
	End Set
	End Property

	Public Overridable Property s_Valor_cd As String
	Get
		If MyBase.IsColumnNull(ColumnNames.Valor_cd) Then
			Return String.Empty
		Else
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_cd, ColumnNames.Valor_cd))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.Valor_cd)
		Else
			' Valor_cd goes through SetDoubleAsString and is then stored as a Double.
			Me.Valor_cd = MyBase.SetDoubleAsString(Value)
		End If
	End Set
	End Property

	Public Overridable Property s_Anexos_cd As String
	Get
		If MyBase.IsColumnNull(ColumnNames.Anexos_cd) Then
			Return String.Empty
		Else
			Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_cd, ColumnNames.Anexos_cd))
		End If
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull(ColumnNames.Anexos_cd)
		Else
			' Anexos_cd is a Byte, sent as TinyInt, so the converted value must fit that type.
			Me.Anexos_cd = MyBase.SetByteAsString(Value)
		End If
	End Set
	End Property


	''' <summary>
	''' Created on first access and cached, so every Where.X call in a query works on the same
	''' WhereClause and its cached parameters.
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
	''' Works like Where: one AggregateClause per entity instance, created lazily.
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
	''' Builds the INSERT from the parameter list itself, so the column list and the placeholders
	''' always follow CreateParameters' order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim colStr As New StringBuilder()
		Dim pareStr As New StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		
		Dim c As UAUADODB.Parameter
		' For five parameters this yields
		' "[Empresa_cd],[Obra_cd],[Mes_cd],[Valor_cd],[Anexos_cd]," and "?,?,?,?,?,". The "@" is
		' removed from each parameter name to get the column name.
		For Each c In cmd.Parameters
			colStr.Append("[")
			colStr.Append(c.Name.Replace("@", ""))
			colStr.Append("],")

			pareStr.Append("?,")
		Next
	
		' ToString(0, Length - 1) drops the trailing comma from both lists. The positional "?"
		' markers are filled in the order the parameters were appended.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colStr.ToString(0, colStr.Length - 1), pareStr.ToString(0, pareStr.Length - 1))

		Return cmd	
	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The UPDATE text comes from the base class, built from the same five parameters that the
		' INSERT uses.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function	

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim colStr As StringBuilder = New StringBuilder()

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText		
		
		' Only the three key parameters are added, because the DELETE filters on the primary key
		' alone.
		cmd.Parameters.Append( _CntDesembolso.Parameters.Empresa_cd )
		cmd.Parameters.Append( _CntDesembolso.Parameters.Obra_cd )
		cmd.Parameters.Append( _CntDesembolso.Parameters.Mes_cd )

		' The statement starts with the parameter declarations generated from the command, then
		' the DELETE with the base class's primary-key WHERE text.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += ("DELETE FROM [" + Me.QuerySource + "] WHERE ") + MyBase.GetWherePrimaryKey()

		Return cmd	
	End Function

	''' <summary>
	''' Appends all five parameters in a fixed order. The INSERT column list and its "?" markers
	''' depend on this order, so any reordering changes both.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append( _CntDesembolso.Parameters.Empresa_cd )
		cmd.Parameters.Append( _CntDesembolso.Parameters.Obra_cd )
		cmd.Parameters.Append( _CntDesembolso.Parameters.Mes_cd )
		cmd.Parameters.Append( _CntDesembolso.Parameters.Valor_cd )
		cmd.Parameters.Append( _CntDesembolso.Parameters.Anexos_cd )
	End Sub

	''' <summary>
	''' Returns the three key column names in the order Empresa_cd, Mes_cd, Obra_cd. This is the
	''' list the base class gets whenever it asks this entity for its key.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		'PrimaryKey fields
		Dim columnsName(2) As String
		columnsName(0) = "Empresa_cd"
		columnsName(1) = "Mes_cd"
		columnsName(2) = "Obra_cd"
		Return columnsName
	End Function

	''' <summary>
	''' Each property calls CriaADODBAParameter on every access instead of caching a parameter. The
	''' name, type and size are fixed here, for example VarChar size 5 for Obra_cd.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters
		Public Shared ReadOnly Property Empresa_cd As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_cd", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Obra_cd As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_cd", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property Mes_cd As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Mes_cd", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Valor_cd As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_cd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property Anexos_cd As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_cd", SqlDbType.TinyInt, 0)
			End Get
		End Property
	End Class	

	''' <summary>
	''' A COM class with instance properties, so COM clients can read the column names. .NET code
	''' uses the ColumnNames constants below.
	''' </summary>
	<ComClass()> _
	Public Class CntDesembolsoColumnNames
		Public ReadOnly Property Empresa_cd As String
			Get
				Return "Empresa_cd"
			End Get
		End Property		
		Public ReadOnly Property Obra_cd As String
			Get
				Return "Obra_cd"
			End Get
		End Property		
		Public ReadOnly Property Mes_cd As String
			Get
				Return "Mes_cd"
			End Get
		End Property		
		Public ReadOnly Property Valor_cd As String
			Get
				Return "Valor_cd"
			End Get
		End Property		
		Public ReadOnly Property Anexos_cd As String
			Get
				Return "Anexos_cd"
			End Get
		End Property		
	End Class		

	''' <summary>
	''' Compile-time constants that are used as keys throughout, in GetField, IsColumnNull,
	''' SetColumnNull and the where, aggregate and join helpers.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const Empresa_cd As String = "Empresa_cd"
		Public Const Obra_cd As String = "Obra_cd"
		Public Const Mes_cd As String = "Mes_cd"
		Public Const Valor_cd As String = "Valor_cd"
		Public Const Anexos_cd As String = "Anexos_cd"
	End Class	

	''' <summary>
	''' One MyFields per entity instance. Its Field slots are handed to GetField together with the
	''' column name by every typed accessor.
	''' </summary>
	Private fields As New MyFields()

	''' <summary>
	''' Holds one Field reference per column. This class only declares them; GetField uses them.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_cd As UAUADODB.Field
		Public Property Obra_cd As UAUADODB.Field
		Public Property Mes_cd As UAUADODB.Field
		Public Property Valor_cd As UAUADODB.Field
		Public Property Anexos_cd As UAUADODB.Field
	End Class
	
	''' <summary>
	''' Positions the cursor by rewinding and then stepping forward, so the cost grows with Index.
	''' Index 2 gives two MoveNext calls and lands on the third row. Index 0 or below lands on the
	''' first row. Index at or past RowCount steps to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' Worked case: with RowCount 4 and Index 9, the first branch runs MoveNext three times (i
		' = 0 to 2) and stops on row 4. With RowCount 0, any Index of 0 or above takes that branch
		' and only rewinds, because the loop runs from 0 to -2.
		Dim i As Integer
		' Steps RowCount - 1 times from the first row, which leaves the cursor on the last row.
		If (Index >= MyBase.RowCount) Then
			 MyBase.Rewind()
			 For i = 0 To MyBase.RowCount - 2
			  MyBase.MoveNext()
			 Next
			Return
		End If
		If (Index <= 0) Then
			 MyBase.Rewind()
			Return
		End If
		' Index lies between 1 and RowCount - 1 here, so the loop runs MoveNext Index times from
		' the first row.
		MyBase.Rewind()
		For i = 0 To Index - 1
			MyBase.MoveNext()
		Next

	End Sub

	''' <summary>
	''' Created lazily by the Joins property, which also registers it with the query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' SetJoins runs only on the first access, so the query is bound to one proxy for
				' the lifetime of this entity.
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

#Region "WhereClause"
	''' <summary>
	''' Backing field for Where. It stays Nothing until first access.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
#End Region

#Region "AggregateClause"
	Private _aggregateClause As AggregateClause = Nothing
#End Region

	''' <summary>
	''' Backing cache for ColumnNamesCOM.
	''' </summary>
	Private hs As CntDesembolsoColumnNames

#Region "GlobalFunction ValidaDados function"
    ''' <summary>
    ''' The common validation step for AddNew, Insert and Alter. Any exception from the not-null
    ''' check reaches the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(objCntDesembolsoInfo As CntDesembolsoInfo)
        Try
            ValidaDadosNotNull(objCntDesembolsoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "GlobalFunction ValidaDELETE function"
    Private Sub ValidaDELETE(ByVal [Empresa_cd] As System.Int16, ByVal [Mes_cd] As System.DateTime, ByVal [Obra_cd] As System.String)
    End Sub
#End Region

#Region "Globalfunction ValidaDadosNotNull"
    Private Sub ValidaDadosNotNull(objCntDesembolsoInfo As CntDesembolsoInfo)
        ' Names of failing fields are collected comma-separated. If only Obra_cd is Nothing,
        ' stErro becomes "Obra_cd," and is passed as the second argument of
        ' ExceptionValoresInvalidos.
        Dim stErro As String = ""
        Try

        If objCntDesembolsoInfo.Obra_cd Is Nothing Then stErro = stErro + "Obra_cd,"
        ' Adds Mes_cd to the list when the date compares equal to the literal given here.
        If objCntDesembolsoInfo.Mes_cd = "#12:00:00 AM#" Then stErro = stErro + "Mes_cd,"
            ' The exception is raised once, after all checks, so a single throw can report several
            ' fields together.
            If stErro <> "" Then Throw New ExceptionValoresInvalidos("", stErro)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region


#Region "AddNew"
    ''' <summary>
    ''' Método para adicionar nova informacao ao DataView
    ''' </summary>
    ''' <param name="objCntDesembolsoInfo">Objeto estruturado com os dados da tabela CntDesembolso. </param>
    ''' <remarks>
    ''' Este método adiciona informações no DataView, não é executado o método Update do DataView vide 
    ''' documentação para utilização dos métodos para executar o Update ou Insert para gravação dos
    ''' dado no Banco de Dados.
    ''' </remarks>
    Public Overloads Sub AddNew(objCntDesembolsoInfo As CntDesembolsoInfo)
        ' Validation runs first, so invalid input never creates or changes a view row.
        Try
            ValidaDados(objCntDesembolsoInfo)
            ' With rows loaded this works as an upsert on the view. If the key is found, that row
            ' becomes current and is overwritten below. A new row is added only when the search
            ' ends at EOF.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objCntDesembolsoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With an empty view there is nothing to search, so a new row is always added.
                MyBase.AddNew()
            End If
            Me.Empresa_cd = objCntDesembolsoInfo.Empresa_cd
            Me.Obra_cd = objCntDesembolsoInfo.Obra_cd
            Me.Mes_cd = objCntDesembolsoInfo.Mes_cd
            Me.Valor_cd = objCntDesembolsoInfo.Valor_cd
            ' A null Anexos_cd in the source stays null in the view instead of being read through
            ' the typed Byte property.
            If objCntDesembolsoInfo.IsColumnNull(objCntDesembolsoInfo.ColumnNames().Anexos_cd) Then
                Me.SetColumnNull(objCntDesembolsoInfo.ColumnNames().Anexos_cd)
            Else
                Me.Anexos_cd = objCntDesembolsoInfo.Anexos_cd
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region
#Region "Insert"
    ''' <summary>
    ''' Método para inserir o DataView em Banco de Dados.
    ''' </summary>
    ''' <param name="objCntDesembolsoInfo">Objeto estruturado com os dados da tabela CntDesembolso. Use o metodo AddNew para adicionar informacao </param>
    ''' <remarks>
    ''' Este método executa o Insert de um objeto CntDesembolsoInfo.
    ''' para adicinar no DataView use o método AddNew.
    ''' </remarks>
    Public Sub Insert(objCntDesembolsoInfo As CntDesembolsoInfo)
        Try
            ' Validates first and then hands the info object to the base Insert, which writes to
            ' the database.
            ValidaDados(objCntDesembolsoInfo)
            MyBase.Insert(objCntDesembolsoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Alter"
    ''' <summary>
    ''' Método para atualizar as informações do DataView em Banco de Dados.
    ''' </summary>
    ''' <param name="objCntDesembolsoInfo">Objeto estruturado com os dados da tabela CntDesembolso. 
    ''' </param>
    ''' <remarks>
    ''' Para atualizar os dados no banco de dados o dado tem que estar filtrado por uma pk. 
    ''' Use o método FindByPrimaryKey , LoadByPrimaryKey.
    ''' </remarks>
    Public Sub Alter(objCntDesembolsoInfo As CntDesembolsoInfo)
        Try
            ' Validates first and then hands the info object to the base Alter. Its remarks
            ' require the data to be filtered by a key first.
            ValidaDados(objCntDesembolsoInfo)
            MyBase.Alter(objCntDesembolsoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Delete por PK"
    ''' <summary>
    ''' Método para deletar um registro da tabela.
    ''' </summary>
    ''' <param name="Empresa_cd"></param>
    ''' <param name="Mes_cd"></param>
    ''' <param name="Obra_cd"></param>
	Public Sub Delete(ByVal Empresa_cd As Int16, ByVal Mes_cd As System.DateTime, ByVal Obra_cd As String)
		Try
			' The key values are wrapped in an info object carrying only the three key fields, and
			' the overload that takes an info object does the deletion.
			ValidaDELETE(Empresa_cd, Mes_cd, Obra_cd)

			Dim objCurrentInfo As New CntDesembolsoInfo()
			objCurrentInfo.Empresa_cd = Empresa_cd
			objCurrentInfo.Obra_cd = Obra_cd
			objCurrentInfo.Mes_cd = Mes_cd

			Delete(objCurrentInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub
#End Region
	
#Region "Delete"
    ''' <summary>
    ''' Método para deletar um registro da tabela.
    ''' </summary>
    ''' <param name="objCntDesembolsoInfo">Objeto estruturado com a PK da tabela CntDesembolso </param>
    Public Sub Delete(objCntDesembolsoInfo As CntDesembolsoInfo)
        Dim objCntDesembolso As New CntDesembolso()
        Try
            ValidaDELETE(objCntDesembolsoInfo.Empresa_cd, objCntDesembolsoInfo.Mes_cd, objCntDesembolsoInfo.Obra_cd)
            ' The row is deleted in the database first. The steps after it only remove the
            ' matching row from the in-memory view, if it is loaded.
            MyBase.Delete(objCntDesembolsoInfo)
            If Me.RowCount <> 0 Then
                ' The current position and filter are saved because FindByPrimaryKey moves the
                ' cursor. RestaurarPosicaoFiltro puts them back afterwards, whether or not a row
                ' was found.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh info object holding only the key fields is used for the search.
                Dim objCurrentInfo As New CntDesembolsoInfo()
                objCurrentInfo.Empresa_cd = objCntDesembolsoInfo.Empresa_cd
                objCurrentInfo.Obra_cd = objCntDesembolsoInfo.Obra_cd
                objCurrentInfo.Mes_cd = objCntDesembolsoInfo.Mes_cd

                Me.FindByPrimaryKey(objCurrentInfo)

                If Not Me.DefaultView.EOF Then
                    ' AcceptChanges after the view delete commits the removal locally, so the
                    ' deleted row does not stay pending a change in the view.
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "GetInfoData"
    ''' <summary>
    ''' Obtêm os dados do DataView
    ''' </summary>
    ''' <returns>Retorna um objeto estruturado com os dados da tabela CntDesembolso. </returns>
    Public Function GetInfoData() As CntDesembolsoInfo
        ' The returned object is always new and not tied to the view, so editing it does not
        ' change the current row.
        Dim objCntDesembolsoInfo As New CntDesembolsoInfo()
        ' EOF or BOF means the view has no current row. In that case an empty info object is
        ' returned with no fields set.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            objCntDesembolsoInfo.Empresa_cd = Me.Empresa_cd
            objCntDesembolsoInfo.Obra_cd = Me.Obra_cd
            objCntDesembolsoInfo.Mes_cd = Me.Mes_cd
            objCntDesembolsoInfo.Valor_cd = Me.Valor_cd
            ' Anexos_cd is copied only when it is not null, so a null column leaves the info field
            ' at its default.
            If Not Me.IsColumnNull(ColumnNames.Anexos_cd) Then
                objCntDesembolsoInfo.Anexos_cd = Me.Anexos_cd
            End If
        End If
        Return objCntDesembolsoInfo
    End Function
#End Region

#Region "WhereParameter TearOff's"
	''' <summary>
	''' Holds one cached WhereParameter per column. Repeated reads of Where.Empresa_cd return the
	''' same object and register it with the query only once.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause
	
		<ComVisible(False)> _
		Public Class TearOffWhereParameter
		
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Empresa_cd() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Empresa_cd, Parameters.Empresa_cd, WhereParameter.Operand.Igual)
					' The parameter is registered under the entity's QuerySource, so the condition
					' applies to this entity's table.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Obra_cd() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Obra_cd, Parameters.Obra_cd, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Mes_cd() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Mes_cd, Parameters.Mes_cd, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Valor_cd() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Valor_cd, Parameters.Valor_cd, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Anexos_cd() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Anexos_cd, Parameters.Anexos_cd, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Private _clause As WhereClause
		End Class
		
		''' <summary>
		''' Clears the five cached parameters and flushes the query's where list. The next property
		''' read then creates and registers a fresh parameter instead of returning a stale one.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_cd_W = Nothing
			_Obra_cd_W = Nothing
			_Mes_cd_W = Nothing
			_Valor_cd_W = Nothing
			_Anexos_cd_W = Nothing
			Me._entity.Query.FlushWhereParameters()	
		End Sub
		
		Private _Empresa_cd_W As WhereParameter = Nothing
		Private _Obra_cd_W As WhereParameter = Nothing
		Private _Mes_cd_W As WhereParameter = Nothing
		Private _Valor_cd_W As WhereParameter = Nothing
		Private _Anexos_cd_W As WhereParameter = Nothing

		''' <summary>
		''' The entity supplies the Query and QuerySource that the tear-off registers parameters
		''' with.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created once per WhereClause and reused by all the cached column properties.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' The first read creates the parameter through TearOff and registers it. Later reads
		''' return the cached instance until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_cd() As WhereParameter
			Get 
				If _Empresa_cd_W Is Nothing Then
					_Empresa_cd_W = TearOff.Empresa_cd
				End If
				Return _Empresa_cd_W
			End Get
		End Property

		Public ReadOnly Property Obra_cd() As WhereParameter
			Get 
				If _Obra_cd_W Is Nothing Then
					_Obra_cd_W = TearOff.Obra_cd
				End If
				Return _Obra_cd_W
			End Get
		End Property

		Public ReadOnly Property Mes_cd() As WhereParameter
			Get 
				If _Mes_cd_W Is Nothing Then
					_Mes_cd_W = TearOff.Mes_cd
				End If
				Return _Mes_cd_W
			End Get
		End Property

		Public ReadOnly Property Valor_cd() As WhereParameter
			Get 
				If _Valor_cd_W Is Nothing Then
					_Valor_cd_W = TearOff.Valor_cd
				End If
				Return _Valor_cd_W
			End Get
		End Property

		Public ReadOnly Property Anexos_cd() As WhereParameter
			Get 
				If _Anexos_cd_W Is Nothing Then
					_Anexos_cd_W = TearOff.Anexos_cd
				End If
				Return _Anexos_cd_W
			End Get
		End Property

		''' <summary>
		''' The owning entity. It is set once in the constructor and read through _clause by the
		''' tear-off.
		''' </summary>
		Private _entity As BusinessEntity
	End Class
#End Region	

#Region "Aggregate Parameter TearOff's"
	''' <summary>
	''' Same caching pattern as WhereClause, but for aggregate parameters. Each column is registered
	''' once through its cached property, or on every read through TearOff.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter
		
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Empresa_cd() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cd, Parameters.Empresa_cd)
					' Unlike where parameters, aggregate parameters are added without a table
					' name.
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Obra_cd() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Obra_cd, Parameters.Obra_cd)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Mes_cd() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Mes_cd, Parameters.Mes_cd)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Valor_cd() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Valor_cd, Parameters.Valor_cd)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Anexos_cd() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_cd, Parameters.Anexos_cd)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
		
		''' <summary>
		''' Clears the cached aggregate parameters and flushes the query's aggregate list, so the
		''' next access starts a new set.
		''' </summary>
		Public Sub AggregateClauseReset()
		
			_Empresa_cd_W = Nothing
			_Obra_cd_W = Nothing
			_Mes_cd_W = Nothing
			_Valor_cd_W = Nothing
			_Anexos_cd_W = Nothing
			Me._entity.Query.FlushAggregateParameters()	
		End Sub
		
		Private _Empresa_cd_W As AggregateParameter = Nothing
		Private _Obra_cd_W As AggregateParameter = Nothing
		Private _Mes_cd_W As AggregateParameter = Nothing
		Private _Valor_cd_W As AggregateParameter = Nothing
		Private _Anexos_cd_W As AggregateParameter = Nothing

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' One tear-off per AggregateClause. It gives the cached properties their creation path.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' The first read registers an aggregate on Empresa_cd. Later reads return the same
		''' AggregateParameter until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_cd() As AggregateParameter 
			Get 
				If _Empresa_cd_W Is Nothing Then
					_Empresa_cd_W = TearOff.Empresa_cd
				End If
				Return _Empresa_cd_W
			End Get
		End Property

		Public ReadOnly Property Obra_cd() As AggregateParameter 
			Get 
				If _Obra_cd_W Is Nothing Then
					_Obra_cd_W = TearOff.Obra_cd
				End If
				Return _Obra_cd_W
			End Get
		End Property

		Public ReadOnly Property Mes_cd() As AggregateParameter 
			Get 
				If _Mes_cd_W Is Nothing Then
					_Mes_cd_W = TearOff.Mes_cd
				End If
				Return _Mes_cd_W
			End Get
		End Property

		Public ReadOnly Property Valor_cd() As AggregateParameter 
			Get 
				If _Valor_cd_W Is Nothing Then
					_Valor_cd_W = TearOff.Valor_cd
				End If
				Return _Valor_cd_W
			End Get
		End Property

		Public ReadOnly Property Anexos_cd() As AggregateParameter 
			Get 
				If _Anexos_cd_W Is Nothing Then
					_Anexos_cd_W = TearOff.Anexos_cd
				End If
				Return _Anexos_cd_W
			End Get
		End Property

		Private _entity As BusinessEntity
	End Class
#End Region	

#Region "Entity Joins"
	''' <summary>
	''' Wraps a JoinParameter and builds equality join conditions on this table's columns. The
	''' conditions live in the JoinParameter's JoinConditions dictionary, keyed by column name.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		<ComVisible(False)> _
		Public Class TearOffJoinParameter
			
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			''' <summary>
			''' Looks the condition up by column name before creating it, so repeated access, even
			''' from a different JoinClause on the same JoinParameter, does not add duplicates.
			''' </summary>
			Public ReadOnly Property Empresa_cd() As JoinCondition
				Get
					Dim condicao As JoinCondition 
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cd) Then
						condicao = _clause.JoinConditions(ColumnNames.Empresa_cd)
					Else
						' New conditions use the Igual operand and name "CntDesembolso" as their
						' table.
						condicao = New JoinCondition(ColumnNames.Empresa_cd, Parameters.Empresa_cd, "", WhereParameter.Operand.Igual, False, Nothing, "CntDesembolso")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property
			Public ReadOnly Property Obra_cd() As JoinCondition
				Get
					Dim condicao As JoinCondition 
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_cd) Then
						condicao = _clause.JoinConditions(ColumnNames.Obra_cd)
					Else
						condicao = New JoinCondition(ColumnNames.Obra_cd, Parameters.Obra_cd, "", WhereParameter.Operand.Igual, False, Nothing, "CntDesembolso")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property
			Public ReadOnly Property Mes_cd() As JoinCondition
				Get
					Dim condicao As JoinCondition 
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.Mes_cd) Then
						condicao = _clause.JoinConditions(ColumnNames.Mes_cd)
					Else
						condicao = New JoinCondition(ColumnNames.Mes_cd, Parameters.Mes_cd, "", WhereParameter.Operand.Igual, False, Nothing, "CntDesembolso")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property
			Public ReadOnly Property Valor_cd() As JoinCondition
				Get
					Dim condicao As JoinCondition 
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.Valor_cd) Then
						condicao = _clause.JoinConditions(ColumnNames.Valor_cd)
					Else
						condicao = New JoinCondition(ColumnNames.Valor_cd, Parameters.Valor_cd, "", WhereParameter.Operand.Igual, False, Nothing, "CntDesembolso")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property
			Public ReadOnly Property Anexos_cd() As JoinCondition
				Get
					Dim condicao As JoinCondition 
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_cd) Then
						condicao = _clause.JoinConditions(ColumnNames.Anexos_cd)
					Else
						condicao = New JoinCondition(ColumnNames.Anexos_cd, Parameters.Anexos_cd, "", WhereParameter.Operand.Igual, False, Nothing, "CntDesembolso")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Private _clause As JoinParameter
		End Class
		
		''' <summary>
		''' JoinsProxy creates a new JoinClause on every indexer call, so the _J caches below last
		''' only for one instance. The shared JoinParameter keeps the conditions.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds and clears result columns taken from the joined table. Join conditions are not
		''' affected.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		''' <summary>
		''' Clears the dictionary and the cached _J fields together. Otherwise a cached property
		''' would keep returning a condition that is no longer in JoinConditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_cd_J = Nothing
			Me._Obra_cd_J = Nothing
			Me._Mes_cd_J = Nothing
			Me._Valor_cd_J = Nothing
			Me._Anexos_cd_J = Nothing
		End Sub
		''' <summary>
		''' Joins on an arbitrary parameter. With no FromJoinClause the key is the bare column, for
		''' example "Obra_cd". With a clause aliased "d" it becomes "[d].[Obra_cd]".
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Igual) As Talledex.UAU.DAL.JoinCondition
			Dim ColumnName As String
			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
			Dim ja As JoinCondition
			' An existing condition under the same key is reused and its Operand is kept, so a
			' different Operand on a later call has no effect.
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				ja = Me._joinparameter.JoinConditions(ColumnName)
			Else
				ja = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(ja)
			End If
			Return ja
		End Function
		
		''' <summary>
		''' The first read fetches the condition through TearOff, which finds it or adds it, and
		''' caches it in this JoinClause.
		''' </summary>
		Public ReadOnly Property Empresa_cd() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Empresa_cd_J Is Nothing Then
					_Empresa_cd_J = TearOff.Empresa_cd
				End If
				Return _Empresa_cd_J
			End Get
		End Property
		Public ReadOnly Property Obra_cd() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Obra_cd_J Is Nothing Then
					_Obra_cd_J = TearOff.Obra_cd
				End If
				Return _Obra_cd_J
			End Get
		End Property
		Public ReadOnly Property Mes_cd() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Mes_cd_J Is Nothing Then
					_Mes_cd_J = TearOff.Mes_cd
				End If
				Return _Mes_cd_J
			End Get
		End Property
		Public ReadOnly Property Valor_cd() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Valor_cd_J Is Nothing Then
					_Valor_cd_J = TearOff.Valor_cd
				End If
				Return _Valor_cd_J
			End Get
		End Property
		Public ReadOnly Property Anexos_cd() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Anexos_cd_J Is Nothing Then
					_Anexos_cd_J = TearOff.Anexos_cd
				End If
				Return _Anexos_cd_J
			End Get
		End Property


		''' <summary>
		''' Shared with the query's join list through JoinsProxy. All changes made here go to that
		''' object.
		''' </summary>
		Private _joinparameter As Talledex.UAU.DAL.JoinParameter

		Private _Empresa_cd_J As JoinCondition = Nothing
		Private _Obra_cd_J As JoinCondition = Nothing
		Private _Mes_cd_J As JoinCondition = Nothing
		Private _Valor_cd_J As JoinCondition = Nothing
		Private _Anexos_cd_J As JoinCondition = Nothing
		Private _tearOff As TearOffJoinParameter

	End Class


	''' <summary>
	''' The list the Joins property registers with the query. Its indexer returns a typed JoinClause
	''' for a join alias.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' An unknown alias returns Nothing instead of raising an error, so callers must
				' check the result. A known alias gives a new JoinClause over the stored
				' JoinParameter.
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
	End Class
#End Region	

End Class
