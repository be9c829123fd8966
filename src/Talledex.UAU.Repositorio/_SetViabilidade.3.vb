' Maps one table, keyed by four columns, onto an ADODB-backed entity built on SqlClientEntity, and
' takes and returns rows as SetViabilidadeInfo objects. Insert, update and delete commands are
' built from one fixed parameter list with positional placeholders. AddNew, Insert and Alter first
' check required fields through ValidaDados and then either copy the values into the current row
' or pass the object to the base class. Delete removes the row through the base class and then
' drops it from the rows already loaded. Item moves the cursor, and the Where, Aggregate and Joins
' helpers are each created on first use and then reused.
Imports UAUADODB
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Partial Public MustInherit Class _SetViabilidade
    Inherits SqlClientEntity

    ' Custom properties
    Public Overridable Property s_CategPerFisica_Set() As String
        Get
            ' A NULL column reads as an empty string, so the property round-trips: setting ""
            ' stores NULL and reading it gives "" back. Any other text is stored through
            ' SetIntegerAsString and read back through GetIntegerAsString.
            If Me.IsColumnNull("CategPerFisica_Set") Then Return String.Empty
            Return Me.GetIntegerAsString(Me.GetField(Me.fields.CategPerFisica_Set, "CategPerFisica_Set"))
        End Get
        Set(ByVal Value As String)
            ' Only the exact empty string maps to NULL. Text made of spaces or other non-numeric
            ' text still goes to SetIntegerAsString.
            If String.Empty = Value Then
                Me.SetColumnNull("CategPerFisica_Set")
            Else
                Me.CategPerFisica_Set = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Uses the same empty-string-to-NULL mapping as s_CategPerFisica_Set, applied to
    ''' CategAdmPerFisica_Set.
    ''' </summary>
    Public Overridable Property s_CategAdmPerFisica_Set() As String
        Get
            If Me.IsColumnNull("CategAdmPerFisica_Set") Then Return String.Empty
            Return Me.GetIntegerAsString(Me.GetField(Me.fields.CategAdmPerFisica_Set, "CategAdmPerFisica_Set"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CategAdmPerFisica_Set")
            Else
                Me.CategAdmPerFisica_Set = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

#Region "Where Clause"
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The clause is created on the first read and cached, so conditions added through one
            ' Where access are still there on later accesses.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
#End Region

#Region "Aggregate Clause"
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Like Where, the clause is built once and reused, so aggregates added earlier stay in
            ' place for the query.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Builds an INSERT whose column list and placeholders both come from the same parameter loop.
    ''' Because of this, the N-th "?" always binds to the N-th parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
            Dim cmd As New Command
            Dim sColumnsName As New StringBuilder
            Dim sColumnsParameters As New StringBuilder

            cmd.CommandType = CommandTypeEnum.adCmdText

            'add the parameters to the collection
            CreateParameters(cmd)

            ' For parameters named @Num_Set and @Emp_Set, the loop builds "[Num_Set],[Emp_Set],"
            ' and "?,?,". The "@" is stripped to get the column name.
            For Each param As Parameter In cmd.Parameters
                sColumnsName.Append("[")
                sColumnsName.Append(param.Name.Replace("@", ""))
                sColumnsName.Append("],")

                sColumnsParameters.Append("?,")
            Next

            ' ToString(0, Length - 1) drops the trailing comma. The builders are never empty here
            ' because CreateParameters always appends 45 parameters.
            cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sColumnsName.ToString(0, sColumnsName.Length - 1), sColumnsParameters.ToString(0, sColumnsParameters.Length - 1))

            Return cmd
    End Function

    ''' <summary>
    ''' Uses the same 45 parameters as the insert, so both commands write the same set of columns.
    ''' GetSQLUpdate builds the statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
            Dim cmd As New Command

            cmd.CommandType = CommandTypeEnum.adCmdText

            ' Add the parameters.
            CreateParameters(cmd)

            cmd.CommandText = GetSQLUpdate(cmd.Parameters)

            Return cmd
    End Function

    ''' <summary>
    ''' Binds only the four key parameters, which are the same four columns that GetPrimaryKeyFields
    ''' returns.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
            Dim sColumnsParameters As New StringBuilder
            Dim cmd As New Command

            cmd.CommandType = CommandTypeEnum.adCmdText

            cmd.Parameters.Append(Parameters.Num_Set)
            cmd.Parameters.Append(Parameters.NumContEmpree_Set)
            cmd.Parameters.Append(Parameters.CodEmpree_Set)
            cmd.Parameters.Append(Parameters.Emp_Set)

            ' The command text begins with what CriaDeclaracaoParametros builds from the
            ' parameters already appended, and the DELETE is added after it. For that reason the
            ' four Append calls must come before this line.
            cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey
        Return cmd
    End Function

    ''' <summary>
    ''' This order fixes the column order and placeholder positions of the INSERT. A new column must
    ''' be added here to be written by both insert and update.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
            cmd.Parameters.Append(Parameters.Num_Set)
            cmd.Parameters.Append(Parameters.NumContEmpree_Set)
            cmd.Parameters.Append(Parameters.CodEmpree_Set)
            cmd.Parameters.Append(Parameters.Emp_Set)
            cmd.Parameters.Append(Parameters.Status_Set)
            cmd.Parameters.Append(Parameters.DataCad_Set)
            cmd.Parameters.Append(Parameters.UsrCad_Set)
            cmd.Parameters.Append(Parameters.DataAprov_Set)
            cmd.Parameters.Append(Parameters.UsrAprov_Set)
            cmd.Parameters.Append(Parameters.DtInicio_Set)
            cmd.Parameters.Append(Parameters.DtFim_Set)
            cmd.Parameters.Append(Parameters.Anexos_Set)
            cmd.Parameters.Append(Parameters.PorcPerm_set)
            cmd.Parameters.Append(Parameters.VGV_Set)
            cmd.Parameters.Append(Parameters.VGVLiq_Set)
            cmd.Parameters.Append(Parameters.Tir_Set)
            cmd.Parameters.Append(Parameters.MTir_Set)
            cmd.Parameters.Append(Parameters.TxAtratividade_Set)
            cmd.Parameters.Append(Parameters.TxReinvestimento_Set)
            cmd.Parameters.Append(Parameters.MargemLiq_Set)
            cmd.Parameters.Append(Parameters.ExpMax_Set)
            cmd.Parameters.Append(Parameters.VPL_Set)
            cmd.Parameters.Append(Parameters.PayBack_Set)
            cmd.Parameters.Append(Parameters.PayBackMes_Set)
            cmd.Parameters.Append(Parameters.ValMargemLiq_Set)
            cmd.Parameters.Append(Parameters.TirAno_Set)
            cmd.Parameters.Append(Parameters.MTirAno_Set)
            cmd.Parameters.Append(Parameters.MargemLiqCustoTotal_Set)
            cmd.Parameters.Append(Parameters.MargemLiqVGVLiq_Set)
            cmd.Parameters.Append(Parameters.TxFinanciamento_Set)
            cmd.Parameters.Append(Parameters.TxInadimplencia_Set)
            cmd.Parameters.Append(Parameters.NumMesRecup_Set)
            cmd.Parameters.Append(Parameters.CategRecInad_Set)
            cmd.Parameters.Append(Parameters.CategDespInad_Set)
            cmd.Parameters.Append(Parameters.ModVendaInad_Set)
            cmd.Parameters.Append(Parameters.CategPermuta_Set)
            cmd.Parameters.Append(Parameters.BasCalcPermuta_Set)
            cmd.Parameters.Append(Parameters.LimitePermuta_Set)
            cmd.Parameters.Append(Parameters.MesInicioPermuta_Set)
            cmd.Parameters.Append(Parameters.InicioPermPayBack_Set)
            cmd.Parameters.Append(Parameters.NumParcPermuta_Set)
            cmd.Parameters.Append(Parameters.BCalcPermInicioPagto_Set)
            cmd.Parameters.Append(Parameters.TaxaAdmPerFisica_Set)
            cmd.Parameters.Append(Parameters.CategPerFisica_Set)
            cmd.Parameters.Append(Parameters.CategAdmPerFisica_Set)
    End Sub

    ''' <summary>
    ''' The composite key is CodEmpree_Set, Emp_Set, NumContEmpree_Set and Num_Set. The delete
    ''' command appends these same columns as parameters, in a different order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodEmpree_Set", "Emp_Set", "NumContEmpree_Set", "Num_Set"}
    End Function

    ''' <summary>
    ''' Moves the cursor by rewinding and stepping forward. Any Index at or below zero gives the
    ''' first row, and any Index at or past RowCount gives the last row. With no rows, both branches
    ''' only rewind, because the loop from 0 to -2 never runs.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' Check boundaries
        If Index >= Me.RowCount Then
            ' An out-of-range Index does not throw. The cursor is moved RowCount - 1 steps from
            ' the first row, to the last row.
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If

        ' Check boundaries
        If Index <= 0 Then
            Me.Rewind()
            Return
        End If

        Me.Rewind()

        ' Move from the first to the (Index - 1)
        For i = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is created and registered with Query only once. Later reads return the
            ' same proxy, which is already attached, so joins added through it affect that query.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Runs the required-field checks. Throw with no argument passes any exception on with its
    ''' original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objSetViabilidadeInfo As SetViabilidadeInfo)
        Try
            ValidaDadosNotNull(objSetViabilidadeInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodEmpree_Set As System.String, ByVal Emp_Set As System.Int16, ByVal NumContEmpree_Set As System.String, ByVal Num_Set As System.Int16)
    End Sub

    ''' <summary>
    ''' Collects every missing required field before throwing, so the caller learns about all of
    ''' them at once instead of one per call.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objSetViabilidadeInfo As SetViabilidadeInfo)
        Dim ColunasNull As String = ""

        Try

            ' The string fields are tested with Is Nothing. An empty string passes this check.
            If objSetViabilidadeInfo.NumContEmpree_Set Is Nothing Then
                ColunasNull = ColunasNull & "NumContEmpree_Set" & ","
            End If

            If objSetViabilidadeInfo.CodEmpree_Set Is Nothing Then
                ColunasNull = ColunasNull & "CodEmpree_Set" & ","
            End If

            ' DataCad_Set, DtInicio_Set and DtFim_Set are compared with the midnight literal text
            ' instead of Is Nothing. Is Nothing cannot test a date value.
            If objSetViabilidadeInfo.DataCad_Set = "#12:00:00 AM#" Then
                ColunasNull = ColunasNull & "DataCad_Set" & ","
            End If

            If objSetViabilidadeInfo.UsrCad_Set Is Nothing Then
                ColunasNull = ColunasNull & "UsrCad_Set" & ","
            End If

            If objSetViabilidadeInfo.DtInicio_Set = "#12:00:00 AM#" Then
                ColunasNull = ColunasNull & "DtInicio_Set" & ","
            End If

            If objSetViabilidadeInfo.DtFim_Set = "#12:00:00 AM#" Then
                ColunasNull = ColunasNull & "DtFim_Set" & ","
            End If

            ' If CodEmpree_Set and UsrCad_Set are missing, the message list is
            ' "CodEmpree_Set,UsrCad_Set,", keeping the trailing comma, and one
            ' ExceptionValoresInvalidos carries it.
            If ColunasNull <> "" Then
                Throw New ExceptionValoresInvalidos("", ColunasNull)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the object, positions on a row and then copies every column from it. When the key
    ''' is already among the loaded rows, that row is overwritten in place. Otherwise a new row is
    ''' added. The data is only changed in memory here; no command is run.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objSetViabilidadeInfo As SetViabilidadeInfo)
        Try
            ValidaDados(objSetViabilidadeInfo)
            ' The key lookup runs only when rows are loaded. With an empty set a new row is always
            ' added.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objSetViabilidadeInfo)
                ' EOF after the lookup means no loaded row has this key. Without this check, the
                ' values would overwrite whatever row the lookup left current.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The key columns and the fields that ValidaDados requires are copied unconditionally,
            ' along with several other numeric fields further down.
            Me.Num_Set = objSetViabilidadeInfo.Num_Set
            Me.NumContEmpree_Set = objSetViabilidadeInfo.NumContEmpree_Set
            Me.CodEmpree_Set = objSetViabilidadeInfo.CodEmpree_Set
            Me.Emp_Set = objSetViabilidadeInfo.Emp_Set
            Me.Status_Set = objSetViabilidadeInfo.Status_Set
            Me.DataCad_Set = objSetViabilidadeInfo.DataCad_Set
            Me.UsrCad_Set = objSetViabilidadeInfo.UsrCad_Set
            ' For a nullable column, a NULL in the source becomes a NULL here instead of copying a
            ' default value. For example, a source with VGV_Set NULL leaves VGV_Set NULL in this
            ' row.
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.DataAprov_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.DataAprov_Set)
            Else
                Me.DataAprov_Set = objSetViabilidadeInfo.DataAprov_Set
            End If
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.UsrAprov_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.UsrAprov_Set)
            Else
                Me.UsrAprov_Set = objSetViabilidadeInfo.UsrAprov_Set
            End If
            Me.DtInicio_Set = objSetViabilidadeInfo.DtInicio_Set
            Me.DtFim_Set = objSetViabilidadeInfo.DtFim_Set
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.Anexos_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.Anexos_Set)
            Else
                Me.Anexos_Set = objSetViabilidadeInfo.Anexos_Set
            End If
            ' PorcPerm_set is copied directly with no NULL check. The same holds for
            ' TxAtratividade_Set, TxReinvestimento_Set, TirAno_Set, MTirAno_Set, the two MargemLiq
            ' ratio fields, TxFinanciamento_Set and BasCalcPermuta_Set.
            Me.PorcPerm_set = objSetViabilidadeInfo.PorcPerm_set
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.VGV_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.VGV_Set)
            Else
                Me.VGV_Set = objSetViabilidadeInfo.VGV_Set
            End If
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.VGVLiq_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.VGVLiq_Set)
            Else
                Me.VGVLiq_Set = objSetViabilidadeInfo.VGVLiq_Set
            End If
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.Tir_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.Tir_Set)
            Else
                Me.Tir_Set = objSetViabilidadeInfo.Tir_Set
            End If
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.MTir_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.MTir_Set)
            Else
                Me.MTir_Set = objSetViabilidadeInfo.MTir_Set
            End If
            Me.TxAtratividade_Set = objSetViabilidadeInfo.TxAtratividade_Set
            Me.TxReinvestimento_Set = objSetViabilidadeInfo.TxReinvestimento_Set
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.MargemLiq_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.MargemLiq_Set)
            Else
                Me.MargemLiq_Set = objSetViabilidadeInfo.MargemLiq_Set
            End If
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.ExpMax_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.ExpMax_Set)
            Else
                Me.ExpMax_Set = objSetViabilidadeInfo.ExpMax_Set
            End If
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.VPL_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.VPL_Set)
            Else
                Me.VPL_Set = objSetViabilidadeInfo.VPL_Set
            End If
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.PayBack_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.PayBack_Set)
            Else
                Me.PayBack_Set = objSetViabilidadeInfo.PayBack_Set
            End If
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.PayBackMes_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.PayBackMes_Set)
            Else
                Me.PayBackMes_Set = objSetViabilidadeInfo.PayBackMes_Set
            End If
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.ValMargemLiq_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.ValMargemLiq_Set)
            Else
                Me.ValMargemLiq_Set = objSetViabilidadeInfo.ValMargemLiq_Set
            End If
            Me.TirAno_Set = objSetViabilidadeInfo.TirAno_Set
            Me.MTirAno_Set = objSetViabilidadeInfo.MTirAno_Set
            Me.MargemLiqCustoTotal_Set = objSetViabilidadeInfo.MargemLiqCustoTotal_Set
            Me.MargemLiqVGVLiq_Set = objSetViabilidadeInfo.MargemLiqVGVLiq_Set
            Me.TxFinanciamento_Set = objSetViabilidadeInfo.TxFinanciamento_Set
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.TxInadimplencia_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.TxInadimplencia_Set)
            Else
                Me.TxInadimplencia_Set = objSetViabilidadeInfo.TxInadimplencia_Set
            End If
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.NumMesRecup_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.NumMesRecup_Set)
            Else
                Me.NumMesRecup_Set = objSetViabilidadeInfo.NumMesRecup_Set
            End If
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.CategRecInad_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.CategRecInad_Set)
            Else
                Me.CategRecInad_Set = objSetViabilidadeInfo.CategRecInad_Set
            End If
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.CategDespInad_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.CategDespInad_Set)
            Else
                Me.CategDespInad_Set = objSetViabilidadeInfo.CategDespInad_Set
            End If
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.ModVendaInad_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.ModVendaInad_Set)
            Else
                Me.ModVendaInad_Set = objSetViabilidadeInfo.ModVendaInad_Set
            End If
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.CategPermuta_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.CategPermuta_Set)
            Else
                Me.CategPermuta_Set = objSetViabilidadeInfo.CategPermuta_Set
            End If
            Me.BasCalcPermuta_Set = objSetViabilidadeInfo.BasCalcPermuta_Set
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.LimitePermuta_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.LimitePermuta_Set)
            Else
                Me.LimitePermuta_Set = objSetViabilidadeInfo.LimitePermuta_Set
            End If
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.MesInicioPermuta_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.MesInicioPermuta_Set)
            Else
                Me.MesInicioPermuta_Set = objSetViabilidadeInfo.MesInicioPermuta_Set
            End If
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.InicioPermPayBack_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.InicioPermPayBack_Set)
            Else
                Me.InicioPermPayBack_Set = objSetViabilidadeInfo.InicioPermPayBack_Set
            End If
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.NumParcPermuta_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.NumParcPermuta_Set)
            Else
                Me.NumParcPermuta_Set = objSetViabilidadeInfo.NumParcPermuta_Set
            End If
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.BCalcPermInicioPagto_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.BCalcPermInicioPagto_Set)
            Else
                Me.BCalcPermInicioPagto_Set = objSetViabilidadeInfo.BCalcPermInicioPagto_Set
            End If
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.TaxaAdmPerFisica_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.TaxaAdmPerFisica_Set)
            Else
                Me.TaxaAdmPerFisica_Set = objSetViabilidadeInfo.TaxaAdmPerFisica_Set
            End If
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.CategPerFisica_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.CategPerFisica_Set)
            Else
                Me.CategPerFisica_Set = objSetViabilidadeInfo.CategPerFisica_Set
            End If
            If objSetViabilidadeInfo.IsColumnNull(objSetViabilidadeInfo.ColumnNames.CategAdmPerFisica_Set) Then
                Me.SetColumnNull(objSetViabilidadeInfo.ColumnNames.CategAdmPerFisica_Set)
            Else
                Me.CategAdmPerFisica_Set = objSetViabilidadeInfo.CategAdmPerFisica_Set
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the required fields first, so an object missing any of them is rejected before the
    ''' base Insert runs.
    ''' </summary>
    Public Sub Insert(ByVal objSetViabilidadeInfo As SetViabilidadeInfo)
        Try
            ValidaDados(objSetViabilidadeInfo)
            MyBase.Insert(objSetViabilidadeInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same validation as Insert, then hands the whole object to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objSetViabilidadeInfo As SetViabilidadeInfo)
        Try
            ValidaDados(objSetViabilidadeInfo)
            MyBase.Alter(objSetViabilidadeInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the four key values in a new SetViabilidadeInfo, with only the key fields set, and
    ''' delegates to the Delete overload that takes an object.
    ''' </summary>
    Public Sub Delete(ByVal CodEmpree_Set As System.String, ByVal Emp_Set As System.Int16, ByVal NumContEmpree_Set As System.String, ByVal Num_Set As System.Int16)
        Try

            ValidaDELETE(CodEmpree_Set, Emp_Set, NumContEmpree_Set, Num_Set)

            Dim _Info As New SetViabilidadeInfo

            _Info.Num_Set = Num_Set
            _Info.NumContEmpree_Set = NumContEmpree_Set
            _Info.CodEmpree_Set = CodEmpree_Set
            _Info.Emp_Set = Emp_Set

            Delete(_Info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row through the base class, then removes the same key from the rows loaded in
    ''' this instance so that they stay consistent with the table.
    ''' </summary>
    Public Sub Delete(ByVal objSetViabilidadeInfo As SetViabilidadeInfo)
        Dim objSetViabilidade As New SetViabilidade()

        Try

            ValidaDELETE(objSetViabilidadeInfo.CodEmpree_Set, objSetViabilidadeInfo.Emp_Set, objSetViabilidadeInfo.NumContEmpree_Set, objSetViabilidadeInfo.Num_Set)

            MyBase.Delete(objSetViabilidadeInfo)

            ' With no rows loaded there is nothing local to remove, so only the base delete takes
            ' effect.
            If Me.RowCount <> 0 Then
                ' The current position and filter are saved here because FindByPrimaryKey moves
                ' the cursor. RestaurarPosicaoFiltro puts them back afterwards.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh object holding only the four key values is used as the search criteria.
                Dim objSetViabilidadeCriteriaInfo As New SetViabilidadeInfo()

                objSetViabilidadeCriteriaInfo.Num_Set = objSetViabilidadeInfo.Num_Set
                objSetViabilidadeCriteriaInfo.NumContEmpree_Set = objSetViabilidadeInfo.NumContEmpree_Set
                objSetViabilidadeCriteriaInfo.CodEmpree_Set = objSetViabilidadeInfo.CodEmpree_Set
                objSetViabilidadeCriteriaInfo.Emp_Set = objSetViabilidadeInfo.Emp_Set
                Me.FindByPrimaryKey(objSetViabilidadeCriteriaInfo)
                If Not Me.DefaultView.EOF Then
                    ' AcceptChanges right after the delete keeps the removed row from being
                    ' counted as a pending change on a later save.
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
