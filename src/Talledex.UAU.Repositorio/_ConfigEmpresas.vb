' Supplies the table-specific SQL for the ConfigEmpresas entity. It loads all rows, or one row by
' its four-column key, and builds the insert, update and delete commands that the base
' SqlClientEntity asks for through its overrides. The constructor sets QuerySource, which every
' statement here uses as the table name. Insert and update bind all five columns in the order
' fixed by CreateParameters, while delete binds only the key columns and takes its WHERE from
' GetWherePrimaryKey. Item moves the cursor to a row by index, and Joins exposes join conditions
' on this table through a lazily registered JoinsProxy.
#Region "Using directives"
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text
Imports Talledex.UAU.DAL.DynamicQuery
#End Region

''' <summary>
''' Encapsulates the 'ConfigEmpresas' table
''' </summary>
Partial Public MustInherit Class _ConfigEmpresas

	Inherits SqlClientEntity

#Region "Constructors"

	''' <summary>
	''' Inicializa uma nova instância da classe<see cref="_ConfigEmpresas"></see>.
	''' </summary>
	Public Sub New()
		' The table name used by LoadAll, LoadByPrimaryKey, the three command builders and the
		' where clauses; changing it retargets all of them.
		Me.QuerySource = "ConfigEmpresas"
	End Sub
#End Region

#Region "AddNew"
	''' <summary>
	''' Adds nothing to the base. The typed AddNew(ConfigEmpresasInfo) overload elsewhere in this
	''' class calls MyBase.AddNew directly rather than this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
#End Region

#Region "LoadFrom... Methods"

	''' <summary>
	''' Carrega todos os registros da tabela.
	''' </summary>
	Public Function LoadAll() As Boolean

        ' No parameters: LoadFromSql receives Nothing, and the statement selects every column of
        ' every row.
        Dim parms As ListDictionary = Nothing

		Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms)

	End Function

    ''' <summary>
    ''' Parameters are keyed by freshly created Parameter objects, each holding one key value.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodEmp_cfg As Short, ByVal CodTipo_cfg As Short, ByVal Configuracao_cfg As String, ByVal Tipo_cfg As Byte) As Boolean

        Dim parms As ListDictionary = New ListDictionary()
        Dim whereAdicional As String = ""
        ' Only the four key columns are bound; Valor_cfg is not part of the key.
        parms.Add(Parameters.CodEmp_cfg, CodEmp_cfg)
        parms.Add(Parameters.Tipo_cfg, Tipo_cfg)
        parms.Add(Parameters.CodTipo_cfg, CodTipo_cfg)
        parms.Add(Parameters.Configuracao_cfg, Configuracao_cfg)

        ' The declaration text generated from parms comes first, and the SELECT is appended after
        ' it.
        Dim declaracaoParametro As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' whereAdicional is still "" here, so this appends "WHERE " with nothing after it. The key
        ' condition from GetWherePrimaryKey is assigned next and concatenated only at the return.
        declaracaoParametro += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereAdicional

        whereAdicional = Me.GetWherePrimaryKey()

        Return Me.LoadFromSql(declaracaoParametro & whereAdicional, parms)
    End Function	
#End Region

