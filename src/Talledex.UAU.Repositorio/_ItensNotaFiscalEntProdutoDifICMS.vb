' Maps rows of the ItensNotaFiscalEntProdutoDifICMS table onto a recordset entity built on
' SqlClientEntity. Each row is keyed by Empresa_infep, NumNfe_infep and Num_infep and carries
' three Double values. The constructor fixes QuerySource, which the load, insert and delete SQL
' built here all use. The typed and string properties read and write the current row through
' GetField, so a load or AddNew has to position a row before they are used. AddNew, Insert, Alter,
' Delete and GetInfoData move data between an ItensNotaFiscalEntProdutoDifICMSInfo object and that
' row, and the writing methods validate first. The nested Where, Aggregate and Join classes
' register parameters on the base Query object and cache one per column, so repeated reads add no
' duplicates until the matching reset runs.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' _ItensNotaFiscalEntProdutoDifICMS
''' </summary>
Public MustInherit Class _ItensNotaFiscalEntProdutoDifICMS
    Inherits SqlClientEntity

    ''' <summary>
    ''' Sets the table name before anything else can run. LoadAll, LoadByPrimaryKey and the insert,
    ''' update and delete commands all build their SQL from QuerySource, so a subclass that needs
    ''' another source must set it in its own constructor, before any load.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ItensNotaFiscalEntProdutoDifICMS"
    End Sub

    ''' <summary>
    ''' Only defers to the base. The Info overload further down is the one that also finds an
    ''' existing row and fills in the columns.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passing Nothing as the parameter list sends the text without any parameter declarations. The
    ''' SELECT has no condition, so it asks for every row of the table, and the Boolean is whatever
    ''' LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parms As ListDictionary = Nothing

        ' QuerySource is concatenated directly into the statement, so the text depends entirely on
        ' the value the constructor set.
        Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), parms, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Binds the three key values as named parameters and appends the base primary-key condition.
    ''' The result is the Boolean returned by LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_infep As Int16, ByVal NumNfe_infep As Int32, ByVal Num_infep As Int32) As Boolean

        Dim parms As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""

        ' The keys are added in the same order as GetPrimaryKeyFields lists them and as
        ' GetDeleteCommand appends them. Keep all three places in step if a key column changes.
        parms.Add(_ItensNotaFiscalEntProdutoDifICMS.Parameters.Empresa_infep, Empresa_infep)
        parms.Add(_ItensNotaFiscalEntProdutoDifICMS.Parameters.NumNfe_infep, NumNfe_infep)
        parms.Add(_ItensNotaFiscalEntProdutoDifICMS.Parameters.Num_infep, Num_infep)


        'se for necessário passar parâmetros sobrescreva o método
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' strWhere is still empty at this point, so sql ends with "WHERE ". The key condition
        ' arrives only when strWhere, filled below, is appended in the LoadFromSql call.
        sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere


        'caso queira utilizar a clausula where padrão do sistema
        strWhere = MyBase.GetWherePrimaryKey()
        ' The three key values travel only in parms, behind the declaration block from
        ' CriaDeclaracaoParametros. None of them is written into the SQL text itself.
        Return MyBase.LoadFromSql(sql + strWhere, parms, CommandTypeEnum.adCmdText)


    End Function


#Region "StoredProceduresMethods"
    ''' <summary>
    ''' Created on the first call and reused afterwards, so every caller of ColumnNamesCOM on this
    ''' entity gets the same instance.
    ''' </summary>
    Private _colunas As ItensNotaFiscalEntProdutoDifICMSColumnNames
    Public Function ColumnNamesCOM() As ItensNotaFiscalEntProdutoDifICMSColumnNames

        If (_colunas Is Nothing) Then
            _colunas = New ItensNotaFiscalEntProdutoDifICMSColumnNames
        End If
        Return _colunas

    End Function

#End Region


#Region "Columns Properties"


    ''' <summary>
    ''' Each typed property passes GetField both the cached Field slot from fields and the column
    ''' name, then reads or writes that column of the current row. Int16 here matches the SmallInt
    ''' parameter declared for this column.
    ''' </summary>
    Public Overridable Property Empresa_infep() As Int16
        Get
            ' Reading requires a current row. Call a load or AddNew first, because the getter does
            ' not position the recordset itself.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_infep, ColumnNames.Empresa_infep))
        End Get
        Set(value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_infep, ColumnNames.Empresa_infep), value)
        End Set
    End Property


    ''' <summary>
    ''' Int32 pairs with the SqlDbType.Int parameter. Together with Empresa_infep and Num_infep this
    ''' column forms the key used by LoadByPrimaryKey, GetDeleteCommand and FindByPrimaryKey
    ''' lookups.
    ''' </summary>
    Public Overridable Property NumNfe_infep() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumNfe_infep, ColumnNames.NumNfe_infep))
        End Get
        Set(value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumNfe_infep, ColumnNames.NumNfe_infep), value)
        End Set
    End Property


    Public Overridable Property Num_infep() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_infep, ColumnNames.Num_infep))
        End Get
        Set(value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Num_infep, ColumnNames.Num_infep), value)
        End Set
    End Property


    ''' <summary>
    ''' The three Double columns are not part of the key. AddNew with an Info overwrites them on a
    ''' row whose key already exists.
    ''' </summary>
    Public Overridable Property ValContabil_infep() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValContabil_infep, ColumnNames.ValContabil_infep))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValContabil_infep, ColumnNames.ValContabil_infep), value)
        End Set
    End Property


    Public Overridable Property PorcDiferencaICMS_Infep() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcDiferencaICMS_Infep, ColumnNames.PorcDiferencaICMS_Infep))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcDiferencaICMS_Infep, ColumnNames.PorcDiferencaICMS_Infep), value)
        End Set
    End Property


    Public Overridable Property ValDiferencaICMS_infep() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValDiferencaICMS_infep, ColumnNames.ValDiferencaICMS_infep))
        End Get
        Set(value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValDiferencaICMS_infep, ColumnNames.ValDiferencaICMS_infep), value)
        End Set
    End Property


#End Region

#Region "String Properties"


    ''' <summary>
    ''' The string wrappers map the empty string to a database NULL and back. Setting "" calls
    ''' SetColumnNull, and reading a NULL column returns String.Empty instead of a converted number.
    ''' </summary>
    Public Overridable Property s_Empresa_infep() As String
        Get
            Return If(MyBase.IsColumnNull(ColumnNames.Empresa_infep), String.Empty, MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_infep, ColumnNames.Empresa_infep)))
        End Get
        Set(value As String)
            ' In Visual Basic a String that is Nothing compares equal to String.Empty, so
            ' assigning Nothing also sets the column to NULL.
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.Empresa_infep)
            Else
                ' Non-empty text is converted by SetShortAsString and then stored through the
                ' typed setter. If the conversion throws, the assignment never happens and the
                ' column keeps its old value.
                Me.Empresa_infep = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same NULL-to-empty mapping as s_Empresa_infep, converting through the Integer helpers.
    ''' </summary>
    Public Overridable Property s_NumNfe_infep() As String
        Get
            Return If(MyBase.IsColumnNull(ColumnNames.NumNfe_infep), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(fields.NumNfe_infep, ColumnNames.NumNfe_infep)))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.NumNfe_infep)
            Else
                Me.NumNfe_infep = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_Num_infep() As String
        Get
            Return If(MyBase.IsColumnNull(ColumnNames.Num_infep), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_infep, ColumnNames.Num_infep)))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.Num_infep)
            Else
                Me.Num_infep = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Example: setting s_ValContabil_infep to "" stores NULL, and reading it back gives "" rather
    ''' than a formatted zero.
    ''' </summary>
    Public Overridable Property s_ValContabil_infep() As String
        Get
            Return If(MyBase.IsColumnNull(ColumnNames.ValContabil_infep), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(fields.ValContabil_infep, ColumnNames.ValContabil_infep)))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.ValContabil_infep)
            Else
                Me.ValContabil_infep = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_PorcDiferencaICMS_Infep() As String
        Get
            Return If(MyBase.IsColumnNull(ColumnNames.PorcDiferencaICMS_Infep), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcDiferencaICMS_Infep, ColumnNames.PorcDiferencaICMS_Infep)))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.PorcDiferencaICMS_Infep)
            Else
                Me.PorcDiferencaICMS_Infep = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_ValDiferencaICMS_infep() As String
        Get
            Return If(MyBase.IsColumnNull(ColumnNames.ValDiferencaICMS_infep), String.Empty, MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDiferencaICMS_infep, ColumnNames.ValDiferencaICMS_infep)))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                MyBase.SetColumnNull(ColumnNames.ValDiferencaICMS_infep)
            Else
                Me.ValDiferencaICMS_infep = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"

    ''' <summary>
    ''' Created lazily and bound to this entity, so every filter built through Where goes to this
    ''' entity's Query.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Later reads return the same WhereClause, which keeps its per-column caches alive
            ' between calls.
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created lazily like Where, and bound to this entity for aggregate parameters.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Reusing one AggregateClause keeps its cached aggregate parameters until
            ' AggregateClauseReset is called.
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

#End Region

#Region "COMMOM"

    ''' <summary>
    ''' Builds a positional INSERT from the full parameter list. Each parameter name, minus its @,
    ''' becomes a bracketed column and contributes one ? placeholder.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        'Default values for the SQL query
        Dim fieldNames As New StringBuilder
        Dim values As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' CreateParameters fixes the order of the six parameters. The ? placeholders are matched
        ' by position, so the column list, placeholders and values line up only because all three
        ' come from the same collection.
        Me.CreateParameters(cmd)

        ' Runs once per parameter, so with the six from CreateParameters both builders end with a
        ' trailing comma that is removed below.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            fieldNames.Append("[")
            ' The column name is taken from the parameter name, so each parameter must be named @
            ' plus its column name. Renaming one without the other changes the INSERT target.
            fieldNames.Append(param.Name.Replace("@", ""))
            fieldNames.Append("],")
            values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma, which needs at least one parameter;
        ' CreateParameters supplies six. The result is INSERT INTO
        ' [ItensNotaFiscalEntProdutoDifICMS]
        ' ([Empresa_infep],[NumNfe_infep],[Num_infep],[ValContabil_infep],[PorcDiferencaICMS_Infep],[ValDiferencaICMS_infep])
        ' VALUES (?,?,?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fieldNames.ToString(0, fieldNames.Length - 1), values.ToString(0, values.Length - 1))

        Return cmd

    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        'Default values for the SQL query
        Me.CreateParameters(cmd)
        ' The base builds the UPDATE text from the same six parameters, so its column order also
        ' depends on CreateParameters.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Uses only the three key parameters, appended in key order, because the delete identifies the
    ''' row by its key alone.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim parms As New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_ItensNotaFiscalEntProdutoDifICMS.Parameters.Empresa_infep)
        cmd.Parameters.Append(_ItensNotaFiscalEntProdutoDifICMS.Parameters.NumNfe_infep)
        cmd.Parameters.Append(_ItensNotaFiscalEntProdutoDifICMS.Parameters.Num_infep)

        'se for necessário passar parâmetros sobrescreva o método
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The declaration block comes first, followed by the DELETE. Its condition comes from
        ' GetWherePrimaryKey, the same base helper LoadByPrimaryKey uses.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Appends the three key parameters first and then the three Double values. GetInsertCommand
    ''' and GetUpdateCommand both depend on this order, so a new column has to be added here and in
    ''' Parameters together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        'cria os parâmetros
        cmd.Parameters.Append(_ItensNotaFiscalEntProdutoDifICMS.Parameters.Empresa_infep)
        cmd.Parameters.Append(_ItensNotaFiscalEntProdutoDifICMS.Parameters.NumNfe_infep)
        cmd.Parameters.Append(_ItensNotaFiscalEntProdutoDifICMS.Parameters.Num_infep)
        cmd.Parameters.Append(_ItensNotaFiscalEntProdutoDifICMS.Parameters.ValContabil_infep)
        cmd.Parameters.Append(_ItensNotaFiscalEntProdutoDifICMS.Parameters.PorcDiferencaICMS_Infep)
        cmd.Parameters.Append(_ItensNotaFiscalEntProdutoDifICMS.Parameters.ValDiferencaICMS_infep)

    End Sub

#End Region

#Region "Primary Key Fields"

    ''' <summary>
    ''' Lists the key column names in the same order used for the key parameters elsewhere in this
    ''' class.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {_ItensNotaFiscalEntProdutoDifICMS.ColumnNames.Empresa_infep, _ItensNotaFiscalEntProdutoDifICMS.ColumnNames.NumNfe_infep, _ItensNotaFiscalEntProdutoDifICMS.ColumnNames.Num_infep}
    End Function

