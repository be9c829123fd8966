' Extends the DadosProcParamIntegracao entity with join building and with record operations that
' move data between the loaded ADODB recordset and DadosProcParamIntegracaoInfo objects. Joins
' creates a JoinsProxy once and registers it with Query. Indexing that proxy by alias wraps the
' stored JoinParameter in a JoinClause, whose per-column properties find or create JoinConditions
' keyed by column name. AddNew, Insert and Alter first run the not-null validation, then fill the
' current row or call the base operation. Delete removes the row through the base class and then
' from the local recordset by primary key. GetInfoData copies the current row back into a new
' Info.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.Modelo
Imports Talledex.UAU.Repositorio.DadosProcParamIntegracao

Partial Public MustInherit Class _DadosProcParamIntegracao

    Inherits SqlClientEntity

#Region "Joins Section"

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. For
    ''' example, Index 2 with 5 rows means Rewind and two MoveNext calls, leaving the cursor on
    ''' the third row. An Index at or above RowCount steps RowCount - 1 times and leaves the
    ''' cursor on the last row. Zero or a negative Index rewinds to the first row. The cost is
    ''' linear in Index.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If Index >= Me.RowCount Then
            Me.Rewind()

            ' When RowCount is 0 the upper bound is -2, so the body never runs and the call only
            ' rewinds.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            Me.Rewind()
        Else

            Me.Rewind()

            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' This class is used to add a join condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Every condition property of this clause reads from and adds to the JoinConditions of the
        ''' JoinParameter kept here.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first use and reused afterwards. It works on the same JoinParameter, so the
        ''' cached properties below and direct TearOff access share one condition dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Passes the name to the JoinParameter as a result column taken from the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the condition dictionary and also every cached condition field. Without the
        ''' second part, the properties below would keep returning conditions that are no longer in
        ''' the dictionary, and the TearOff would never be asked to create fresh ones.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_ProcPar_J = Nothing
            _NumProc_ProcPar_J = Nothing
            _Obra_ProcPar_J = Nothing
            _CasaDecQtde_ProcPar_J = Nothing
            _CasaDecPreco_ProcPar_J = Nothing
            _CodDepartamento_ProcPar_J = Nothing
            _Comentario_ProcPar_J = Nothing
            _CodPesNovoBeneficiario_ProcPar_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition = Nothing
            Dim fromColumn As String
            If FromJoinClause Is Nothing Then
                fromColumn = ColumnParameter.Name.Replace("@", "")
            Else
                fromColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(fromColumn) Then
                jc = _joinparameter.JoinConditions(fromColumn)
            Else
                ' Created with an empty third argument and Nothing for the last two; the TearOff
                ' properties pass the table name as the last argument instead.
                jc = New JoinCondition(fromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_ProcPar() As JoinCondition
                Get
                    Dim where As JoinCondition

                    ' The bare column name is the key here, so an alias-qualified key such as
                    ' [P].[Empresa_ProcPar] added by AddJoinCondition with a FromJoinClause never
                    ' matches it.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ProcPar) Then

                        where = _clause.JoinConditions(ColumnNames.Empresa_ProcPar)

                    Else

                        where = New JoinCondition(ColumnNames.Empresa_ProcPar, Parameters.Empresa_ProcPar, "", WhereParameter.Operand.Equal, False, Nothing, "DadosProcParamIntegracao")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_ProcPar() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumProc_ProcPar) Then

                        where = _clause.JoinConditions(ColumnNames.NumProc_ProcPar)

                    Else

                        where = New JoinCondition(ColumnNames.NumProc_ProcPar, Parameters.NumProc_ProcPar, "", WhereParameter.Operand.Equal, False, Nothing, "DadosProcParamIntegracao")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ProcPar() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_ProcPar) Then

                        where = _clause.JoinConditions(ColumnNames.Obra_ProcPar)

                    Else

                        where = New JoinCondition(ColumnNames.Obra_ProcPar, Parameters.Obra_ProcPar, "", WhereParameter.Operand.Equal, False, Nothing, "DadosProcParamIntegracao")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CasaDecQtde_ProcPar() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.CasaDecQtde_ProcPar) Then

                        where = _clause.JoinConditions(ColumnNames.CasaDecQtde_ProcPar)

                    Else

                        where = New JoinCondition(ColumnNames.CasaDecQtde_ProcPar, Parameters.CasaDecQtde_ProcPar, "", WhereParameter.Operand.Equal, False, Nothing, "DadosProcParamIntegracao")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CasaDecPreco_ProcPar() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.CasaDecPreco_ProcPar) Then

                        where = _clause.JoinConditions(ColumnNames.CasaDecPreco_ProcPar)

                    Else

                        where = New JoinCondition(ColumnNames.CasaDecPreco_ProcPar, Parameters.CasaDecPreco_ProcPar, "", WhereParameter.Operand.Equal, False, Nothing, "DadosProcParamIntegracao")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodDepartamento_ProcPar() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodDepartamento_ProcPar) Then

                        where = _clause.JoinConditions(ColumnNames.CodDepartamento_ProcPar)

                    Else

                        where = New JoinCondition(ColumnNames.CodDepartamento_ProcPar, Parameters.CodDepartamento_ProcPar, "", WhereParameter.Operand.Equal, False, Nothing, "DadosProcParamIntegracao")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Comentario_ProcPar() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Comentario_ProcPar) Then

                        where = _clause.JoinConditions(ColumnNames.Comentario_ProcPar)

                    Else

                        where = New JoinCondition(ColumnNames.Comentario_ProcPar, Parameters.Comentario_ProcPar, "", WhereParameter.Operand.Equal, False, Nothing, "DadosProcParamIntegracao")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesNovoBeneficiario_ProcPar() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodPesNovoBeneficiario_ProcPar) Then

                        where = _clause.JoinConditions(ColumnNames.CodPesNovoBeneficiario_ProcPar)

                    Else

                        where = New JoinCondition(ColumnNames.CodPesNovoBeneficiario_ProcPar, Parameters.CodPesNovoBeneficiario_ProcPar, "", WhereParameter.Operand.Equal, False, Nothing, "DadosProcParamIntegracao")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter shared with the owning JoinClause.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Cached after first access; the TearOff lookup runs only while the field is Nothing, that
        ''' is, at first and again after ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property Empresa_ProcPar() As JoinCondition
            Get
                If _Empresa_ProcPar_J Is Nothing Then
                    _Empresa_ProcPar_J = TearOff.Empresa_ProcPar
                End If
                Return _Empresa_ProcPar_J
            End Get
        End Property

        Public ReadOnly Property NumProc_ProcPar() As JoinCondition
            Get
                If _NumProc_ProcPar_J Is Nothing Then
                    _NumProc_ProcPar_J = TearOff.NumProc_ProcPar
                End If
                Return _NumProc_ProcPar_J
            End Get
        End Property

        Public ReadOnly Property Obra_ProcPar() As JoinCondition
            Get
                If _Obra_ProcPar_J Is Nothing Then
                    _Obra_ProcPar_J = TearOff.Obra_ProcPar
                End If
                Return _Obra_ProcPar_J
            End Get
        End Property

        Public ReadOnly Property CasaDecQtde_ProcPar() As JoinCondition
            Get
                If _CasaDecQtde_ProcPar_J Is Nothing Then
                    _CasaDecQtde_ProcPar_J = TearOff.CasaDecQtde_ProcPar
                End If
                Return _CasaDecQtde_ProcPar_J
            End Get
        End Property

        Public ReadOnly Property CasaDecPreco_ProcPar() As JoinCondition
            Get
                If _CasaDecPreco_ProcPar_J Is Nothing Then
                    _CasaDecPreco_ProcPar_J = TearOff.CasaDecPreco_ProcPar
                End If
                Return _CasaDecPreco_ProcPar_J
            End Get
        End Property

        Public ReadOnly Property CodDepartamento_ProcPar() As JoinCondition
            Get
                If _CodDepartamento_ProcPar_J Is Nothing Then
                    _CodDepartamento_ProcPar_J = TearOff.CodDepartamento_ProcPar
                End If
                Return _CodDepartamento_ProcPar_J
            End Get
        End Property

        Public ReadOnly Property Comentario_ProcPar() As JoinCondition
            Get
                If _Comentario_ProcPar_J Is Nothing Then
                    _Comentario_ProcPar_J = TearOff.Comentario_ProcPar
                End If
                Return _Comentario_ProcPar_J
            End Get
        End Property

        Public ReadOnly Property CodPesNovoBeneficiario_ProcPar() As JoinCondition
            Get
                If _CodPesNovoBeneficiario_ProcPar_J Is Nothing Then
                    _CodPesNovoBeneficiario_ProcPar_J = TearOff.CodPesNovoBeneficiario_ProcPar
                End If
                Return _CodPesNovoBeneficiario_ProcPar_J
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column for the properties above, all reset together by
        ''' ClearJoinConditions.
        ''' </summary>
        Private _Empresa_ProcPar_J As JoinCondition = Nothing
        Private _NumProc_ProcPar_J As JoinCondition = Nothing
        Private _Obra_ProcPar_J As JoinCondition = Nothing
        Private _CasaDecQtde_ProcPar_J As JoinCondition = Nothing
        Private _CasaDecPreco_ProcPar_J As JoinCondition = Nothing
        Private _CodDepartamento_ProcPar_J As JoinCondition = Nothing
        Private _Comentario_ProcPar_J As JoinCondition = Nothing
        Private _CodPesNovoBeneficiario_ProcPar_J As JoinCondition = Nothing

        ''' <summary>
        ''' The wrapped join, also handed to the TearOff when it is first created.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' This class gets a automatic reference to a JoinClause instance.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy

        Inherits ListJoinsParameter

        '' <summary>
        '' Obtém uma referência "JoinClause" com base no "JoinedAlias".
        '' </summary>
        '' <param name="JoinedAlias">O Join alias</param>
        Public Overloads Default ReadOnly Property Items(ByVal JoinedAlias As String) As JoinClause
            Get
                ' A new JoinClause is built on every access, so its cached condition fields and
                ' its TearOff do not survive between indexer calls; the conditions themselves stay
                ' in the JoinParameter. An alias not in the list yields Nothing, which callers
                ' must check before use.
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' This class holds a reference to a JoinsProxy instance.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is created and handed to Query.SetJoins only once per entity, so every
            ' later call returns the same list the query was given.
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

#End Region

    ''' <summary>
    ''' Only the not-null check runs here. The bare Throw rethrows, so callers see the original
    ''' exception and stack.
    ''' </summary>
    Private Sub ValidaDados(objDadosProcParamIntegracaoInfo As DadosProcParamIntegracaoInfo)
        Try

            ValidaDadosNotNull(objDadosProcParamIntegracaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Empresa_ProcPar As Short, NumProc_ProcPar As Integer, Obra_ProcPar As String)
    End Sub

    ''' <summary>
    ''' Collects the names of columns found as Nothing, each followed by a comma, and throws
    ''' ExceptionValoresInvalidos with that list. Only Obra_ProcPar is checked: when it is Nothing
    ''' the message is "Obra_ProcPar,". An empty string is not Nothing and passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objDadosProcParamIntegracaoInfo As DadosProcParamIntegracaoInfo)
        Dim Msg As String = ""
        Try
            If objDadosProcParamIntegracaoInfo.Obra_ProcPar Is Nothing Then
                Msg += "Obra_ProcPar,"
            End If
            If Msg <> "" Then
                Throw New ExceptionValoresInvalidos("", Msg)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works as an upsert on the loaded rows. When rows exist, FindByPrimaryKey positions the
    ''' recordset on the matching row, and a new row is added only when that search ends at EOF;
    ''' otherwise the found row is overwritten. With no rows loaded the search is skipped and a row
    ''' is always added.
    ''' </summary>
    Public Overloads Sub AddNew(objDadosProcParamIntegracaoInfo As DadosProcParamIntegracaoInfo)

        Try

            ValidaDados(objDadosProcParamIntegracaoInfo)

            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objDadosProcParamIntegracaoInfo)


                If CType(DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The five columns copied without a null check are the three key columns and the two
            ' decimal-place columns; the remaining three may be null and are handled below.
            Empresa_ProcPar = objDadosProcParamIntegracaoInfo.Empresa_ProcPar
            NumProc_ProcPar = objDadosProcParamIntegracaoInfo.NumProc_ProcPar
            Obra_ProcPar = objDadosProcParamIntegracaoInfo.Obra_ProcPar
            CasaDecQtde_ProcPar = objDadosProcParamIntegracaoInfo.CasaDecQtde_ProcPar
            CasaDecPreco_ProcPar = objDadosProcParamIntegracaoInfo.CasaDecPreco_ProcPar
            ' A null in the Info is written as a column null instead of going through the typed
            ' setter, so the row receives a null rather than whatever the Info's typed property
            ' returns.
            If objDadosProcParamIntegracaoInfo.IsColumnNull(objDadosProcParamIntegracaoInfo.ColumnNames.CodDepartamento_ProcPar) Then
                Me.SetColumnNull(objDadosProcParamIntegracaoInfo.ColumnNames.CodDepartamento_ProcPar)
            Else
                CodDepartamento_ProcPar = objDadosProcParamIntegracaoInfo.CodDepartamento_ProcPar
            End If
            If objDadosProcParamIntegracaoInfo.IsColumnNull(objDadosProcParamIntegracaoInfo.ColumnNames.Comentario_ProcPar) Then
                Me.SetColumnNull(objDadosProcParamIntegracaoInfo.ColumnNames.Comentario_ProcPar)
            Else
                Comentario_ProcPar = objDadosProcParamIntegracaoInfo.Comentario_ProcPar
            End If
            If objDadosProcParamIntegracaoInfo.IsColumnNull(objDadosProcParamIntegracaoInfo.ColumnNames.CodPesNovoBeneficiario_ProcPar) Then
                Me.SetColumnNull(objDadosProcParamIntegracaoInfo.ColumnNames.CodPesNovoBeneficiario_ProcPar)
            Else
                CodPesNovoBeneficiario_ProcPar = objDadosProcParamIntegracaoInfo.CodPesNovoBeneficiario_ProcPar
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base call, so an Info with Obra_ProcPar Nothing throws
    ''' ExceptionValoresInvalidos before the base Insert is reached.
    ''' </summary>
    Public Sub Insert(objDadosProcParamIntegracaoInfo As DadosProcParamIntegracaoInfo)
        Try
            ValidaDados(objDadosProcParamIntegracaoInfo)
            MyBase.Insert(objDadosProcParamIntegracaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validate first, then the base Alter.
    ''' </summary>
    Public Sub Alter(objDadosProcParamIntegracaoInfo As DadosProcParamIntegracaoInfo)
        Try
            ValidaDados(objDadosProcParamIntegracaoInfo)
            MyBase.Alter(objDadosProcParamIntegracaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info carrying only the three key values and delegates to the other overload, so
    ''' both paths share the recordset update.
    ''' </summary>
    Public Sub Delete(Empresa_ProcPar As Short, NumProc_ProcPar As Integer, Obra_ProcPar As String)
        Try
            ValidaDELETE(Empresa_ProcPar, NumProc_ProcPar, Obra_ProcPar)
            Dim objDadosProcParamIntegracaoInfo As New DadosProcParamIntegracaoInfo()

            objDadosProcParamIntegracaoInfo.Empresa_ProcPar = Empresa_ProcPar
            objDadosProcParamIntegracaoInfo.NumProc_ProcPar = NumProc_ProcPar
            objDadosProcParamIntegracaoInfo.Obra_ProcPar = Obra_ProcPar
            Delete(objDadosProcParamIntegracaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(objDadosProcParamIntegracaoInfo As DadosProcParamIntegracaoInfo)
        Dim objDadosProcParamIntegracao As DadosProcParamIntegracao = New DadosProcParamIntegracao()
        Try
            ValidaDELETE(objDadosProcParamIntegracaoInfo.Empresa_ProcPar, objDadosProcParamIntegracaoInfo.NumProc_ProcPar, objDadosProcParamIntegracaoInfo.Obra_ProcPar)

            ' The base Delete runs first. The rest keeps the rows already loaded in this entity in
            ' step with it, and is skipped when no rows are loaded.
            MyBase.Delete(objDadosProcParamIntegracaoInfo)
            If Me.RowCount <> 0 Then

                ' FindByPrimaryKey below moves the cursor, so position and filter are saved here;
                ' RestaurarPosicaoFiltro puts them back afterwards.
                Me.ArmazenarPosicaoEFiltro()

                Dim objDadosProcParamIntegracaoInfoFK As New DadosProcParamIntegracaoInfo()

                objDadosProcParamIntegracaoInfoFK.Empresa_ProcPar = objDadosProcParamIntegracaoInfo.Empresa_ProcPar
                objDadosProcParamIntegracaoInfoFK.NumProc_ProcPar = objDadosProcParamIntegracaoInfo.NumProc_ProcPar
                objDadosProcParamIntegracaoInfoFK.Obra_ProcPar = objDadosProcParamIntegracaoInfo.Obra_ProcPar
                ' A separate Info holding only the key values is searched. EOF afterwards means no
                ' loaded row matches, and then nothing is removed locally.
                Me.FindByPrimaryKey(objDadosProcParamIntegracaoInfoFK)

                If Not CType(DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' Both calls use adAffectCurrent, which limits them to the row the search
                    ' found.
                    CType(DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()

            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function GetInfoData() As DadosProcParamIntegracaoInfo
        Dim objDadosProcParamIntegracaoInfo As New DadosProcParamIntegracaoInfo()
        ' Skipped when EOF or BOF is true, that is, when there is no current row, as with
        ' an empty recordset. In that case the returned Info carries only its defaults.
        If Not CType(DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(DefaultView, UAUADODB.RecordsetClass).BOF Then
            objDadosProcParamIntegracaoInfo.Empresa_ProcPar = Empresa_ProcPar
            objDadosProcParamIntegracaoInfo.NumProc_ProcPar = NumProc_ProcPar
            objDadosProcParamIntegracaoInfo.Obra_ProcPar = Obra_ProcPar
            objDadosProcParamIntegracaoInfo.CasaDecQtde_ProcPar = CasaDecQtde_ProcPar
            objDadosProcParamIntegracaoInfo.CasaDecPreco_ProcPar = CasaDecPreco_ProcPar
            ' Nullable columns are copied only when not null, so a null leaves the Info property
            ' at its default.
            If Not IsColumnNull("CodDepartamento_ProcPar") Then
                objDadosProcParamIntegracaoInfo.CodDepartamento_ProcPar = CodDepartamento_ProcPar
            End If
            If Not IsColumnNull("Comentario_ProcPar") Then
                objDadosProcParamIntegracaoInfo.Comentario_ProcPar = Comentario_ProcPar
            End If
            If Not IsColumnNull("CodPesNovoBeneficiario_ProcPar") Then
                objDadosProcParamIntegracaoInfo.CodPesNovoBeneficiario_ProcPar = CodPesNovoBeneficiario_ProcPar
            End If
        End If
        Return objDadosProcParamIntegracaoInfo
    End Function
End Class