#Region "Ato Updatar"

	''' <summary>
	''' Builds the INSERT text from whatever CreateParameters appended, so a column added there
	''' appears in the statement automatically.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		Dim nomeCampos = New StringBuilder
		Dim parametros = New StringBuilder
		CreateParameters(cmd)
		' Strips "@" from each parameter name to get the column and emits one positional ? per
		' parameter, so values bind in CreateParameters order.
		For Each parametro As Parameter In cmd.Parameters
			nomeCampos.Append("[" & parametro.Name.Replace("@", "") & "],")
			parametros.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma. With the five parameters this yields
		' ([CodEmp_cfg],[Tipo_cfg],[CodTipo_cfg],[Configuracao_cfg],[Valor_cfg]) VALUES
		' (?,?,?,?,?). With no parameters Length - 1 would be -1 and ToString would throw; this
		' cannot happen because CreateParameters always appends five.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, nomeCampos.ToString(0, nomeCampos.Length - 1), parametros.ToString(0, parametros.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Uses the same five parameters as the insert. The statement text comes from the base
	''' GetSQLUpdate, given that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Binds only the four key columns, in the same order as LoadByPrimaryKey; Valor_cfg is left
	''' out.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.CodEmp_cfg)
		cmd.Parameters.Append(Parameters.Tipo_cfg)
		cmd.Parameters.Append(Parameters.CodTipo_cfg)
		cmd.Parameters.Append(Parameters.Configuracao_cfg)
	
		' Declaration text first, then DELETE with the key condition from GetWherePrimaryKey,
		' mirroring LoadByPrimaryKey.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd
    End Function

	''' <summary>
	''' Adiciona os parameters utilizados para inserção e atualização.
	''' </summary>
	''' <param name="cmd">The IDbCommand instance to which the parameters are to be added.</param>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		' This order becomes both the INSERT column list and the binding order of its ?
		' placeholders.
		cmd.Parameters.Append(Parameters.CodEmp_cfg)
		cmd.Parameters.Append(Parameters.Tipo_cfg)
		cmd.Parameters.Append(Parameters.CodTipo_cfg)
		cmd.Parameters.Append(Parameters.Configuracao_cfg)
		cmd.Parameters.Append(Parameters.Valor_cfg)
	End Sub
#End Region

#Region "GetPrimaryKeyFields"
    ''' <summary>
    ''' The composite key has four columns, in the order CodEmp, CodTipo, Configuracao, Tipo;
    ''' Valor_cfg is excluded.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String() 

        Return New String() { ColumnNames.CodEmp_cfg, ColumnNames.CodTipo_cfg, ColumnNames.Configuracao_cfg, ColumnNames.Tipo_cfg }

    End Function
#End Region