#End Region

#Region "Indexador"

    ''' <summary>
    ''' Move para uma posição especifica do recordset.
    ''' </summary>
    ''' <param name="Index">Indice da posição</param>
    ''' <remarks>Use <c>RowCount</c> Para obter o número máximo de indices.</remarks>
    Public Sub Item(Index As Integer)

        ' Every call rewinds and walks forward, so the cost grows with Index. With RowCount 5:
        ' Item(2) makes two moves and lands on the third row; Item(9) makes four moves and
        ' ends on the last row; Item(-1) stays on the first row.
        If Index >= MyBase.RowCount Then

            ' With RowCount 0, every Index of 0 or more lands in this branch. Rewind runs, and the
            ' loop below (0 To -2) never executes.
            MyBase.Rewind()

            For i As Integer = 0 To MyBase.RowCount - 2

                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then

            ' Moving before first record
            ' Rewind recordset
            MyBase.Rewind()
        Else

            ' Rewind...
            MyBase.Rewind()

            '... then move to index
            For i As Integer = 0 To Index - 1

                MyBase.MoveNext()
            Next
        End If
    End Sub

#End Region

#Region "Join Clause"

    ''' <summary>
    ''' Stays Nothing until Joins is first read, so this class calls Query.SetJoins only for
    ''' entities that actually use joins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then

                _joins = New JoinsProxy()
                ' Registration happens once. Later reads return the same proxy, so joins added
                ' through it stay on the query for the life of the entity.
                MyBase.Query.SetJoins(_joins)

            End If
            Return _joins
        End Get
    End Property

