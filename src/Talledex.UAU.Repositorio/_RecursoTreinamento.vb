' Maps the RecursoTreinamento table onto an ADODB-backed entity whose typed properties read and
' write the current row of a loaded result set. The Where, Aggregate and Joins builders turn
' column picks into parameter objects that are registered in the shared Query of the base class.
' The Parameters class is the single source of ADODB parameters, and the same list feeds the
' insert, update and delete commands and LoadByPrimaryKey. AddNew, Insert, Alter and Delete take a
' RecursoTreinamentoInfo. Delete also removes the matching row from the locally loaded rows, and
' GetInfoData copies the current row back into an info.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' The class holds a loaded set of rows with a cursor. Every typed property below acts on whichever
''' row is current, so the cursor must be positioned first, with Item, FindByPrimaryKey or a load.
''' </summary>
Public MustInherit Class _RecursoTreinamento
    Inherits UAU.DAL.SqlClientEntity

    Public Sub New()
        ' QuerySource is read by the INSERT, DELETE and SELECT text and by every where-parameter
        ' registration, so it has to be set before any of those run.
        Me.QuerySource = "RecursoTreinamento"
    End Sub

#Region "Where Clause"
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept only so its Query and QuerySource can be reached when parameters are
        ''' registered.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' Created once per WhereClause and reused, because TearOffWhereParameter holds no
                ' state other than the back reference.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumSol_RecTre() As WhereParameter
                Get
                    ' Parameters.NumSol_RecTre returns a new ADODB parameter on every call, so
                    ' this condition owns its own parameter object. It is registered under
                    ' QuerySource before being returned.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSol_RecTre, Parameters.NumSol_RecTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTipRec_RecTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTipRec_RecTre, Parameters.NumTipRec_RecTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Utilizado_RecTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Utilizado_RecTre, Parameters.Utilizado_RecTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_RecTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_RecTre, Parameters.Qtde_RecTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPrecoUnit_RecTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValPrecoUnit_RecTre, Parameters.ValPrecoUnit_RecTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Emp_RecTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Emp_RecTre, Parameters.Emp_RecTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_RecTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_RecTre, Parameters.Anexos_RecTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Lazy and idempotent: the parameter is built and registered only when the backing field
        ''' is Nothing, which holds until WhereClauseReset runs.
        ''' </summary>
        Public ReadOnly Property NumSol_RecTre() As WhereParameter
            Get
                If _NumSol_RecTre_W Is Nothing Then
                    _NumSol_RecTre_W = TearOff.NumSol_RecTre
                End If
                Return _NumSol_RecTre_W
            End Get
        End Property

        Public ReadOnly Property NumTipRec_RecTre() As WhereParameter
            Get
                If _NumTipRec_RecTre_W Is Nothing Then
                    _NumTipRec_RecTre_W = TearOff.NumTipRec_RecTre
                End If
                Return _NumTipRec_RecTre_W
            End Get
        End Property

        Public ReadOnly Property Utilizado_RecTre() As WhereParameter
            Get
                If _Utilizado_RecTre_W Is Nothing Then
                    _Utilizado_RecTre_W = TearOff.Utilizado_RecTre
                End If
                Return _Utilizado_RecTre_W
            End Get
        End Property

        Public ReadOnly Property Qtde_RecTre() As WhereParameter
            Get
                If _Qtde_RecTre_W Is Nothing Then
                    _Qtde_RecTre_W = TearOff.Qtde_RecTre
                End If
                Return _Qtde_RecTre_W
            End Get
        End Property

        Public ReadOnly Property ValPrecoUnit_RecTre() As WhereParameter
            Get
                If _ValPrecoUnit_RecTre_W Is Nothing Then
                    _ValPrecoUnit_RecTre_W = TearOff.ValPrecoUnit_RecTre
                End If
                Return _ValPrecoUnit_RecTre_W
            End Get
        End Property

        Public ReadOnly Property Emp_RecTre() As WhereParameter
            Get
                If _Emp_RecTre_W Is Nothing Then
                    _Emp_RecTre_W = TearOff.Emp_RecTre
                End If
                Return _Emp_RecTre_W
            End Get
        End Property

        Public ReadOnly Property Anexos_RecTre() As WhereParameter
            Get
                If _Anexos_RecTre_W Is Nothing Then
                    _Anexos_RecTre_W = TearOff.Anexos_RecTre
                End If
                Return _Anexos_RecTre_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots for the where properties. Nothing means the column has no condition
        ''' registered through this clause since the last reset.
        ''' </summary>
        Private _NumSol_RecTre_W As WhereParameter = Nothing
        Private _NumTipRec_RecTre_W As WhereParameter = Nothing
        Private _Utilizado_RecTre_W As WhereParameter = Nothing
        Private _Qtde_RecTre_W As WhereParameter = Nothing
        Private _ValPrecoUnit_RecTre_W As WhereParameter = Nothing
        Private _Emp_RecTre_W As WhereParameter = Nothing
        Private _Anexos_RecTre_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed together. Flushing the query without clearing these slots would
        ''' leave the properties returning parameters that are no longer in the query. Clearing the
        ''' slots without flushing would leave old conditions active while new reads register
        ''' duplicates.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumSol_RecTre_W = Nothing
            _NumTipRec_RecTre_W = Nothing
            _Utilizado_RecTre_W = Nothing
            _Qtde_RecTre_W = Nothing
            _ValPrecoUnit_RecTre_W = Nothing
            _Emp_RecTre_W = Nothing
            _Anexos_RecTre_W = Nothing
            ' This flush goes through the entity's Query, so conditions added directly via TearOff
            ' are dropped along with the cached ones.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Built on first use around Me and kept for the life of the entity, so every caller shares one
    ''' set of cached where parameters.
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
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumSol_RecTre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSol_RecTre, Parameters.NumSol_RecTre)
                    ' Unlike where parameters, aggregates are added without the QuerySource
                    ' argument.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTipRec_RecTre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTipRec_RecTre, Parameters.NumTipRec_RecTre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Utilizado_RecTre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Utilizado_RecTre, Parameters.Utilizado_RecTre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_RecTre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_RecTre, Parameters.Qtde_RecTre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPrecoUnit_RecTre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValPrecoUnit_RecTre, Parameters.ValPrecoUnit_RecTre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Emp_RecTre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Emp_RecTre, Parameters.Emp_RecTre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_RecTre() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_RecTre, Parameters.Anexos_RecTre)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        Public ReadOnly Property NumSol_RecTre() As AggregateParameter
            Get
                ' Lazy like the where properties: registered once, then reused until
                ' AggregateClauseReset.
                If _NumSol_RecTre_W Is Nothing Then
                    _NumSol_RecTre_W = TearOff.NumSol_RecTre
                End If
                Return _NumSol_RecTre_W
            End Get
        End Property

        Public ReadOnly Property NumTipRec_RecTre() As AggregateParameter
            Get
                If _NumTipRec_RecTre_W Is Nothing Then
                    _NumTipRec_RecTre_W = TearOff.NumTipRec_RecTre
                End If
                Return _NumTipRec_RecTre_W
            End Get
        End Property

        Public ReadOnly Property Utilizado_RecTre() As AggregateParameter
            Get
                If _Utilizado_RecTre_W Is Nothing Then
                    _Utilizado_RecTre_W = TearOff.Utilizado_RecTre
                End If
                Return _Utilizado_RecTre_W
            End Get
        End Property

        Public ReadOnly Property Qtde_RecTre() As AggregateParameter
            Get
                If _Qtde_RecTre_W Is Nothing Then
                    _Qtde_RecTre_W = TearOff.Qtde_RecTre
                End If
                Return _Qtde_RecTre_W
            End Get
        End Property

        Public ReadOnly Property ValPrecoUnit_RecTre() As AggregateParameter
            Get
                If _ValPrecoUnit_RecTre_W Is Nothing Then
                    _ValPrecoUnit_RecTre_W = TearOff.ValPrecoUnit_RecTre
                End If
                Return _ValPrecoUnit_RecTre_W
            End Get
        End Property

        Public ReadOnly Property Emp_RecTre() As AggregateParameter
            Get
                If _Emp_RecTre_W Is Nothing Then
                    _Emp_RecTre_W = TearOff.Emp_RecTre
                End If
                Return _Emp_RecTre_W
            End Get
        End Property

        Public ReadOnly Property Anexos_RecTre() As AggregateParameter
            Get
                If _Anexos_RecTre_W Is Nothing Then
                    _Anexos_RecTre_W = TearOff.Anexos_RecTre
                End If
                Return _Anexos_RecTre_W
            End Get
        End Property

        Private _NumSol_RecTre_W As AggregateParameter = Nothing
        Private _NumTipRec_RecTre_W As AggregateParameter = Nothing
        Private _Utilizado_RecTre_W As AggregateParameter = Nothing
        Private _Qtde_RecTre_W As AggregateParameter = Nothing
        Private _ValPrecoUnit_RecTre_W As AggregateParameter = Nothing
        Private _Emp_RecTre_W As AggregateParameter = Nothing
        Private _Anexos_RecTre_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cache and query list are cleared together, for the same reason as in WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumSol_RecTre_W = Nothing
            _NumTipRec_RecTre_W = Nothing
            _Utilizado_RecTre_W = Nothing
            _Qtde_RecTre_W = Nothing
            _ValPrecoUnit_RecTre_W = Nothing
            _Emp_RecTre_W = Nothing
            _Anexos_RecTre_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created on first access and then shared, so the aggregate cache lives as long as the entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause

        Get

            If _aggregateClause Is Nothing Then

                _aggregateClause = New AggregateClause(Me)

            End If

            Return _aggregateClause

        End Get

    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' Builds a positional INSERT from the same parameter list that CreateParameters fills. The
    ''' column list and the "?" placeholders come out in append order, and ADODB binds "?" by
    ''' position. With the seven parameters it yields INSERT INTO [RecursoTreinamento]
    ''' ([NumSol_RecTre],[NumTipRec_RecTre],[Utilizado_RecTre],[Qtde_RecTre],[ValPrecoUnit_RecTre],[Emp_RecTre],[Anexos_RecTre])
    ''' VALUES (?,?,?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New CommandClass()
        Dim names As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim values As System.Text.StringBuilder = New System.Text.StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' Column names are taken from the parameter names with "@" removed, so each parameter
            ' name must be "@" plus the exact column name.
            names.Append("[" & p.Name.Replace("@", "") & "],")
            values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma left by the loop. CreateParameters
        ' appends seven parameters, so both builders end in a comma when this runs.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, names.ToString(0, names.Length - 1), values.ToString(0, values.Length - 1))
        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same seven parameters in the same order as the insert. GetSQLUpdate in the base
    ''' class builds the statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the three key columns are bound, in the order Emp_RecTre, NumSol_RecTre,
    ''' NumTipRec_RecTre, which matches GetPrimaryKeyFields. The text is the parameter declarations
    ''' from CriaDeclaracaoParametros followed by the DELETE and the key condition from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Emp_RecTre)
        cmd.Parameters.Append(Parameters.NumSol_RecTre)
        cmd.Parameters.Append(Parameters.NumTipRec_RecTre)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' This order fixes the column and placeholder order of the INSERT and the parameter order
    ''' passed to GetSQLUpdate. Reordering or adding a line here changes both commands.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.NumSol_RecTre)
        cmd.Parameters.Append(Parameters.NumTipRec_RecTre)
        cmd.Parameters.Append(Parameters.Utilizado_RecTre)
        cmd.Parameters.Append(Parameters.Qtde_RecTre)
        cmd.Parameters.Append(Parameters.ValPrecoUnit_RecTre)
        cmd.Parameters.Append(Parameters.Emp_RecTre)
        cmd.Parameters.Append(Parameters.Anexos_RecTre)

    End Sub

    ''' <summary>
    ''' The composite key has three parts. The delete command and LoadByPrimaryKey add their
    ''' parameters in this same order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Emp_RecTre", "NumSol_RecTre", "NumTipRec_RecTre"}

    End Function

    ''' <summary>
    ''' Positions the cursor by row index counted from the first row. An index at or past
    ''' RowCount moves to the last row, and zero or negative stays on the first row. For
    ''' example, with RowCount 5, Index 2 makes two MoveNext calls and lands on the third row,
    ''' while Index 9 makes four calls and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If (Index >= MyBase.RowCount) Then
            MyBase.Rewind()
            ' The loop runs RowCount - 1 times, which leaves the cursor on the last row. With an
            ' empty set, any Index of zero or more lands in this branch; the loop from 0 To -2
            ' runs no times, so only Rewind happens.
            For i As Int32 = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next i
            Return
        ElseIf Index <= 0 Then
            MyBase.Rewind()
            Return
        Else
            MyBase.Rewind()
            ' Runs Index times. Index 1 moves once, to the second row; the first branch keeps
            ' Index below RowCount here.
            For i As Int32 = 0 To Index - 1
                MyBase.MoveNext()
            Next i
        End If
    End Sub

    ''' <summary>
    ''' The proxy is created and handed to Query.SetJoins once, on first access. Later reads return
    ''' that same proxy, so joins added through it stay attached to the query.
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

    Private _joins As JoinsProxy = Nothing

    Private Sub ValidaDados(ByVal objRecursoTreinamentoInfo As RecursoTreinamentoInfo)
        Try
            Me.ValidaDadosNotNull(objRecursoTreinamentoInfo)
        Catch erro As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Emp_RecTre As Int16, ByVal NumSol_RecTre As Int32, ByVal NumTipRec_RecTre As Int32)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objRecursoTreinamentoInfo As RecursoTreinamentoInfo)
        Dim strError As String = ""
        Try

            If strError <> "" Then
                Throw (New ExceptionValoresInvalidos("", strError))
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Acts as an upsert on the loaded rows. When rows are loaded, FindByPrimaryKey looks for the
    ''' info's key, and a new row is added only if that search ends at EOF. Otherwise the found row
    ''' becomes current and its fields are overwritten. Loading a row with key (1, 10, 2) and
    ''' calling AddNew with an info of the same key changes that row instead of adding a second one.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objRecursoTreinamentoInfo As RecursoTreinamentoInfo)
        Try
            Me.ValidaDados(objRecursoTreinamentoInfo)
            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objRecursoTreinamentoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The key columns are written even when an existing row was found; they carry the same
            ' values in that case.
            Me.NumSol_RecTre = objRecursoTreinamentoInfo.NumSol_RecTre
            Me.NumTipRec_RecTre = objRecursoTreinamentoInfo.NumTipRec_RecTre
            ' Utilizado_RecTre and Anexos_RecTre are the only columns whose null state is copied
            ' from the info. The other five columns are always assigned the info's value.
            If objRecursoTreinamentoInfo.IsColumnNull(objRecursoTreinamentoInfo.ColumnNames.Utilizado_RecTre) Then
                MyBase.SetColumnNull(objRecursoTreinamentoInfo.ColumnNames.Utilizado_RecTre)
            Else
                Me.Utilizado_RecTre = objRecursoTreinamentoInfo.Utilizado_RecTre
            End If
            Me.Qtde_RecTre = objRecursoTreinamentoInfo.Qtde_RecTre
            Me.ValPrecoUnit_RecTre = objRecursoTreinamentoInfo.ValPrecoUnit_RecTre
            Me.Emp_RecTre = objRecursoTreinamentoInfo.Emp_RecTre
            If objRecursoTreinamentoInfo.IsColumnNull(objRecursoTreinamentoInfo.ColumnNames.Anexos_RecTre) Then
                MyBase.SetColumnNull(objRecursoTreinamentoInfo.ColumnNames.Anexos_RecTre)
            Else
                Me.Anexos_RecTre = objRecursoTreinamentoInfo.Anexos_RecTre
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs ValidaDados before the base Insert, so a validation exception stops the insert before
    ''' anything is sent.
    ''' </summary>
    Public Sub Insert(ByVal objRecursoTreinamentoInfo As RecursoTreinamentoInfo)
        Try
            Me.ValidaDados(objRecursoTreinamentoInfo)
            MyBase.Insert(objRecursoTreinamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Alter(ByVal objRecursoTreinamentoInfo As RecursoTreinamentoInfo)
        Try
            Me.ValidaDados(objRecursoTreinamentoInfo)
            MyBase.Alter(objRecursoTreinamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the three key values in a new info and defers to the info overload. Only the key
    ''' fields are set, so the remaining columns stay at the info's defaults.
    ''' </summary>
    Public Sub Delete(ByVal Emp_RecTre As Int16, ByVal NumSol_RecTre As Int32, ByVal NumTipRec_RecTre As Int32)
        Try
            Me.ValidaDELETE(Emp_RecTre, NumSol_RecTre, NumTipRec_RecTre)
            Dim objRecursoTreinamentoInfo As RecursoTreinamentoInfo = New RecursoTreinamentoInfo()
            objRecursoTreinamentoInfo.Emp_RecTre = Emp_RecTre
            objRecursoTreinamentoInfo.NumSol_RecTre = NumSol_RecTre
            objRecursoTreinamentoInfo.NumTipRec_RecTre = NumTipRec_RecTre
            Me.Delete(objRecursoTreinamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objRecursoTreinamentoInfo As RecursoTreinamentoInfo)
        Dim objRecursoTreinamento As New RecursoTreinamento()
        Try
            Me.ValidaDELETE(objRecursoTreinamentoInfo.Emp_RecTre, objRecursoTreinamentoInfo.NumSol_RecTre, objRecursoTreinamentoInfo.NumTipRec_RecTre)
            ' The base delete runs before the local rows are touched. If it throws, the catch
            ' rethrows and the loaded rows and cursor are left unchanged.
            MyBase.Delete(objRecursoTreinamentoInfo)
            If Me.RowCount <> 0 Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor, so the
                ' caller's view can be restored at the end.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh info carrying only the three key fields is used for the lookup, so only
                ' the key decides which loaded row is removed.
                Dim objRecursoTreinamentoInfoEx As RecursoTreinamentoInfo = New RecursoTreinamentoInfo()
                objRecursoTreinamentoInfoEx.Emp_RecTre = objRecursoTreinamentoInfo.Emp_RecTre
                objRecursoTreinamentoInfoEx.NumSol_RecTre = objRecursoTreinamentoInfo.NumSol_RecTre
                objRecursoTreinamentoInfoEx.NumTipRec_RecTre = objRecursoTreinamentoInfo.NumTipRec_RecTre
                Me.FindByPrimaryKey(objRecursoTreinamentoInfoEx)
                ' EOF after the search means the row is not among the loaded rows, so the local
                ' step is skipped and only the base delete has happened.
                If Not Me.DefaultView.EOF Then
                    ' The matching row is deleted from the view and the change is accepted for
                    ' that row alone. Other pending edits in the set are not affected.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns an info filled from the current row. With no current row, where BOF or EOF is
    ''' set, it yields a new info with nothing copied.
    ''' </summary>
    Public Function GetInfoData() As RecursoTreinamentoInfo
        Dim objInfo As RecursoTreinamentoInfo = New RecursoTreinamentoInfo()

        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
            objInfo.NumSol_RecTre = Me.NumSol_RecTre
            objInfo.NumTipRec_RecTre = Me.NumTipRec_RecTre
            ' Nullable columns are copied only when not null, so a null Utilizado_RecTre or
            ' Anexos_RecTre leaves the info's own default in place.
            If Not MyBase.IsColumnNull("Utilizado_RecTre") Then
                objInfo.Utilizado_RecTre = Me.Utilizado_RecTre
            End If
            objInfo.Qtde_RecTre = Me.Qtde_RecTre
            objInfo.ValPrecoUnit_RecTre = Me.ValPrecoUnit_RecTre
            objInfo.Emp_RecTre = Me.Emp_RecTre
            If Not MyBase.IsColumnNull("Anexos_RecTre") Then
                objInfo.Anexos_RecTre = Me.Anexos_RecTre
            End If
        End If
        Return objInfo
    End Function

#Region "Parameters"
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property NumSol_RecTre() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumSol_RecTre", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumTipRec_RecTre() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumTipRec_RecTre", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Utilizado_RecTre() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Utilizado_RecTre", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Qtde_RecTre() As UAUADODB.Parameter
            Get
                ' Qtde_RecTre and ValPrecoUnit_RecTre are built with an ADODB DataTypeEnum plus
                ' the extra arguments 18 and 6. The other columns use a SqlDbType and 0.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Qtde_RecTre", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValPrecoUnit_RecTre() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValPrecoUnit_RecTre", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Emp_RecTre() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Emp_RecTre", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_RecTre() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_RecTre", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region


#Region "ColumnNames"
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const NumSol_RecTre As String = "NumSol_RecTre"
        Public Const NumTipRec_RecTre As String = "NumTipRec_RecTre"
        Public Const Utilizado_RecTre As String = "Utilizado_RecTre"
        Public Const Qtde_RecTre As String = "Qtde_RecTre"
        Public Const ValPrecoUnit_RecTre As String = "ValPrecoUnit_RecTre"
        Public Const Emp_RecTre As String = "Emp_RecTre"
        Public Const Anexos_RecTre As String = "Anexos_RecTre"
    End Class
#End Region

    ''' <summary>
    ''' One slot per column, handed to GetField together with the column name by every typed
    ''' property. All of them share this instance through the fields member.
    ''' </summary>
    Private Class MyFields
        Public Property NumSol_RecTre As UAUADODB.Field
        Public Property NumTipRec_RecTre As UAUADODB.Field
        Public Property Utilizado_RecTre As UAUADODB.Field
        Public Property Qtde_RecTre As UAUADODB.Field
        Public Property ValPrecoUnit_RecTre As UAUADODB.Field
        Public Property Emp_RecTre As UAUADODB.Field
        Public Property Anexos_RecTre As UAUADODB.Field
    End Class
    Private fields As MyFields = New MyFields()

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Selects every row and every column of QuerySource. parms is Nothing because the statement
    ''' has no parameters.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parms As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & QuerySource, parms, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Emp_RecTre As Int16, ByVal NumSol_RecTre As Int32, ByVal NumTipRec_RecTre As Int32) As Boolean

        ' Parameters are added in key order (Emp_RecTre, NumSol_RecTre, NumTipRec_RecTre), which
        ' CriaDeclaracaoParametros turns into declarations placed ahead of the SELECT.
        Dim parms As ListDictionary = New ListDictionary()
        Dim whereByPK As String = ""
        parms.Add(Parameters.Emp_RecTre, Emp_RecTre)
        parms.Add(Parameters.NumSol_RecTre, NumSol_RecTre)
        parms.Add(Parameters.NumTipRec_RecTre, NumTipRec_RecTre)

        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

        ' whereByPK is still empty here, so this line ends with "WHERE ". The real condition is
        ' appended only by sql & whereByPK in the LoadFromSql call. Moving the assignment above
        ' this line would put the condition into the text twice.
        sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereByPK
        whereByPK = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql & whereByPK, parms, CommandTypeEnum.adCmdText)

    End Function

    Private _columnNamesCOM As RecursoTreinamentoColumnNames = Nothing

    ''' <summary>
    ''' Returns one lazily created RecursoTreinamentoColumnNames per entity and reuses it on later
    ''' calls.
    ''' </summary>
    Public Function ColumnNamesCOM() As RecursoTreinamentoColumnNames

        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New RecursoTreinamentoColumnNames()
        End If
        Return _columnNamesCOM

    End Function

    ''' <summary>
    ''' Each typed property reads or writes the current row through GetField with its MyFields slot,
    ''' and the matching Get or Set helper for the column's type. With no current row there is no
    ''' row for the helper to act on.
    ''' </summary>
    Public Overridable Property NumSol_RecTre() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumSol_RecTre, "NumSol_RecTre"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumSol_RecTre, "NumSol_RecTre"), Value)
        End Set
    End Property

    Public Overridable Property NumTipRec_RecTre() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumTipRec_RecTre, "NumTipRec_RecTre"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumTipRec_RecTre, "NumTipRec_RecTre"), Value)
        End Set
    End Property

    Public Overridable Property Utilizado_RecTre() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Utilizado_RecTre, "Utilizado_RecTre"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Utilizado_RecTre, "Utilizado_RecTre"), Value)
        End Set
    End Property

    Public Overridable Property Qtde_RecTre() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_RecTre, "Qtde_RecTre"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Qtde_RecTre, "Qtde_RecTre"), Value)
        End Set
    End Property

    Public Overridable Property ValPrecoUnit_RecTre() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValPrecoUnit_RecTre, "ValPrecoUnit_RecTre"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValPrecoUnit_RecTre, "ValPrecoUnit_RecTre"), Value)
        End Set
    End Property

    Public Overridable Property Emp_RecTre() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Emp_RecTre, "Emp_RecTre"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Emp_RecTre, "Emp_RecTre"), Value)
        End Set
    End Property

    Public Overridable Property Anexos_RecTre() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_RecTre, "Anexos_RecTre"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_RecTre, "Anexos_RecTre"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties map the empty string to null in both directions. A null column reads as
    ''' "", and assigning "" calls SetColumnNull instead of parsing. For example, s_Qtde_RecTre = ""
    ''' nulls Qtde_RecTre, while "2.5" is parsed by SetDoubleAsString and stored through
    ''' Qtde_RecTre.
    ''' </summary>
    Public Overridable Property s_NumSol_RecTre() As String
        Get
            If MyBase.IsColumnNull("NumSol_RecTre") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSol_RecTre, "NumSol_RecTre"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumSol_RecTre")
            Else
                ' The non-empty text is converted by the base helper and stored through the typed
                ' setter, so it goes through the same GetField path as a direct assignment.
                Me.NumSol_RecTre = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumTipRec_RecTre() As String
        Get
            If MyBase.IsColumnNull("NumTipRec_RecTre") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumTipRec_RecTre, "NumTipRec_RecTre"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumTipRec_RecTre")
            Else
                Me.NumTipRec_RecTre = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Utilizado_RecTre() As String
        Get
            If MyBase.IsColumnNull("Utilizado_RecTre") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Utilizado_RecTre, "Utilizado_RecTre"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Utilizado_RecTre")
            Else
                Me.Utilizado_RecTre = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Qtde_RecTre() As String
        Get
            If MyBase.IsColumnNull("Qtde_RecTre") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_RecTre, "Qtde_RecTre"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Qtde_RecTre")
            Else
                Me.Qtde_RecTre = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValPrecoUnit_RecTre() As String
        Get
            If MyBase.IsColumnNull("ValPrecoUnit_RecTre") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValPrecoUnit_RecTre, "ValPrecoUnit_RecTre"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValPrecoUnit_RecTre")
            Else
                Me.ValPrecoUnit_RecTre = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Emp_RecTre() As String
        Get
            If MyBase.IsColumnNull("Emp_RecTre") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Emp_RecTre, "Emp_RecTre"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Emp_RecTre")
            Else
                Me.Emp_RecTre = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_RecTre() As String
        Get
            If MyBase.IsColumnNull("Anexos_RecTre") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_RecTre, "Anexos_RecTre"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Anexos_RecTre")
            Else
                Me.Anexos_RecTre = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    <ComClass()>
    Public Class RecursoTreinamentoColumnNames

        Public ReadOnly Property NumSol_RecTre As String
            Get
                Return "NumSol_RecTre"
            End Get
        End Property

        Public ReadOnly Property NumTipRec_RecTre As String
            Get
                Return "NumTipRec_RecTre"
            End Get
        End Property

        Public ReadOnly Property Utilizado_RecTre As String
            Get
                Return "Utilizado_RecTre"
            End Get
        End Property

        Public ReadOnly Property Qtde_RecTre As String
            Get
                Return "Qtde_RecTre"
            End Get
        End Property

        Public ReadOnly Property ValPrecoUnit_RecTre As String
            Get
                Return "ValPrecoUnit_RecTre"
            End Get
        End Property

        Public ReadOnly Property Emp_RecTre As String
            Get
                Return "Emp_RecTre"
            End Get
        End Property

        Public ReadOnly Property Anexos_RecTre As String
            Get
                Return "Anexos_RecTre"
            End Get
        End Property

    End Class

#Region "JoinClause"
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is given the JoinParameter itself, not this clause, so its
                    ' lookups and additions go straight to the shared conditions dictionary.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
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
        ''' Clears the dictionary and the cached conditions together. Clearing only the dictionary
        ''' would leave the properties returning conditions that are no longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumSol_RecTre_J = Nothing
            Me._NumTipRec_RecTre_J = Nothing
            Me._Utilizado_RecTre_J = Nothing
            Me._Qtde_RecTre_J = Nothing
            Me._ValPrecoUnit_RecTre_J = Nothing
            Me._Emp_RecTre_J = Nothing
            Me._Anexos_RecTre_J = Nothing
        End Sub

        ''' <summary>
        ''' The key is the bare column name when FromJoinClause is Nothing. Otherwise it is
        ''' qualified with that clause's alias, so a FromJoinClause with alias T2 and
        ''' Parameters.Emp_RecTre give "[T2].[Emp_RecTre]". An existing condition under that key is
        ''' returned as is, and the Operand argument is ignored in that case.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnName As String

            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim Item As JoinCondition

            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                Item = Me._joinparameter.JoinConditions(ColumnName)

            Else
                ' Conditions added here pass Nothing as the last constructor argument, while the
                ' tear-off properties pass "RecursoTreinamento".
                Item = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(Item)

            End If

            Return Item


        End Function

        Public ReadOnly Property NumSol_RecTre() As JoinCondition
            Get
                ' The first read goes through TearOff, which either reuses a condition already
                ' stored under the bare column name or adds one. Later reads return the cached
                ' object until ClearJoinConditions.
                If _NumSol_RecTre_J Is Nothing Then
                    _NumSol_RecTre_J = TearOff.NumSol_RecTre
                End If
                Return _NumSol_RecTre_J
            End Get
        End Property

        Public ReadOnly Property NumTipRec_RecTre() As JoinCondition
            Get
                If _NumTipRec_RecTre_J Is Nothing Then
                    _NumTipRec_RecTre_J = TearOff.NumTipRec_RecTre
                End If
                Return _NumTipRec_RecTre_J
            End Get
        End Property

        Public ReadOnly Property Utilizado_RecTre() As JoinCondition
            Get
                If _Utilizado_RecTre_J Is Nothing Then
                    _Utilizado_RecTre_J = TearOff.Utilizado_RecTre
                End If
                Return _Utilizado_RecTre_J
            End Get
        End Property

        Public ReadOnly Property Qtde_RecTre() As JoinCondition
            Get
                If _Qtde_RecTre_J Is Nothing Then
                    _Qtde_RecTre_J = TearOff.Qtde_RecTre
                End If
                Return _Qtde_RecTre_J
            End Get
        End Property

        Public ReadOnly Property ValPrecoUnit_RecTre() As JoinCondition
            Get
                If _ValPrecoUnit_RecTre_J Is Nothing Then
                    _ValPrecoUnit_RecTre_J = TearOff.ValPrecoUnit_RecTre
                End If
                Return _ValPrecoUnit_RecTre_J
            End Get
        End Property

        Public ReadOnly Property Emp_RecTre() As JoinCondition
            Get
                If _Emp_RecTre_J Is Nothing Then
                    _Emp_RecTre_J = TearOff.Emp_RecTre
                End If
                Return _Emp_RecTre_J
            End Get
        End Property

        Public ReadOnly Property Anexos_RecTre() As JoinCondition
            Get
                If _Anexos_RecTre_J Is Nothing Then
                    _Anexos_RecTre_J = TearOff.Anexos_RecTre
                End If
                Return _Anexos_RecTre_J
            End Get
        End Property

        ''' <summary>
        ''' Cache slots for the per-column join conditions. Nothing means not yet read since
        ''' construction or the last ClearJoinConditions.
        ''' </summary>
        Private _NumSol_RecTre_J As JoinCondition = Nothing
        Private _NumTipRec_RecTre_J As JoinCondition = Nothing
        Private _Utilizado_RecTre_J As JoinCondition = Nothing
        Private _Qtde_RecTre_J As JoinCondition = Nothing
        Private _ValPrecoUnit_RecTre_J As JoinCondition = Nothing
        Private _Emp_RecTre_J As JoinCondition = Nothing
        Private _Anexos_RecTre_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumSol_RecTre() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("NumSol_RecTre") Then
                        where = Me._clause.JoinConditions("NumSol_RecTre")

                    Else
                        ' Built with an equality operand and tagged with the table name
                        ' "RecursoTreinamento". It is added to the dictionary under
                        ' "NumSol_RecTre" before being returned.
                        where = New JoinCondition("NumSol_RecTre", Parameters.NumSol_RecTre, "", WhereParameter.Operand.Equal, False, Nothing, "RecursoTreinamento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTipRec_RecTre() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("NumTipRec_RecTre") Then
                        where = Me._clause.JoinConditions("NumTipRec_RecTre")

                    Else
                        where = New JoinCondition("NumTipRec_RecTre", Parameters.NumTipRec_RecTre, "", WhereParameter.Operand.Equal, False, Nothing, "RecursoTreinamento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Utilizado_RecTre() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("Utilizado_RecTre") Then
                        where = Me._clause.JoinConditions("Utilizado_RecTre")

                    Else
                        where = New JoinCondition("Utilizado_RecTre", Parameters.Utilizado_RecTre, "", WhereParameter.Operand.Equal, False, Nothing, "RecursoTreinamento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_RecTre() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("Qtde_RecTre") Then
                        where = Me._clause.JoinConditions("Qtde_RecTre")

                    Else
                        where = New JoinCondition("Qtde_RecTre", Parameters.Qtde_RecTre, "", WhereParameter.Operand.Equal, False, Nothing, "RecursoTreinamento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPrecoUnit_RecTre() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("ValPrecoUnit_RecTre") Then
                        where = Me._clause.JoinConditions("ValPrecoUnit_RecTre")

                    Else
                        where = New JoinCondition("ValPrecoUnit_RecTre", Parameters.ValPrecoUnit_RecTre, "", WhereParameter.Operand.Equal, False, Nothing, "RecursoTreinamento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Emp_RecTre() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("Emp_RecTre") Then
                        where = Me._clause.JoinConditions("Emp_RecTre")

                    Else
                        where = New JoinCondition("Emp_RecTre", Parameters.Emp_RecTre, "", WhereParameter.Operand.Equal, False, Nothing, "RecursoTreinamento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_RecTre() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("Anexos_RecTre") Then
                        where = Me._clause.JoinConditions("Anexos_RecTre")

                    Else
                        where = New JoinCondition("Anexos_RecTre", Parameters.Anexos_RecTre, "", WhereParameter.Operand.Equal, False, Nothing, "RecursoTreinamento")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
    End Class
#End Region

    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property returnJoinWithAlias(ByVal JoinedAlias As String) As JoinClause
            Get

                ' Each lookup returns a new JoinClause, so the per-column caches are not kept
                ' between lookups. The conditions persist in the JoinParameter, and the tear-off
                ' finds them again by column name. An unknown alias yields Nothing, which callers
                ' must check before use.
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If

            End Get
        End Property

    End Class

End Class
