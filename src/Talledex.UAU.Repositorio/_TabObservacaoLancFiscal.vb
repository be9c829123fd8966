' Maps the TabObservacaoLancFiscal table onto a SqlClientEntity with five columns keyed by
' Codigo_tolf. Typed and string-form properties read and write the current row, while LoadAll and
' LoadByPrimaryKey fill the recordset. The overridden builders produce parameterised INSERT,
' UPDATE and DELETE text from the shared Parameters factory and the column order fixed in
' CreateParameters. The AddNew, Insert, Alter and Delete wrappers take a
' TabObservacaoLancFiscalInfo, check its required fields, then hand off to the base entity, and
' GetInfoData copies the current row back out. Where, Aggregate and Joins are created on first
' read and register column conditions with the base Query, each caching one condition per column
' until its reset runs.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery

Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' Being MustInherit, this type is only used through a subclass; the constructor points QuerySource
''' at the table, and every SQL string built below reads QuerySource at call time.
''' </summary>
Public MustInherit Class _TabObservacaoLancFiscal
    Inherits SqlClientEntity

#Region " Where Clause "
    ''' <summary>
    ''' Both clause objects are created on first read of their property and kept for the entity's
    ''' lifetime, so the per-column parameters cached inside them survive between reads until their
    ''' reset methods run.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    Public ReadOnly Property Where() As WhereClause
        Get
            ' The clause is built with this entity, so every condition it registers goes to this
            ' entity's Query and uses this entity's QuerySource.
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
#End Region

#Region " Insert, Update, Delete Methods "
    ''' <summary>
    ''' Builds an INSERT covering all five columns in the order CreateParameters appends them, with
    ''' positional ? placeholders so the ADO parameters bind by position. With the constructor's
    ''' QuerySource the text is INSERT INTO [TabObservacaoLancFiscal]
    ''' ([Codigo_tolf],[Descr_tolf],[AtInat_tolf],[DataCad_tolf],[UsrCad_tolf]) VALUES (?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass()

        Dim sqlFields As System.Text.StringBuilder = New StringBuilder()
        Dim sqlValues As System.Text.StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' Each parameter adds one bracketed column and one placeholder, so the two lists always
        ' have the same count and order.
        For Each p As Parameter In cmd.Parameters
            sqlFields.Append("[")
            ' Parameter names carry an @ prefix, so stripping it yields the column name, e.g.
            ' @Descr_tolf becomes Descr_tolf.
            sqlFields.Append(p.Name.Replace("@", ""))
            sqlFields.Append("],")

            sqlValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma that both builders end with; this
        ' depends on CreateParameters having appended at least one parameter, since an empty
        ' builder would ask for a length of -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlFields.ToString(0, sqlFields.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Supplies all five parameters and lets the base GetSQLUpdate turn that collection into the
    ''' statement text, so the column order here also follows CreateParameters.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the Codigo_tolf parameter is appended, matching the single column GetPrimaryKeyFields
    ''' returns, so the key value is all a delete needs.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sqlWhere As StringBuilder = New StringBuilder()

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_TabObservacaoLancFiscal.Parameters.Codigo_tolf)

        ' The text CriaDeclaracaoParametros builds from the command's parameters comes first and
        ' the DELETE is appended after it, so the key parameter has to be appended before this
        ' call.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + QuerySource + "] WHERE " + GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Fixes the parameter order shared by the INSERT column list and the UPDATE text; adding a
    ''' column means adding it here as well as to Parameters, ColumnNames, MyFields and the typed
    ''' properties.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_TabObservacaoLancFiscal.Parameters.Codigo_tolf)
        cmd.Parameters.Append(_TabObservacaoLancFiscal.Parameters.Descr_tolf)
        cmd.Parameters.Append(_TabObservacaoLancFiscal.Parameters.AtInat_tolf)
        cmd.Parameters.Append(_TabObservacaoLancFiscal.Parameters.DataCad_tolf)
        cmd.Parameters.Append(_TabObservacaoLancFiscal.Parameters.UsrCad_tolf)

    End Sub

#End Region

#Region " FillCollection (Public methods) "
    ''' <summary>
    ''' Generated by MyGeneration using the UAU Template
    ''' </summary>
    ''' <returns>bool</returns>
    Public Function LoadAll() As Boolean
        ' Selects every column of every row of QuerySource with no filter; the Boolean is passed
        ' straight back from the base LoadFromSql.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Generated by MyGeneration using the UAU Template
    ''' </summary>
    ''' <returns>bool</returns>
    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_tolf As String) As Boolean
        ' The dictionary pairs the key parameter with the caller's value so LoadFromSql can bind
        ' it; the final text is the parameter prefix, then SELECT * ... WHERE, then the key
        ' condition from GetWherePrimaryKey.
        Dim dicParametros As New ListDictionary()
        Dim sqlWhere As String = ""
        dicParametros.Add(_TabObservacaoLancFiscal.Parameters.Codigo_tolf, Codigo_tolf)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(dicParametros)
        ' sqlWhere is still empty here, so this line ends at WHERE and the key condition is only
        ' attached in the LoadFromSql call below.
        sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere
        sqlWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql + sqlWhere, dicParametros, CommandTypeEnum.adCmdText)
    End Function
#End Region

#Region "IEnumerable Members"
    ''' <summary>
    ''' Positions the cursor on the row at zero-based Index by rewinding and stepping forward,
    ''' so each call costs Index moves. Index 0 or below stays on the first row. Index at or
    ''' beyond RowCount moves RowCount - 1 times and ends on the last row. Example: with 3
    ''' rows, Index 2 rewinds and moves twice to the third row, while Index 5 moves twice and
    ''' leaves the cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' With RowCount 0, any Index of 0 or more takes this branch and the loop runs from 0 to
        ' -2, so nothing moves after the rewind.
        If (Index >= MyBase.RowCount) Then
            MyBase.Rewind()
            For i = 0 To (MyBase.RowCount - 2)
                MyBase.MoveNext()
            Next i
        ElseIf (Index <= 0) Then
            MyBase.Rewind()
            Exit Sub
        Else
            MyBase.Rewind()
            For i = 0 To (Index - 1)
                MyBase.MoveNext()
            Next i
        End If
    End Sub
#End Region

#Region " _joins "
    ''' <summary>
    ''' Created on the first read of Joins and handed to Query.SetJoins only then; later reads
    ''' return the same proxy, so joins added through it accumulate on the one query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property