#Region "MetodoItem"
        ''' <summary>
        ''' Positions the cursor on the zero-based row Index. Index 2 rewinds and moves twice,
        ''' landing on the third row. Zero or a negative Index stays on the first row. An Index at
        ''' or past RowCount steps RowCount - 1 times, to the last row.
        ''' </summary>
        Public Sub Item(ByVal Index As Integer)
            ' Also taken whenever RowCount is 0 and Index is 0 or more: Rewind runs, and the loop
            ' 0 To -2 does nothing. Example: with RowCount 5 and Index 9, the loop runs four
            ' MoveNext steps and lands on the fifth row.
            If Index >= Me.RowCount Then
                Me.Rewind()
                For I As Integer = 0 To Me.RowCount - 2
                    Me.MoveNext()
                Next
                Exit Sub
            End If
    
            ' With RowCount 0 a negative Index also lands here, and only Rewind runs.
            If Index <= 0 Then
                Me.Rewind()
                Exit Sub
            End If

            Me.Rewind()

            For I As Integer = 0 To Index - 1
                Me.MoveNext()
            Next

            Exit Sub
        End Sub
#End Region

#Region "Joins"
    ''' <summary>
    ''' The proxy is created and handed to Query.SetJoins once. Later reads return the same proxy,
    ''' so joins added through it stay registered on the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Wraps one JoinParameter. JoinsProxy builds a new JoinClause on every lookup, so the cached
    ''' conditions below last only as long as that wrapper, while the conditions themselves live in
    ''' the JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the caches too, so the next column read creates a new condition instead of
        ''' returning one already removed from JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _CodEmp_cfg_J = Nothing
            _Tipo_cfg_J = Nothing
            _CodTipo_cfg_J = Nothing
            _Configuracao_cfg_J = Nothing
            _Valor_cfg_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condicao As JoinCondition
            Dim nomeColuna As String
            If FromJoinClause Is Nothing Then
                nomeColuna = ColumnParameter.Name.Replace("@", "")
            Else
                nomeColuna = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' An existing condition under the same key is returned unchanged, so Operand is
            ' ignored on a repeated call.
            If _joinparameter.JoinConditions.ContainsKey(nomeColuna) Then
                condicao = _joinparameter.JoinConditions(nomeColuna)
            Else
                condicao = New JoinCondition(nomeColuna, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condicao)
            End If
            Return condicao
        End Function

        ''' <summary>
        ''' Cached per JoinClause. The tear-off also reuses any condition already stored under the
        ''' column name, so repeated reads never add a duplicate.
        ''' </summary>
        Public ReadOnly Property CodEmp_cfg() As JoinCondition
            Get
                If _CodEmp_cfg_J Is Nothing Then
                    _CodEmp_cfg_J = TearOff.CodEmp_cfg
                End If
                Return _CodEmp_cfg_J
            End Get
        End Property

        Public ReadOnly Property Tipo_cfg() As JoinCondition
            Get
                If _Tipo_cfg_J Is Nothing Then
                    _Tipo_cfg_J = TearOff.Tipo_cfg
                End If
                Return _Tipo_cfg_J
            End Get
        End Property

        Public ReadOnly Property CodTipo_cfg() As JoinCondition
            Get
                If _CodTipo_cfg_J Is Nothing Then
                    _CodTipo_cfg_J = TearOff.CodTipo_cfg
                End If
                Return _CodTipo_cfg_J
            End Get
        End Property

        Public ReadOnly Property Configuracao_cfg() As JoinCondition
            Get
                If _Configuracao_cfg_J Is Nothing Then
                    _Configuracao_cfg_J = TearOff.Configuracao_cfg
                End If
                Return _Configuracao_cfg_J
            End Get
        End Property

        Public ReadOnly Property Valor_cfg() As JoinCondition
            Get
                If _Valor_cfg_J Is Nothing Then
                    _Valor_cfg_J = TearOff.Valor_cfg
                End If
                Return _Valor_cfg_J
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodEmp_cfg() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    ' Looks up by the bare column name, the same key AddJoinCondition uses when
                    ' FromJoinClause is Nothing, so both paths share one condition per column.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodEmp_cfg) Then
                        condicao = _clause.JoinConditions(ColumnNames.CodEmp_cfg)
                    Else
                        ' A new condition defaults to Equal with an empty third argument and is
                        ' stored in the JoinParameter before being returned.
                        condicao = New JoinCondition(ColumnNames.CodEmp_cfg, Parameters.CodEmp_cfg, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigEmpresas")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Tipo_cfg() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_cfg) Then
                        condicao = _clause.JoinConditions(ColumnNames.Tipo_cfg)
                    Else
                        condicao = New JoinCondition(ColumnNames.Tipo_cfg, Parameters.Tipo_cfg, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigEmpresas")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property CodTipo_cfg() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodTipo_cfg) Then
                        condicao = _clause.JoinConditions(ColumnNames.CodTipo_cfg)
                    Else
                        condicao = New JoinCondition(ColumnNames.CodTipo_cfg, Parameters.CodTipo_cfg, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigEmpresas")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Configuracao_cfg() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Configuracao_cfg) Then
                        condicao = _clause.JoinConditions(ColumnNames.Configuracao_cfg)
                    Else
                        condicao = New JoinCondition(ColumnNames.Configuracao_cfg, Parameters.Configuracao_cfg, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigEmpresas")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Valor_cfg() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Valor_cfg) Then
                        condicao = _clause.JoinConditions(ColumnNames.Valor_cfg)
                    Else
                        condicao = New JoinCondition(ColumnNames.Valor_cfg, Parameters.Valor_cfg, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigEmpresas")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        Private _CodEmp_cfg_J As JoinCondition = Nothing
        Private _Tipo_cfg_J As JoinCondition = Nothing
        Private _CodTipo_cfg_J As JoinCondition = Nothing
        Private _Configuracao_cfg_J As JoinCondition = Nothing
        Private _Valor_cfg_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias instead of throwing, so callers need to check the
        ''' result. Each read builds a new JoinClause around the stored JoinParameter.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim clausula As JoinClause
                If MyBase.Contains(JoinedAlias) Then
                    clausula = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    clausula = Nothing
                End If
                Return clausula
            End Get
        End Property
    End Class
#End Region
   
End Class