#End Region

#Region "ValidaDados"
    ''' <summary>
    ''' The validation step shared by AddNew, Insert and Alter. A bare Throw rethrows the caught
    ''' exception with its original stack, so callers see exactly what ValidaDadosNotNull raised.
    ''' </summary>
    Private Sub ValidaDados(ByVal objItensNotaFiscalEntProdutoDifICMSInfo As ItensNotaFiscalEntProdutoDifICMSInfo)
        Try
            'Verifica campos preenchidos
            ValidaDadosNotNull(objItensNotaFiscalEntProdutoDifICMSInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "ValidaDELETE"
    Private Sub ValidaDELETE( _
                ByVal Empresa_infep As Int16, ByVal NumNfe_infep As Int32, ByVal Num_infep As Int32)

    End Sub
#End Region

#Region "ValidaDadosNotNull"
    ''' <summary>
    ''' Raises ExceptionValoresInvalidos with the collected text only when strMensagem is non-empty.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objItensNotaFiscalEntProdutoDifICMSInfo As ItensNotaFiscalEntProdutoDifICMSInfo)
        Dim strMensagem As String

        strMensagem = ""

        Try
            If strMensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", strMensagem)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "AddNew"
    ''' <summary>
    ''' Upserts into the loaded recordset. With rows loaded, it looks the key up with
    ''' FindByPrimaryKey and adds a row only if the search ends at EOF; otherwise it overwrites the
    ''' row it found. Example: with rows (1,100,1) and (1,100,2) loaded, an Info with key (1,100,2)
    ''' overwrites the second row's Doubles, while (1,100,3) appends a third row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objItensNotaFiscalEntProdutoDifICMSInfo As ItensNotaFiscalEntProdutoDifICMSInfo)
        Try
            'valida os dados.
            ValidaDados(objItensNotaFiscalEntProdutoDifICMSInfo)
            ' RowCount 0 skips the search because an empty recordset has nothing to find, so a new
            ' row is always added.
            If MyBase.RowCount <> 0 Then
                'procura pela informação. se encontro atualiza senão insere.
                MyBase.FindByPrimaryKey(objItensNotaFiscalEntProdutoDifICMSInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                'esta vazio, então add novo
                MyBase.AddNew()
            End If

            ' Whichever branch ran, the current row is the target, so all six columns, key
            ' included, are written from the Info.
            Me.Empresa_infep = objItensNotaFiscalEntProdutoDifICMSInfo.Empresa_infep
            Me.NumNfe_infep = objItensNotaFiscalEntProdutoDifICMSInfo.NumNfe_infep
            Me.Num_infep = objItensNotaFiscalEntProdutoDifICMSInfo.Num_infep
            Me.ValContabil_infep = objItensNotaFiscalEntProdutoDifICMSInfo.ValContabil_infep
            Me.PorcDiferencaICMS_Infep = objItensNotaFiscalEntProdutoDifICMSInfo.PorcDiferencaICMS_Infep
            Me.ValDiferencaICMS_infep = objItensNotaFiscalEntProdutoDifICMSInfo.ValDiferencaICMS_infep
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Insert"
    ''' <summary>
    ''' Validates, then hands the whole Info to the base Insert. Exceptions from either step reach
    ''' the caller unchanged through the bare Throw.
    ''' </summary>
    Public Sub Insert(ByVal objItensNotaFiscalEntProdutoDifICMSInfo As ItensNotaFiscalEntProdutoDifICMSInfo)
        Try
            ValidaDados(objItensNotaFiscalEntProdutoDifICMSInfo)

            MyBase.Insert(objItensNotaFiscalEntProdutoDifICMSInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Alter"
    ''' <summary>
    ''' Same validate-then-delegate pattern as Insert, passing the Info to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objItensNotaFiscalEntProdutoDifICMSInfo As ItensNotaFiscalEntProdutoDifICMSInfo)
        Try
            ValidaDados(objItensNotaFiscalEntProdutoDifICMSInfo)

            MyBase.Alter(objItensNotaFiscalEntProdutoDifICMSInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Delete"

    ''' <summary>
    ''' Builds an Info holding only the three key values, with the Double fields left at their
    ''' defaults, and forwards it to the Info overload. Both Delete paths therefore run the same
    ''' steps.
    ''' </summary>
    Public Sub Delete( _
                ByVal Empresa_infep As Int16, ByVal NumNfe_infep As Int32, ByVal Num_infep As Int32)
        Dim objItensNotaFiscalEntProdutoDifICMSInfo As ItensNotaFiscalEntProdutoDifICMSInfo
        Try

            'primeiro faz as validações dos itens obrigatórios(não nulos).
            ValidaDELETE(Empresa_infep, NumNfe_infep, Num_infep)
            objItensNotaFiscalEntProdutoDifICMSInfo = New ItensNotaFiscalEntProdutoDifICMSInfo
            objItensNotaFiscalEntProdutoDifICMSInfo.Empresa_infep = Empresa_infep
            objItensNotaFiscalEntProdutoDifICMSInfo.NumNfe_infep = NumNfe_infep
            objItensNotaFiscalEntProdutoDifICMSInfo.Num_infep = Num_infep
            Me.Delete(objItensNotaFiscalEntProdutoDifICMSInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Deletes through the base. Then, if rows are loaded in memory, it also removes the row with
    ''' the same key from the view, so the recordset stops showing it.
    ''' </summary>
    Public Sub Delete(ByVal objItensNotaFiscalEntProdutoDifICMSInfo As ItensNotaFiscalEntProdutoDifICMSInfo)
        'Declara uma nova instância do objeto
        Dim objItensNotaFiscalEntProdutoDifICMS As New ItensNotaFiscalEntProdutoDifICMS


        Try
            ValidaDELETE(objItensNotaFiscalEntProdutoDifICMSInfo.Empresa_infep, objItensNotaFiscalEntProdutoDifICMSInfo.NumNfe_infep, objItensNotaFiscalEntProdutoDifICMSInfo.Num_infep)
            'exclui o item
            MyBase.Delete(objItensNotaFiscalEntProdutoDifICMSInfo)

            'Tratamento para limpar filtro no delete
            If MyBase.RowCount <> 0 Then
                ' Saves the current position and filter first, because FindByPrimaryKey below
                ' repositions the view. RestaurarPosicaoFiltro puts both back afterwards.
                MyBase.ArmazenarPosicaoEFiltro()
                'executar o delete
                Dim objInfoFiltro As New ItensNotaFiscalEntProdutoDifICMSInfo
                ' A separate Info carrying only the key fields is used for the search, so the
                ' lookup depends on the key alone.
                objInfoFiltro.Empresa_infep = objItensNotaFiscalEntProdutoDifICMSInfo.Empresa_infep
                objInfoFiltro.NumNfe_infep = objItensNotaFiscalEntProdutoDifICMSInfo.NumNfe_infep
                objInfoFiltro.Num_infep = objItensNotaFiscalEntProdutoDifICMSInfo.Num_infep
                MyBase.FindByPrimaryKey(objInfoFiltro)

                ' EOF means no loaded row has this key, and nothing is removed locally. Otherwise
                ' only the current row is deleted and its change accepted, because adAffectCurrent
                ' limits both calls to that row.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not a row was found, so the caller gets back the position and
                ' filter saved above.
                MyBase.RestaurarPosicaoFiltro()

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "GetInfoData"
    ''' <summary>
    ''' Copies the current row into a new Info, the reverse of what AddNew with an Info does.
    ''' </summary>
    Public Function GetInfoData() As ItensNotaFiscalEntProdutoDifICMSInfo

        Dim objItensNotaFiscalEntProdutoDifICMSInfo As New ItensNotaFiscalEntProdutoDifICMSInfo
        ' The fields are copied only when there is a current row, that is, when the view is
        ' at neither BOF nor EOF. Otherwise the returned Info keeps its default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objItensNotaFiscalEntProdutoDifICMSInfo.Empresa_infep = Me.Empresa_infep
            objItensNotaFiscalEntProdutoDifICMSInfo.NumNfe_infep = Me.NumNfe_infep
            objItensNotaFiscalEntProdutoDifICMSInfo.Num_infep = Me.Num_infep
            objItensNotaFiscalEntProdutoDifICMSInfo.ValContabil_infep = Me.ValContabil_infep
            objItensNotaFiscalEntProdutoDifICMSInfo.PorcDiferencaICMS_Infep = Me.PorcDiferencaICMS_Infep
            objItensNotaFiscalEntProdutoDifICMSInfo.ValDiferencaICMS_infep = Me.ValDiferencaICMS_infep
        End If
        Return objItensNotaFiscalEntProdutoDifICMSInfo

    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Supplies the ADO parameter for each column. Every entry is a Shared getter, so no entity
    ''' instance is needed.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' The getter calls CriaADODBAParameter on every read and caches nothing, so each Append
        ''' and each where, aggregate or join condition gets the result of its own call.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_infep As UAUADODB.Parameter
            Get
                ' The name, minus @, must match ColumnNames.Empresa_infep, because
                ' GetInsertCommand and AddJoinCondition derive column names from it.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_infep", SqlDbType.SmallInt, 0)

            End Get
        End Property

        Public Shared ReadOnly Property NumNfe_infep As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumNfe_infep", SqlDbType.Int, 0)

            End Get
        End Property

        Public Shared ReadOnly Property Num_infep As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_infep", SqlDbType.Int, 0)

            End Get
        End Property

        ''' <summary>
        ''' The three Double columns are declared with DataTypeEnum.adDouble and extra size
        ''' arguments, whereas the key columns use SqlDbType values.
        ''' </summary>
        Public Shared ReadOnly Property ValContabil_infep As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValContabil_infep", DataTypeEnum.adDouble, 18, 6S)

            End Get
        End Property

        Public Shared ReadOnly Property PorcDiferencaICMS_Infep As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcDiferencaICMS_Infep", DataTypeEnum.adDouble, 18, 6S)

            End Get
        End Property

        Public Shared ReadOnly Property ValDiferencaICMS_infep As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDiferencaICMS_infep", DataTypeEnum.adDouble, 18, 6S)

            End Get
        End Property

    End Class
#End Region


#Region "ItensNotaFiscalEntProdutoDifICMSColumnNames"
    ''' <summary>
    ''' A COM-visible mirror of ColumnNames. Each instance property returns the matching constant,
    ''' giving COM clients the same strings that the ComVisible(False) ColumnNames class keeps
    ''' hidden from them.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class ItensNotaFiscalEntProdutoDifICMSColumnNames

        Public ReadOnly Property Empresa_infep As String
            Get
                Return ColumnNames.Empresa_infep
            End Get
        End Property

        Public ReadOnly Property NumNfe_infep As String
            Get
                Return ColumnNames.NumNfe_infep
            End Get
        End Property

        Public ReadOnly Property Num_infep As String
            Get
                Return ColumnNames.Num_infep
            End Get
        End Property

        Public ReadOnly Property ValContabil_infep As String
            Get
                Return ColumnNames.ValContabil_infep
            End Get
        End Property

        Public ReadOnly Property PorcDiferencaICMS_Infep As String
            Get
                Return ColumnNames.PorcDiferencaICMS_Infep
            End Get
        End Property

        Public ReadOnly Property ValDiferencaICMS_infep As String
            Get
                Return ColumnNames.ValDiferencaICMS_infep
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Constants naming each database column. Each name equals the matching parameter name without
    ''' @, and the typed properties and the where, aggregate and join conditions all use them.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Empresa_infep As String = "Empresa_infep"
        Public Const NumNfe_infep As String = "NumNfe_infep"
        Public Const Num_infep As String = "Num_infep"
        Public Const ValContabil_infep As String = "ValContabil_infep"
        Public Const PorcDiferencaICMS_Infep As String = "PorcDiferencaICMS_Infep"
        Public Const ValDiferencaICMS_infep As String = "ValDiferencaICMS_infep"

    End Class

#End Region

#Region "Fields"
    ''' <summary>
    ''' Holds one Field slot per column. The typed properties hand each slot to GetField together
    ''' with the column name.
    ''' </summary>
    Private Class MyFields

        Public Property Empresa_infep() As UAUADODB.Field

        Public Property NumNfe_infep() As UAUADODB.Field

        Public Property Num_infep() As UAUADODB.Field

        Public Property ValContabil_infep() As UAUADODB.Field

        Public Property PorcDiferencaICMS_Infep() As UAUADODB.Field

        Public Property ValDiferencaICMS_infep() As UAUADODB.Field

    End Class
#End Region

    ''' <summary>
    ''' One MyFields per entity instance, so field slots are never shared between entities.
    ''' </summary>
    Private fields As New _ItensNotaFiscalEntProdutoDifICMS.MyFields()


#Region "WhereParameter TearOff's"
    ''' <summary>
    ''' Builds equality filters for its entity. Each column property registers a WhereParameter on
    ''' the entity's Query once and returns the cached instance afterwards.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause. It keeps a back reference to the clause so it can reach
        ''' _entity.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every read creates and registers a new WhereParameter, so reading it twice adds two
            ''' conditions on the column. Use it directly to get a second filter on the same column,
            ''' and the cached property otherwise.
            ''' </summary>
            Public ReadOnly Property Empresa_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_infep, Parameters.Empresa_infep, WhereParameter.Operand.Equal)
                    ' Registration passes the entity's QuerySource as the table, tying the
                    ' condition to this table.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNfe_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNfe_infep, Parameters.NumNfe_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_infep, Parameters.Num_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValContabil_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValContabil_infep, Parameters.ValContabil_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcDiferencaICMS_Infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcDiferencaICMS_Infep, Parameters.PorcDiferencaICMS_Infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDiferencaICMS_infep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValDiferencaICMS_infep, Parameters.ValDiferencaICMS_infep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Caches the first tear-off result, so repeated reads of Where.Empresa_infep return one
        ''' parameter and add only one condition.
        ''' </summary>
        Public ReadOnly Property Empresa_infep() As WhereParameter
            Get
                If _Empresa_infep_W Is Nothing Then
                    _Empresa_infep_W = TearOff.Empresa_infep
                End If
                Return _Empresa_infep_W
            End Get
        End Property

        Public ReadOnly Property NumNfe_infep() As WhereParameter
            Get
                If _NumNfe_infep_W Is Nothing Then
                    _NumNfe_infep_W = TearOff.NumNfe_infep
                End If
                Return _NumNfe_infep_W
            End Get
        End Property

        Public ReadOnly Property Num_infep() As WhereParameter
            Get
                If _Num_infep_W Is Nothing Then
                    _Num_infep_W = TearOff.Num_infep
                End If
                Return _Num_infep_W
            End Get
        End Property

        Public ReadOnly Property ValContabil_infep() As WhereParameter
            Get
                If _ValContabil_infep_W Is Nothing Then
                    _ValContabil_infep_W = TearOff.ValContabil_infep
                End If
                Return _ValContabil_infep_W
            End Get
        End Property

        Public ReadOnly Property PorcDiferencaICMS_Infep() As WhereParameter
            Get
                If _PorcDiferencaICMS_Infep_W Is Nothing Then
                    _PorcDiferencaICMS_Infep_W = TearOff.PorcDiferencaICMS_Infep
                End If
                Return _PorcDiferencaICMS_Infep_W
            End Get
        End Property

        Public ReadOnly Property ValDiferencaICMS_infep() As WhereParameter
            Get
                If _ValDiferencaICMS_infep_W Is Nothing Then
                    _ValDiferencaICMS_infep_W = TearOff.ValDiferencaICMS_infep
                End If
                Return _ValDiferencaICMS_infep_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. WhereClauseReset clears all six.
        ''' </summary>
        Private _Empresa_infep_W As WhereParameter = Nothing
        Private _NumNfe_infep_W As WhereParameter = Nothing
        Private _Num_infep_W As WhereParameter = Nothing
        Private _ValContabil_infep_W As WhereParameter = Nothing
        Private _PorcDiferencaICMS_Infep_W As WhereParameter = Nothing
        Private _ValDiferencaICMS_infep_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the caches and flushes the query's where parameters together. Without the flush,
        ''' the next read would register a second condition. Without clearing the caches, a read
        ''' would return the old parameter without registering it again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_infep_W = Nothing
            _NumNfe_infep_W = Nothing
            _Num_infep_W = Nothing
            _ValContabil_infep_W = Nothing
            _PorcDiferencaICMS_Infep_W = Nothing
            _ValDiferencaICMS_infep_W = Nothing

            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity the clause was created for. Every registration goes to its Query.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Uses the same caching scheme as WhereClause, but each column property registers an
    ''' AggregateParameter through AddAggregateParameter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause


        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each read registers a new AggregateParameter. Unlike the where tear-off, no table
            ''' name is passed.
            ''' </summary>
            Public ReadOnly Property Empresa_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_infep, Parameters.Empresa_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumNfe_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNfe_infep, Parameters.NumNfe_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_infep, Parameters.Num_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValContabil_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValContabil_infep, Parameters.ValContabil_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcDiferencaICMS_Infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcDiferencaICMS_Infep, Parameters.PorcDiferencaICMS_Infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDiferencaICMS_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValDiferencaICMS_infep, Parameters.ValDiferencaICMS_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached like the where properties, so there is one aggregate per column unless TearOff is
        ''' used directly.
        ''' </summary>
        Public ReadOnly Property Empresa_infep() As AggregateParameter
            Get
                If _Empresa_infep_W Is Nothing Then
                    _Empresa_infep_W = TearOff.Empresa_infep
                End If
                Return _Empresa_infep_W
            End Get
        End Property

        Public ReadOnly Property NumNfe_infep() As AggregateParameter
            Get
                If _NumNfe_infep_W Is Nothing Then
                    _NumNfe_infep_W = TearOff.NumNfe_infep
                End If
                Return _NumNfe_infep_W
            End Get
        End Property

        Public ReadOnly Property Num_infep() As AggregateParameter
            Get
                If _Num_infep_W Is Nothing Then
                    _Num_infep_W = TearOff.Num_infep
                End If
                Return _Num_infep_W
            End Get
        End Property

        Public ReadOnly Property ValContabil_infep() As AggregateParameter
            Get
                If _ValContabil_infep_W Is Nothing Then
                    _ValContabil_infep_W = TearOff.ValContabil_infep
                End If
                Return _ValContabil_infep_W
            End Get
        End Property

        Public ReadOnly Property PorcDiferencaICMS_Infep() As AggregateParameter
            Get
                If _PorcDiferencaICMS_Infep_W Is Nothing Then
                    _PorcDiferencaICMS_Infep_W = TearOff.PorcDiferencaICMS_Infep
                End If
                Return _PorcDiferencaICMS_Infep_W
            End Get
        End Property

        Public ReadOnly Property ValDiferencaICMS_infep() As AggregateParameter
            Get
                If _ValDiferencaICMS_infep_W Is Nothing Then
                    _ValDiferencaICMS_infep_W = TearOff.ValDiferencaICMS_infep
                End If
                Return _ValDiferencaICMS_infep_W
            End Get
        End Property

        Private _Empresa_infep_W As AggregateParameter = Nothing
        Private _NumNfe_infep_W As AggregateParameter = Nothing
        Private _Num_infep_W As AggregateParameter = Nothing
        Private _ValContabil_infep_W As AggregateParameter = Nothing
        Private _PorcDiferencaICMS_Infep_W As AggregateParameter = Nothing
        Private _ValDiferencaICMS_infep_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Resets the caches and flushes the aggregate parameters together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_infep_W = Nothing
            _NumNfe_infep_W = Nothing
            _Num_infep_W = Nothing
            _ValContabil_infep_W = Nothing
            _PorcDiferencaICMS_Infep_W = Nothing
            _ValDiferencaICMS_infep_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

    ''' <summary>
    ''' Wraps one JoinParameter of the query and builds join conditions on it for this table's
    ''' columns. JoinsProxy creates a new JoinClause on every indexer read, so the _J caches live
    ''' only as long as one wrapper; the JoinConditions dictionary is what keeps conditions unique.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' Looks the column up in JoinConditions first and reuses any existing
                    ' condition. Reading it through several JoinClause wrappers therefore still
                    ' yields one condition per column.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_infep) Then
                        where = _clause.JoinConditions.Item(ColumnNames.Empresa_infep)
                    Else
                        ' The table name is a literal here rather than QuerySource, so renaming
                        ' the table means changing these six literals too.
                        where = New JoinCondition(ColumnNames.Empresa_infep, Parameters.Empresa_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoDifICMS")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Public ReadOnly Property NumNfe_infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumNfe_infep) Then
                        where = _clause.JoinConditions.Item(ColumnNames.NumNfe_infep)
                    Else
                        where = New JoinCondition(ColumnNames.NumNfe_infep, Parameters.NumNfe_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoDifICMS")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Public ReadOnly Property Num_infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_infep) Then
                        where = _clause.JoinConditions.Item(ColumnNames.Num_infep)
                    Else
                        where = New JoinCondition(ColumnNames.Num_infep, Parameters.Num_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoDifICMS")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Public ReadOnly Property ValContabil_infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValContabil_infep) Then
                        where = _clause.JoinConditions.Item(ColumnNames.ValContabil_infep)
                    Else
                        where = New JoinCondition(ColumnNames.ValContabil_infep, Parameters.ValContabil_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoDifICMS")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Public ReadOnly Property PorcDiferencaICMS_Infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey(ColumnNames.PorcDiferencaICMS_Infep) Then
                        where = _clause.JoinConditions.Item(ColumnNames.PorcDiferencaICMS_Infep)
                    Else
                        where = New JoinCondition(ColumnNames.PorcDiferencaICMS_Infep, Parameters.PorcDiferencaICMS_Infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoDifICMS")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Public ReadOnly Property ValDiferencaICMS_infep() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValDiferencaICMS_infep) Then
                        where = _clause.JoinConditions.Item(ColumnNames.ValDiferencaICMS_infep)
                    Else
                        where = New JoinCondition(ColumnNames.ValDiferencaICMS_infep, Parameters.ValDiferencaICMS_infep, "", WhereParameter.Operand.Equal, False, Nothing, "ItensNotaFiscalEntProdutoDifICMS")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Created once per JoinClause around the same JoinParameter it wraps.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result. ClearResultColumn empties that list
        ''' again.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the dictionary and the six caches together, so no cached property keeps
        ''' returning a condition the dictionary no longer holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_infep_J = Nothing
            _NumNfe_infep_J = Nothing
            _Num_infep_J = Nothing
            _ValContabil_infep_J = Nothing
            _PorcDiferencaICMS_Infep_J = Nothing
            _ValDiferencaICMS_infep_J = Nothing
        End Sub


        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim ParentColumn As String
            Dim condicao As JoinCondition

            If FromJoinClause Is Nothing Then
                ParentColumn = ColumnParameter.Name.Replace("@", "")
            Else
                ' Brackets around both alias and column keep the key identical across calls, which
                ' the ContainsKey lookup below depends on.
                ParentColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(ParentColumn) Then
                condicao = _joinparameter.JoinConditions.Item(ParentColumn)
            Else
                ' Unlike the tear-off conditions, no table name is passed here and that argument
                ' is Nothing.
                condicao = New JoinCondition(ParentColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condicao)
            End If

            Return condicao

        End Function

        ''' <summary>
        ''' Caches the tear-off result for this wrapper. Because the tear-off already deduplicates
        ''' through the dictionary, this cache only saves the lookup.
        ''' </summary>
        Public ReadOnly Property Empresa_infep As JoinCondition
            Get
                If _Empresa_infep_J Is Nothing Then
                    _Empresa_infep_J = TearOff.Empresa_infep
                End If
                Return _Empresa_infep_J
            End Get
        End Property


        Public ReadOnly Property NumNfe_infep As JoinCondition
            Get
                If _NumNfe_infep_J Is Nothing Then
                    _NumNfe_infep_J = TearOff.NumNfe_infep
                End If
                Return _NumNfe_infep_J
            End Get
        End Property


        Public ReadOnly Property Num_infep As JoinCondition
            Get
                If _Num_infep_J Is Nothing Then
                    _Num_infep_J = TearOff.Num_infep
                End If
                Return _Num_infep_J
            End Get
        End Property


        Public ReadOnly Property ValContabil_infep As JoinCondition
            Get
                If _ValContabil_infep_J Is Nothing Then
                    _ValContabil_infep_J = TearOff.ValContabil_infep
                End If
                Return _ValContabil_infep_J
            End Get
        End Property


        Public ReadOnly Property PorcDiferencaICMS_Infep As JoinCondition
            Get
                If _PorcDiferencaICMS_Infep_J Is Nothing Then
                    _PorcDiferencaICMS_Infep_J = TearOff.PorcDiferencaICMS_Infep
                End If
                Return _PorcDiferencaICMS_Infep_J
            End Get
        End Property


        Public ReadOnly Property ValDiferencaICMS_infep As JoinCondition
            Get
                If _ValDiferencaICMS_infep_J Is Nothing Then
                    _ValDiferencaICMS_infep_J = TearOff.ValDiferencaICMS_infep
                End If
                Return _ValDiferencaICMS_infep_J
            End Get
        End Property


        Private _Empresa_infep_J As JoinCondition = Nothing
        Private _NumNfe_infep_J As JoinCondition = Nothing
        Private _Num_infep_J As JoinCondition = Nothing
        Private _ValContabil_infep_J As JoinCondition = Nothing
        Private _PorcDiferencaICMS_Infep_J As JoinCondition = Nothing
        Private _ValDiferencaICMS_infep_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class

#Region "Join TearOff's"
    ''' <summary>
    ''' The join list registered on the query through Joins. Its indexer looks up a join by alias.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a fresh JoinClause on each read, or Nothing when the alias is not in the list,
        ''' so callers must check for Nothing before using the result.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