#End Region
#Region " Stored Procedures "
    ''' <summary>
    ''' Generated by MyGeneration using the UAU Template
    ''' </summary>
    ''' <param name="objTabObservacaoLancFiscalInfo">Uma instancia do tipo TabObservacaoLancFiscalInfo que será usado como base para inserir os dados.</param>
    Private Sub ValidaDados(ByVal objTabObservacaoLancFiscalInfo As TabObservacaoLancFiscalInfo)
        ' The required-field test is the only check made, and its exception reaches the caller
        ' unchanged.
        Try
            ValidaDadosNotNull(objTabObservacaoLancFiscalInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Generated by MyGeneration using the UAU Template
    ''' </summary>
    ''' <param name="Codigo_tolf">Passar aqui o parâmetro para exclusão</param>
    Private Sub ValidaDELETE(ByVal Codigo_tolf As String)
    End Sub

    ''' <summary>
    ''' Generated by MyGeneration using the UAU Template
    ''' </summary>
    ''' <param name="objTabObservacaoLancFiscalInfo">Uma instancia do tipo TabObservacaoLancFiscalInfo que será usado como base para inserir os dados.</param>
    Private Sub ValidaDadosNotNull(ByVal objTabObservacaoLancFiscalInfo As TabObservacaoLancFiscalInfo)
        ' Each missing required field appends its name and a comma, so with Codigo_tolf and
        ' UsrCad_tolf both missing the list reads Codigo_tolf,UsrCad_tolf, with the trailing comma
        ' kept.
        Dim strCamposAik As String = "" 'String para receber os campos obrigatórios da tabela e que estão em branco
        Try
            ' The three string fields are tested against Nothing only, so an empty string passes;
            ' AtInat_tolf is not among the required fields.
            If (objTabObservacaoLancFiscalInfo.Codigo_tolf Is Nothing) Then strCamposAik += "Codigo_tolf,"
            If (objTabObservacaoLancFiscalInfo.Descr_tolf Is Nothing) Then strCamposAik += "Descr_tolf,"
            ' DataCad_tolf is a DateTime value and cannot be Nothing, so the test compares it with
            ' a midnight literal given in string form instead.
            If (objTabObservacaoLancFiscalInfo.DataCad_tolf = "#12:00:00 AM#") Then strCamposAik += "DataCad_tolf,"
            If (objTabObservacaoLancFiscalInfo.UsrCad_tolf Is Nothing) Then strCamposAik += "UsrCad_tolf,"
            'Levanta a exceção caso existam campos obrigatórios em branco
            If (strCamposAik <> "") Then
                ' The comma-separated list of blank fields goes to ExceptionValoresInvalidos as
                ' its second argument.
                Dim myException As New ExceptionValoresInvalidos("", strCamposAik)
                Throw myException
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' <para>Adiciona um objeto do tipo TabObservacaoLancFiscalInfo na tabela.</para> 
    ''' <para>Gerado a partir da stored-procedure sp_addTabObservacaoLancFiscal</para>
    ''' Generated by MyGeneration using the UAU Template
    ''' </summary>
    ''' <param name="objTabObservacaoLancFiscalInfo">Uma instancia do tipo TabObservacaoLancFiscalInfo que será usado como base para inserir os dados.</param>
    Public Overloads Sub AddNew(ByVal objTabObservacaoLancFiscalInfo As TabObservacaoLancFiscalInfo)
        ' With rows loaded, the key is looked up first; when a row with that key is found no row
        ' is added, so a key already present is overwritten in memory rather than duplicated.
        Try
            Me.ValidaDados(objTabObservacaoLancFiscalInfo)
            'Se o Recordset estiver vazio, apenas adicionar, caso contrário procurar pela Chave primária e apenas adicionar caso o resultado retorne vazio
            If (MyBase.RowCount <> 0) Then
                MyBase.FindByPrimaryKey(objTabObservacaoLancFiscalInfo)
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' These assignments act on whichever row is current: the new row from AddNew or the
            ' row FindByPrimaryKey positioned on.
            Me.Codigo_tolf = objTabObservacaoLancFiscalInfo.Codigo_tolf
            Me.Descr_tolf = objTabObservacaoLancFiscalInfo.Descr_tolf
            Me.AtInat_tolf = objTabObservacaoLancFiscalInfo.AtInat_tolf
            Me.DataCad_tolf = objTabObservacaoLancFiscalInfo.DataCad_tolf
            Me.UsrCad_tolf = objTabObservacaoLancFiscalInfo.UsrCad_tolf
        Catch ex As Exception : Throw
        End Try
    End Sub


    ''' <summary>
    ''' <para>Adiciona diretamente um objeto do tipo TabObservacaoLancFiscalInfo na tabela.</para> 
    ''' <para>Validando apenas o NOT NULL</para>
    ''' <para>Gerado a partir da stored-procedure sp_addTabObservacaoLancFiscal</para>
    ''' Generated by MyGeneration using the UAU Template
    ''' </summary>
    ''' <param name="objTabObservacaoLancFiscalInfo">Uma instancia do tipo TabObservacaoLancFiscalInfo que será usado como base para inserir os dados.</param>
    Public Sub Insert(ByVal objTabObservacaoLancFiscalInfo As TabObservacaoLancFiscalInfo)
        Try
            ' Validation runs before the base Insert, so an Info with a required field missing
            ' never reaches the database call.
            Me.ValidaDados(objTabObservacaoLancFiscalInfo)
            MyBase.Insert(objTabObservacaoLancFiscalInfo)
        Catch ex As Exception : Throw
        End Try
    End Sub


    ''' <summary>
    ''' <para>Atualiza um objeto do tipo TabObservacaoLancFiscalInfo na tabela.</para> 
    ''' <para>Gerado a partir da stored-procedure sp_alterTabObservacaoLancFiscal</para>
    ''' Generated by MyGeneration using the UAU Template
    ''' </summary>
    ''' <param name="objTabObservacaoLancFiscalInfo">Uma instancia do tipo TabObservacaoLancFiscalInfo que será usado como base para alterar o tipo.</param>
    Public Sub Alter(ByVal objTabObservacaoLancFiscalInfo As TabObservacaoLancFiscalInfo)
        Try
            ' Alter validates the whole Info the same way, so every required field must be filled
            ' even when only some of them change.
            Me.ValidaDados(objTabObservacaoLancFiscalInfo)
            MyBase.Alter(objTabObservacaoLancFiscalInfo)
        Catch ex As Exception : Throw
        End Try
    End Sub


    ''' <summary>
    ''' <para>Exclui um objeto do tipo TabObservacaoLancFiscalInfo na tabela.</para> 
    ''' <para>Gerado a partir da stored-procedure sp_deleteTabObservacaoLancFiscal</para>
    ''' Generated by MyGeneration using the UAU Template
    ''' </summary>
    ''' <param name="Codigo_tolf"></param>
    Public Sub Delete(ByVal Codigo_tolf As String)
        Try
            Me.ValidaDELETE(Codigo_tolf)
            ' Wraps the key in an otherwise empty Info and routes to the Info overload, which uses
            ' only Codigo_tolf.
            Dim objDadoh As New TabObservacaoLancFiscalInfo
            objDadoh.Codigo_tolf = Codigo_tolf

            Me.Delete(objDadoh)
        Catch ex As Exception : Throw
        End Try
    End Sub

    ''' <summary>
    ''' <para>Exclui um objeto do tipo TabObservacaoLancFiscalInfo na tabela.</para> 
    ''' <para>Gerado a partir da stored-procedure sp_deleteTabObservacaoLancFiscal</para>
    ''' Generated by MyGeneration using the UAU Template
    ''' </summary>
    ''' <param name="objTabObservacaoLancFiscalInfo">Uma instancia do tipo TabObservacaoLancFiscalInfo que será usado como base para excluir.</param>
    Public Sub Delete(ByVal objTabObservacaoLancFiscalInfo As TabObservacaoLancFiscalInfo)
        Dim objTabObservacaoLancFiscal As New TabObservacaoLancFiscal
        Try
            Me.ValidaDELETE(objTabObservacaoLancFiscalInfo.Codigo_tolf)
            ' After the base Delete, the block below removes the same key from the loaded
            ' recordset so the in-memory rows stay in step with the delete.
            MyBase.Delete(objTabObservacaoLancFiscalInfo)
            'Procura pela chave primaria para verificar a foi excluida
            If (MyBase.RowCount <> 0) Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor and
                ' restored afterwards, so the caller's current row and filter come back whether or
                ' not the key is found.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objDadoh As New TabObservacaoLancFiscalInfo
                objDadoh.Codigo_tolf = objTabObservacaoLancFiscalInfo.Codigo_tolf
                MyBase.FindByPrimaryKey(objDadoh)
                If (Not Me.DefaultView.EOF) Then 'Se encontrar excluir
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent) 'Exclui o dado no recordset
                    Me.AcceptChanges(AffectEnum.adAffectCurrent) 'Salva as alterações em memória
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception : Throw
        End Try
    End Sub
#End Region

#Region " Get Info Data "

    ''' <summary>
    ''' Generated by MyGeneration using the UAU Template
    ''' </summary>
    ''' <returns>
    ''' Retorna um objeto do tipo TabObservacaoLancFiscalInfo com os dados atuais.
    ''' </returns>
    Public Function GetInfoData() As TabObservacaoLancFiscalInfo
        ' A fresh Info is made on every call, so the caller gets its own copy that later cursor
        ' moves do not affect.
        Dim objTabObservacaoLancFiscal As TabObservacaoLancFiscalInfo
        objTabObservacaoLancFiscal = New TabObservacaoLancFiscalInfo()
        'Não retorna valores se não houver registro corrente
        If (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            Return objTabObservacaoLancFiscal
        End If
        ' Values are read through the typed properties, so each column arrives already converted
        ' to the Info's types.
        objTabObservacaoLancFiscal.Codigo_tolf = Me.Codigo_tolf
        objTabObservacaoLancFiscal.Descr_tolf = Me.Descr_tolf
        objTabObservacaoLancFiscal.AtInat_tolf = Me.AtInat_tolf
        objTabObservacaoLancFiscal.DataCad_tolf = Me.DataCad_tolf
        objTabObservacaoLancFiscal.UsrCad_tolf = Me.UsrCad_tolf
        Return objTabObservacaoLancFiscal
    End Function

#End Region

#Region " Parameters "

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read rather than caching a value, with
    ''' VarChar sizes 6 for the key, 500 for the description and 8 for the user, and size 0 for the
    ''' TinyInt and DateTime columns.
    ''' </summary>
    <ComVisible(False)> _
    Public class Parameters

        Public shared ReadOnly Property Codigo_tolf() As UAUADODB.Parameter
            Get
                return UAUADODBUtil.CriaADODBAParameter("@Codigo_tolf", SqlDbType.VarChar, 6)
            End Get
        End Property

        Public shared ReadOnly Property Descr_tolf() As UAUADODB.Parameter
            Get
                return UAUADODBUtil.CriaADODBAParameter("@Descr_tolf", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public shared ReadOnly Property AtInat_tolf() As UAUADODB.Parameter
            Get
                return UAUADODBUtil.CriaADODBAParameter("@AtInat_tolf", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public shared ReadOnly Property DataCad_tolf() As UAUADODB.Parameter
            Get
                return UAUADODBUtil.CriaADODBAParameter("@DataCad_tolf", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public shared ReadOnly Property UsrCad_tolf() As UAUADODB.Parameter
            Get
                return UAUADODBUtil.CriaADODBAParameter("@UsrCad_tolf", SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Exposes the same column names as instance properties for COM callers, while ColumnNames
    ''' keeps them as constants hidden from COM.
    ''' </summary>
    <ComClass()> _
    Public Class TabObservacaoLancFiscalColumnNames

        Public ReadOnly Property Codigo_tolf() As String
            Get
                Return "Codigo_tolf"
            End Get
        End Property

        Public ReadOnly Property Descr_tolf() As String
            Get
                Return "Descr_tolf"
            End Get
        End Property

        Public ReadOnly Property AtInat_tolf() As String
            Get
                Return "AtInat_tolf"
            End Get
        End Property

        Public ReadOnly Property DataCad_tolf() As String
            Get
                Return "DataCad_tolf"
            End Get
        End Property

        Public ReadOnly Property UsrCad_tolf() As String
            Get
                Return "UsrCad_tolf"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Created on the first ColumnNamesCOM call and reused on every later call.
    ''' </summary>
    Private ase As TabObservacaoLancFiscalColumnNames
    Public Function ColumnNamesCOM() As TabObservacaoLancFiscalColumnNames
        If ase Is Nothing Then
            ase = New TabObservacaoLancFiscalColumnNames()
        End If

        Return ase
    End Function



    ''' <summary>
    ''' Column keys used by the accessors, the null checks and the where, aggregate and join
    ''' tear-offs; each value equals its parameter name without the @.
    ''' </summary>
    <ComVisible(False)>
    Public class ColumnNames
        Public Const Codigo_tolf As String = "Codigo_tolf"
        Public Const Descr_tolf As String = "Descr_tolf"
        Public Const AtInat_tolf As String = "AtInat_tolf"
        Public Const DataCad_tolf As String = "DataCad_tolf"
        Public Const UsrCad_tolf As String = "UsrCad_tolf"

    End Class
#End Region

#Region " _whereClause "

#Region "WhereParameter TearOff's"
    ''' <summary>
    ''' Holds one cached WhereParameter per column for this entity. The first read of a column
    ''' property creates and registers an equality condition through TearOff; later reads return
    ''' that same object, so repeated reads add it to the query once. WhereClauseReset drops the
    ''' cache and flushes the query, after which the next read registers a fresh condition.
    ''' </summary>
    <ComVisible(False)>
    Public class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off is built per clause and reused; the tear-off itself keeps no per-column
        ''' state.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Unlike the cached properties, every read here builds a new equality WhereParameter and
        ''' registers it with the entity's Query under QuerySource, so reading TearOff.Codigo_tolf
        ''' twice adds two conditions on that column.
        ''' </summary>
        <ComVisible(False)>
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_tolf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_tolf, Parameters.Codigo_tolf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_tolf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_tolf, Parameters.Descr_tolf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_tolf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_tolf, Parameters.AtInat_tolf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_tolf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_tolf, Parameters.DataCad_tolf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_tolf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_tolf, Parameters.UsrCad_tolf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Reading this property is what registers the condition, so merely touching it adds an
        ''' equality test on Codigo_tolf to the query.
        ''' </summary>
        Public ReadOnly Property Codigo_tolf() As WhereParameter 
            Get
                If _Codigo_tolf_W Is Nothing Then
                    _Codigo_tolf_W = TearOff.Codigo_tolf
                End If
                Return _Codigo_tolf_W
            End Get
        End Property

        Public ReadOnly Property Descr_tolf() As WhereParameter 
            Get
                If _Descr_tolf_W Is Nothing Then
                    _Descr_tolf_W = TearOff.Descr_tolf
                End If
                Return _Descr_tolf_W
            End Get
        End Property

        Public ReadOnly Property AtInat_tolf() As WhereParameter 
            Get
                If _AtInat_tolf_W Is Nothing Then
                    _AtInat_tolf_W = TearOff.AtInat_tolf
                End If
                Return _AtInat_tolf_W
            End Get
        End Property

        Public ReadOnly Property DataCad_tolf() As WhereParameter 
            Get
                If _DataCad_tolf_W Is Nothing Then
                    _DataCad_tolf_W = TearOff.DataCad_tolf
                End If
                Return _DataCad_tolf_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_tolf() As WhereParameter 
            Get
                If _UsrCad_tolf_W Is Nothing Then
                    _UsrCad_tolf_W = TearOff.UsrCad_tolf
                End If
                Return _UsrCad_tolf_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing means no condition has been registered for that column through this clause since
        ''' creation or the last reset.
        ''' </summary>
        Private _Codigo_tolf_W As WhereParameter = Nothing
        Private _Descr_tolf_W As WhereParameter = Nothing
        Private _AtInat_tolf_W As WhereParameter = Nothing
        Private _DataCad_tolf_W As WhereParameter = Nothing
        Private _UsrCad_tolf_W As WhereParameter = Nothing


        ''' <summary>
        ''' Clearing only the caches would leave old conditions on the query, and flushing only the
        ''' query would leave cached objects no longer registered; both happen together so the next
        ''' read starts clean.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Codigo_tolf_W = Nothing
            _Descr_tolf_W = Nothing
            _AtInat_tolf_W = Nothing
            _DataCad_tolf_W = Nothing
            _UsrCad_tolf_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class
#End Region	

#Region " _aggregateClause "
#Region "AggregateParameter TearOff's"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates: the first read of a column property registers one
    ''' AggregateParameter through TearOff and caches it, and AggregateClauseReset clears both the
    ''' cache and the query's aggregate list.
    ''' </summary>
    <ComVisible(false)>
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

        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Every read creates and registers a new AggregateParameter; registration here takes only
        ''' the parameter, with no QuerySource.
        ''' </summary>
        <ComVisible(false)>
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Codigo_tolf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_tolf, Parameters.Codigo_tolf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_tolf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_tolf, Parameters.Descr_tolf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_tolf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_tolf, Parameters.AtInat_tolf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_tolf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_tolf, Parameters.DataCad_tolf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_tolf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_tolf, Parameters.UsrCad_tolf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
#End Region	

        ''' <summary>
        ''' Cached after the first read, so reading Aggregate.Codigo_tolf repeatedly registers one
        ''' aggregate on that column.
        ''' </summary>
        Public ReadOnly Property Codigo_tolf() As AggregateParameter 
            Get
                If _Codigo_tolf_W Is Nothing Then
                    _Codigo_tolf_W = TearOff.Codigo_tolf
                End If
                Return _Codigo_tolf_W
            End Get
        End Property

        Public ReadOnly Property Descr_tolf() As AggregateParameter 
            Get
                If _Descr_tolf_W Is Nothing Then
                    _Descr_tolf_W = TearOff.Descr_tolf
                End If
                Return _Descr_tolf_W
            End Get
        End Property

        Public ReadOnly Property AtInat_tolf() As AggregateParameter 
            Get
                If _AtInat_tolf_W Is Nothing Then
                    _AtInat_tolf_W = TearOff.AtInat_tolf
                End If
                Return _AtInat_tolf_W
            End Get
        End Property

        Public ReadOnly Property DataCad_tolf() As AggregateParameter 
            Get
                If _DataCad_tolf_W Is Nothing Then
                    _DataCad_tolf_W = TearOff.DataCad_tolf
                End If
                Return _DataCad_tolf_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_tolf() As AggregateParameter 
            Get
                If _UsrCad_tolf_W Is Nothing Then
                    _UsrCad_tolf_W = TearOff.UsrCad_tolf
                End If
                Return _UsrCad_tolf_W
            End Get
        End Property

        Private _Codigo_tolf_W As AggregateParameter = Nothing
        Private _Descr_tolf_W As AggregateParameter = Nothing
        Private _AtInat_tolf_W As AggregateParameter = Nothing
        Private _DataCad_tolf_W As AggregateParameter = Nothing
        Private _UsrCad_tolf_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the five caches and the query's aggregate parameters together, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Codigo_tolf_W = Nothing
            _Descr_tolf_W = Nothing
            _AtInat_tolf_W = Nothing
            _DataCad_tolf_W = Nothing
            _UsrCad_tolf_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class	

#End Region	

#Region " _Joins "
#Region "JoinParameter TearOff's"
    ''' <summary>
    ''' Wraps one JoinParameter from the query's join list. The conditions live in that
    ''' JoinParameter's JoinConditions dictionary, while the _J fields only cache them per wrapper;
    ''' JoinsProxy returns a new JoinClause on each index, so those caches start empty each time,
    ''' yet the tear-off still finds the stored condition by column name.
    ''' </summary>
    <ComVisible(false)>
    Public class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        
        ''' <summary>
        ''' The tear-off is given the JoinParameter itself, not this wrapper, so conditions it
        ''' creates land in the shared dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Both result-column methods act straight on the wrapped JoinParameter, so their effect
        ''' outlives this wrapper.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clearing empties the shared dictionary. The JoinCondition objects cached in this
        ''' clause's _J fields are set back to Nothing too.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Codigo_tolf_J = Nothing
            _Descr_tolf_J = Nothing
            _AtInat_tolf_J = Nothing
            _DataCad_tolf_J = Nothing
            _UsrCad_tolf_J = Nothing
        End Sub

        ''' <summary>
        ''' Keys the condition by the bare column name when FromJoinClause is Nothing, otherwise by
        ''' that clause's joined alias and column; alias T1 with Parameters.Codigo_tolf gives
        ''' [T1].[Codigo_tolf]. An entry already under that key is returned as is, so Operand only
        ''' takes effect the first time.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jcondition As JoinCondition
            Dim LeftField as string
            If FromJoinClause Is nothing Then
                LeftField = ColumnParameter.Name.Replace("@", "")
            Else
                LeftField = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' Without an alias the key equals the bare column name the tear-off properties use, so
            ' AddJoinCondition(Nothing, Parameters.Descr_tolf) and Descr_tolf return the same
            ' condition.
            If _joinparameter.JoinConditions.ContainsKey(LeftField) Then
                jcondition = _joinparameter.JoinConditions(LeftField)
            Else
                ' Conditions made here pass Nothing as the last argument, whereas the tear-off
                ' properties pass TabObservacaoLancFiscal.
                jcondition = new JoinCondition(LeftField, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jcondition)
            End If
            Return jcondition
        End Function

        Public ReadOnly Property Codigo_tolf() As JoinCondition
            Get
                If _Codigo_tolf_J Is Nothing Then
                    _Codigo_tolf_J = TearOff.Codigo_tolf
                End If

                Return _Codigo_tolf_J
            End Get
        End Property

        Public ReadOnly Property Descr_tolf() As JoinCondition
            Get
                If _Descr_tolf_J Is Nothing Then
                    _Descr_tolf_J = TearOff.Descr_tolf
                End If

                Return _Descr_tolf_J
            End Get
        End Property

        Public ReadOnly Property AtInat_tolf() As JoinCondition
            Get
                If _AtInat_tolf_J Is Nothing Then
                    _AtInat_tolf_J = TearOff.AtInat_tolf
                End If

                Return _AtInat_tolf_J
            End Get
        End Property

        Public ReadOnly Property DataCad_tolf() As JoinCondition
            Get
                If _DataCad_tolf_J Is Nothing Then
                    _DataCad_tolf_J = TearOff.DataCad_tolf
                End If

                Return _DataCad_tolf_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_tolf() As JoinCondition
            Get
                If _UsrCad_tolf_J Is Nothing Then
                    _UsrCad_tolf_J = TearOff.UsrCad_tolf
                End If

                Return _UsrCad_tolf_J
            End Get
        End Property

        Private _Codigo_tolf_J As JoinCondition = nothing
        Private _Descr_tolf_J As JoinCondition = nothing
        Private _AtInat_tolf_J As JoinCondition = nothing
        Private _DataCad_tolf_J As JoinCondition = nothing
        Private _UsrCad_tolf_J As JoinCondition = nothing


        Private _joinparameter As JoinParameter


        ''' <summary>
        ''' Looks each column's condition up in the JoinParameter's dictionary by its bare column
        ''' name and creates and adds an equality condition only when none is stored, so repeated
        ''' reads, even through different JoinClause wrappers, return one shared condition per
        ''' column.
        ''' </summary>
        <ComVisible(False)>
        Public class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Codigo_tolf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_tolf) Then
                        where = Me._clause.JoinConditions(ColumnNames.Codigo_tolf)
                    Else
                        where = new JoinCondition(ColumnNames.Codigo_tolf, Parameters.Codigo_tolf, "", WhereParameter.Operand.Equal, False, nothing, "TabObservacaoLancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_tolf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descr_tolf) Then
                        where = Me._clause.JoinConditions(ColumnNames.Descr_tolf)
                    Else
                        where = new JoinCondition(ColumnNames.Descr_tolf, Parameters.Descr_tolf, "", WhereParameter.Operand.Equal, False, nothing, "TabObservacaoLancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_tolf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_tolf) Then
                        where = Me._clause.JoinConditions(ColumnNames.AtInat_tolf)
                    Else
                        where = new JoinCondition(ColumnNames.AtInat_tolf, Parameters.AtInat_tolf, "", WhereParameter.Operand.Equal, False, nothing, "TabObservacaoLancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_tolf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_tolf) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataCad_tolf)
                    Else
                        where = new JoinCondition(ColumnNames.DataCad_tolf, Parameters.DataCad_tolf, "", WhereParameter.Operand.Equal, False, nothing, "TabObservacaoLancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_tolf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_tolf) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrCad_tolf)
                    Else
                        where = new JoinCondition(ColumnNames.UsrCad_tolf, Parameters.UsrCad_tolf, "", WhereParameter.Operand.Equal, False, nothing, "TabObservacaoLancFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class
#End Region	

    End Class

    <ComVisible(false)>
    Public class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Shadows the base indexer to wrap the JoinParameter stored under a joined alias; an alias
        ''' not in the list gives Nothing, so callers must check the result before using it.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return new JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region	

    ''' <summary>
    ''' One Field slot per column, each Nothing when the entity is created; every typed property
    ''' passes its slot together with the column name to the base GetField.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Only forwards to the base AddNew; the Info overload above builds on it and fills the new
    ''' row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    Public Sub New() 
        ' QuerySource names the table for the SQL builders, the load methods and the where
        ' registrations, all of which read it when called.
        Me.QuerySource = "TabObservacaoLancFiscal"
    End Sub

#Region "BackClass"        

    ''' <summary>
    ''' The typed accessors go through the base getter and setter matching each column's SQL type:
    ''' String for the VarChar columns, Byte for the TinyInt and DateTime for the date.
    ''' </summary>
    Public Overridable Property Codigo_tolf() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Codigo_tolf, ColumnNames.Codigo_tolf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Codigo_tolf, ColumnNames.Codigo_tolf), Value)
        End Set
    End Property

    Public Overridable Property Descr_tolf() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descr_tolf, ColumnNames.Descr_tolf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descr_tolf, ColumnNames.Descr_tolf), Value)
        End Set
    End Property

    Public Overridable Property AtInat_tolf() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AtInat_tolf, ColumnNames.AtInat_tolf))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AtInat_tolf, ColumnNames.AtInat_tolf), Value)
        End Set
    End Property

    Public Overridable Property DataCad_tolf() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_tolf, ColumnNames.DataCad_tolf))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_tolf, ColumnNames.DataCad_tolf), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_tolf() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_tolf, ColumnNames.UsrCad_tolf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_tolf, ColumnNames.UsrCad_tolf), Value)
        End Set
    End Property


#End Region

#Region "String Properties"
    ''' <summary>
    ''' If this property is NULL then Me.IsColumnNull(ColumnNames.??) will
    ''' return True. This is the opposite of ADO, where a True means
    ''' the value IS NOT NULL.
    ''' <para>VB.NET Syntax:</para>
    ''' <para>instance.s_??? = String.Empty</para>
    ''' <para>C# Syntax:</para>
    ''' <para>instance.s_??? = String.Empty;</para>
    ''' Set NULL value to this property:
    ''' <para>VB.NET Syntax:</para>
    ''' <para>instance.s_??? = Nothing</para>
    ''' <para>C# Syntax:</para>
    ''' <para>instance.s_??? = null;</para>
    ''' </summary>
    Public Overridable Property s_Codigo_tolf() As String
        Get
            ' Together with the setter, NULL and the empty string are treated alike: NULL reads
            ' back as String.Empty and String.Empty writes NULL.
            If Me.IsColumnNull(ColumnNames.Codigo_tolf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_tolf, ColumnNames.Codigo_tolf))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string comparison counts Nothing as equal to String.Empty, so assigning Nothing
            ' also lands in this branch and sets the column to NULL.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Codigo_tolf)
            Else
                ' Non-empty text passes through SetStringAsString and then the typed setter, so it
                ' is stored exactly as the typed property would store it.
                Me.Codigo_tolf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' If this property is NULL then Me.IsColumnNull(ColumnNames.??) will
    ''' return True. This is the opposite of ADO, where a True means
    ''' the value IS NOT NULL.
    ''' <para>VB.NET Syntax:</para>
    ''' <para>instance.s_??? = String.Empty</para>
    ''' <para>C# Syntax:</para>
    ''' <para>instance.s_??? = String.Empty;</para>
    ''' Set NULL value to this property:
    ''' <para>VB.NET Syntax:</para>
    ''' <para>instance.s_??? = Nothing</para>
    ''' <para>C# Syntax:</para>
    ''' <para>instance.s_??? = null;</para>
    ''' </summary>
    Public Overridable Property s_Descr_tolf() As String
        Get
            If Me.IsColumnNull(ColumnNames.Descr_tolf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_tolf, ColumnNames.Descr_tolf))
            End If
        End Get
        Set(ByVal Value As String)
            ' Same rule as s_Codigo_tolf: an empty string or Nothing clears the description to
            ' NULL.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Descr_tolf)
            Else
                Me.Descr_tolf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' If this property is NULL then Me.IsColumnNull(ColumnNames.??) will
    ''' return True. This is the opposite of ADO, where a True means
    ''' the value IS NOT NULL.
    ''' <para>VB.NET Syntax:</para>
    ''' <para>instance.s_??? = String.Empty</para>
    ''' <para>C# Syntax:</para>
    ''' <para>instance.s_??? = String.Empty;</para>
    ''' Set NULL value to this property:
    ''' <para>VB.NET Syntax:</para>
    ''' <para>instance.s_??? = Nothing</para>
    ''' <para>C# Syntax:</para>
    ''' <para>instance.s_??? = null;</para>
    ''' </summary>
    Public Overridable Property s_AtInat_tolf() As String
        Get
            If Me.IsColumnNull(ColumnNames.AtInat_tolf) Then
                Return String.Empty
            Else
                ' The byte is turned into text by GetByteAsString only when the column holds a
                ' value, so NULL never reaches the Byte getter here.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_tolf, ColumnNames.AtInat_tolf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.AtInat_tolf)
            Else
                ' Non-empty text has to become a Byte through SetByteAsString before the typed
                ' setter runs, so only values from 0 to 255 can be stored this way.
                Me.AtInat_tolf = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' If this property is NULL then Me.IsColumnNull(ColumnNames.??) will
    ''' return True. This is the opposite of ADO, where a True means
    ''' the value IS NOT NULL.
    ''' <para>VB.NET Syntax:</para>
    ''' <para>instance.s_??? = String.Empty</para>
    ''' <para>C# Syntax:</para>
    ''' <para>instance.s_??? = String.Empty;</para>
    ''' Set NULL value to this property:
    ''' <para>VB.NET Syntax:</para>
    ''' <para>instance.s_??? = Nothing</para>
    ''' <para>C# Syntax:</para>
    ''' <para>instance.s_??? = null;</para>
    ''' </summary>
    Public Overridable Property s_DataCad_tolf() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_tolf) Then
                Return String.Empty
            Else
                ' The date is formatted by GetDateTimeAsString only when the column is not NULL.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_tolf, ColumnNames.DataCad_tolf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataCad_tolf)
            Else
                ' Non-empty text becomes a DateTime through SetDateTimeAsString before the typed
                ' setter runs, while empty text gives NULL rather than a default date.
                Me.DataCad_tolf = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' If this property is NULL then Me.IsColumnNull(ColumnNames.??) will
    ''' return True. This is the opposite of ADO, where a True means
    ''' the value IS NOT NULL.
    ''' <para>VB.NET Syntax:</para>
    ''' <para>instance.s_??? = String.Empty</para>
    ''' <para>C# Syntax:</para>
    ''' <para>instance.s_??? = String.Empty;</para>
    ''' Set NULL value to this property:
    ''' <para>VB.NET Syntax:</para>
    ''' <para>instance.s_??? = Nothing</para>
    ''' <para>C# Syntax:</para>
    ''' <para>instance.s_??? = null;</para>
    ''' </summary>
    Public Overridable Property s_UsrCad_tolf() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_tolf) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_tolf, ColumnNames.UsrCad_tolf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrCad_tolf)
            Else
                ' Same pattern as the other string forms: non-empty text reaches the typed
                ' UsrCad_tolf setter, and empty text or Nothing sets NULL.
                Me.UsrCad_tolf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


#End Region

    
    ''' <summary>
    ''' A private holder with one auto-property per column, reachable only through the fields
    ''' instance above.
    ''' </summary>
    Private Class MyFields 
        Public Sub New()
        End Sub
        Public Property Codigo_tolf As Field
        
        Public Property Descr_tolf As Field
        
        Public Property AtInat_tolf As Field
        
        Public Property DataCad_tolf As Field
        
        Public Property UsrCad_tolf As Field
    End Class
    ''' <summary>
    ''' The key has a single column, Codigo_tolf, matching the single key parameter supplied by
    ''' GetDeleteCommand and LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() as String()
        Return new String() {ColumnNames.Codigo_tolf }
    End Function
    
End Class
