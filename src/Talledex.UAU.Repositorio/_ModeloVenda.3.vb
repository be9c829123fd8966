' Turns one sales-model entity into ADODB text commands and exposes its later columns as strings.
' Insert and update both start from CreateParameters, which appends one parameter per column in a
' fixed order. The insert text is built from those parameter names, and the update text comes from
' GetSQLUpdate using the same collection. Delete uses only the Num_Mven parameter together with
' GetWherePrimaryKey. The s_ properties convert between text and typed column values, with an
' empty string standing for a null column. Where, Aggregate and Joins are created on first access
' and cached in private fields.
Imports System.Text
Imports UAUADODB
Partial Public MustInherit Class _ModeloVenda
    Inherits Talledex.UAU.DAL.SqlClientEntity
#Region "Variables and properties"
    ''' <summary>
    ''' Built on first read and then reused, so conditions added through one access are still
    ''' present on the next. Passing Me ties the clause to this entity instance.
    ''' </summary>
    Public ReadOnly Property [Where]() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
    ''' <summary>
    ''' Uses the same lazy pattern as Where. The clause is created once per entity and handed Me, so
    ''' every access returns the instance that was first built.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
#End Region

#Region "Insert"
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As New Command
        Dim sbColumns As New StringBuilder
        Dim sbParameters As New StringBuilder
        ' Makes ADODB treat CommandText as an SQL statement rather than as the name of a stored
        ' procedure or table.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        For Each param As Parameter In cmd.Parameters
            sbColumns.Append("[")
            ' Replace strips every "@" in the name, not only a leading one. The bracketed result
            ' must be the exact column name in QuerySource.
            sbColumns.Append(param.Name.Replace("@", ""))
            sbColumns.Append("],")
            sbParameters.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma left by the loop. This needs at least
        ' one parameter, because an empty builder would give a length of -1. CreateParameters
        ' unconditionally appends 51 parameters, so the statement lists 51 columns and 51 "?"
        ' marks.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
            QuerySource, sbColumns.ToString(0, sbColumns.Length - 1), sbParameters.ToString(0, sbParameters.Length - 1))
        Return cmd
    End Function
#End Region

#Region "Update"
    ''' <summary>
    ''' Shares CreateParameters with insert. The statement text comes from GetSQLUpdate, which is
    ''' given this same parameter collection. Any column added to, removed from or reordered in
    ''' CreateParameters therefore reaches the update command as well.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As New Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function
#End Region

#Region "Delete"
    ''' <summary>
    ''' Appends only the key parameter. Num_Mven must be appended before CriaDeclaracaoParametros is
    ''' called so that the declaration text it returns covers that parameter. The DELETE is then
    ''' concatenated after that text, so the declaration comes first in CommandText.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sbTemp As New StringBuilder
        Dim cmd As New Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_Mven)
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The condition comes from GetWherePrimaryKey. The only key column this class declares is
        ' Num_Mven, which matches the single parameter appended above.
        cmd.CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()
        Return cmd
    End Function
#End Region

#Region "CreateParameters"
    ''' <summary>
    ''' Defines the one column order used by insert and update. Num_Mven comes first, followed by
    ''' the remaining 50 columns. A new column needs a line here, or it will not be written by
    ''' either command.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Num_Mven)
        cmd.Parameters.Append(Parameters.Descricao_Mven)
        cmd.Parameters.Append(Parameters.GerarResiduo_MVen)
        cmd.Parameters.Append(Parameters.ReajusteAnual_Mven)
        cmd.Parameters.Append(Parameters.CorrecaoAtr_Mven)
        cmd.Parameters.Append(Parameters.RetroagirIdx_Mven)
        cmd.Parameters.Append(Parameters.JurContrato_Mven)
        cmd.Parameters.Append(Parameters.CorrecaoProRata_Mven)
        cmd.Parameters.Append(Parameters.Adiantamento_Mven)
        cmd.Parameters.Append(Parameters.Multa_Mven)
        cmd.Parameters.Append(Parameters.Juros_Mven)
        cmd.Parameters.Append(Parameters.CarenciaAtraso_Mven)
        cmd.Parameters.Append(Parameters.PlanoIndexador_Mven)
        cmd.Parameters.Append(Parameters.UsrCad_Mven)
        cmd.Parameters.Append(Parameters.DataCad_Mven)
        cmd.Parameters.Append(Parameters.Atinat_Mven)
        cmd.Parameters.Append(Parameters.AniversarioContr_Mven)
        cmd.Parameters.Append(Parameters.CobrarTaxaBol_Mven)
        cmd.Parameters.Append(Parameters.CapProvisaoCurto_Mven)
        cmd.Parameters.Append(Parameters.CapProvisaoLongo_Mven)
        cmd.Parameters.Append(Parameters.CarenciaAtrasoCorrecao_Mven)
        cmd.Parameters.Append(Parameters.AntecipaCorrecao_Mven)
        cmd.Parameters.Append(Parameters.CobrarJurosRecPosChave_Mven)
        cmd.Parameters.Append(Parameters.MultaFracionada_Mven)
        cmd.Parameters.Append(Parameters.AntecipaJurosLinear_mven)
        cmd.Parameters.Append(Parameters.PeriodoMesReajuste_Mven)
        cmd.Parameters.Append(Parameters.ZerarCorrecaoNegativa_Mven)
        cmd.Parameters.Append(Parameters.JuroAtrasoMensal_mven)
        cmd.Parameters.Append(Parameters.CorrecaoCrescente_Mven)
        cmd.Parameters.Append(Parameters.CorrecaoAtrasoPerson_mven)
        cmd.Parameters.Append(Parameters.DiaRepasse_Mven)
        cmd.Parameters.Append(Parameters.Anexos_mven)
        cmd.Parameters.Append(Parameters.PendAprov_mven)
        cmd.Parameters.Append(Parameters.JurosAnual_Mven)
        cmd.Parameters.Append(Parameters.PeriodoMesJuros_Mven)
        cmd.Parameters.Append(Parameters.BuscaDtContrDataBaseResiduo_mven)
        cmd.Parameters.Append(Parameters.DataBaseResiduo_mven)
        cmd.Parameters.Append(Parameters.QtdDifMesesDataBaseResiduo_mven)
        cmd.Parameters.Append(Parameters.AnteciparCorrecaoProxPer_Mven)
        cmd.Parameters.Append(Parameters.HistLancVenda_mven)
        cmd.Parameters.Append(Parameters.HistLancRecebidas_mven)
        cmd.Parameters.Append(Parameters.HistLancProvJurosCorre_mven)
        cmd.Parameters.Append(Parameters.HistLancImposto_mven)
        cmd.Parameters.Append(Parameters.CobrarHonorario_Mven)
        cmd.Parameters.Append(Parameters.PercentHonorario_Mven)
        cmd.Parameters.Append(Parameters.TipoContrato_Mven)
        cmd.Parameters.Append(Parameters.MetodoAmortizacao_Mven)
        cmd.Parameters.Append(Parameters.IndicePrecoPreObra_Mven)
        cmd.Parameters.Append(Parameters.IndicePrecoPosObra_Mven)
        cmd.Parameters.Append(Parameters.JurosAnualPercent_Mven)
        cmd.Parameters.Append(Parameters.AplicacaoJuros_Mven)
    End Sub
#End Region

#Region "PrimaryKey"
    ''' <summary>
    ''' Names Num_Mven as the sole primary-key column. Delete appends exactly one parameter, so a
    ''' second key column here would also need a matching parameter in GetDeleteCommand.
    ''' </summary>
    Protected Overloads Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_Mven"}
    End Function
#End Region

#Region "Properties"
    ''' <summary>
    ''' Each s_ property follows one pattern. The getter returns an empty string for a null column
    ''' and otherwise formats the stored value through a Get...AsString helper. The setter turns an
    ''' empty string into a null column and otherwise parses the text with the matching
    ''' Set...AsString helper, then assigns the typed property. For this column, writing "" and
    ''' reading back gives "", and the column is stored as null.
    ''' </summary>
    Public Overridable Property s_JurosAnual_Mven() As String
        Get
            If Me.IsColumnNull(_ModeloVenda.ColumnNames.JurosAnual_Mven) Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.JurosAnual_Mven, _ModeloVenda.ColumnNames.JurosAnual_Mven))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also nulls the column. Text made only of spaces is not empty and goes to
            ' SetByteAsString.
            If String.Empty = Value Then
                Me.SetColumnNull(_ModeloVenda.ColumnNames.JurosAnual_Mven)
            Else
                Me.JurosAnual_Mven = SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_PeriodoMesJuros_Mven() As String
        Get
            If Me.IsColumnNull(_ModeloVenda.ColumnNames.PeriodoMesJuros_Mven) Then
                Return String.Empty
            Else
                ' Reads the column as a short. The parsed text on the set side must fit
                ' SetShortAsString.
                Return GetShortAsString(GetField(fields.PeriodoMesJuros_Mven, _ModeloVenda.ColumnNames.PeriodoMesJuros_Mven))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ModeloVenda.ColumnNames.PeriodoMesJuros_Mven)
            Else
                Me.PeriodoMesJuros_Mven = SetShortAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_BuscaDtContrDataBaseResiduo_mven() As String
        Get
            If Me.IsColumnNull(_ModeloVenda.ColumnNames.BuscaDtContrDataBaseResiduo_mven) Then
                Return String.Empty
            Else
                ' Reads the column as a byte, like s_JurosAnual_Mven. The set side parses through
                ' SetByteAsString.
                Return GetByteAsString(GetField(fields.BuscaDtContrDataBaseResiduo_mven, _ModeloVenda.ColumnNames.BuscaDtContrDataBaseResiduo_mven))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ModeloVenda.ColumnNames.BuscaDtContrDataBaseResiduo_mven)
            Else
                Me.BuscaDtContrDataBaseResiduo_mven = SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_DataBaseResiduo_mven() As String
        Get
            If Me.IsColumnNull(_ModeloVenda.ColumnNames.DataBaseResiduo_mven) Then
                Return String.Empty
            Else
                ' Both the text this getter returns and the text the setter accepts depend on
                ' GetDateTimeAsString and SetDateTimeAsString. Those two helpers should stay
                ' symmetric for a read-then-write round trip.
                Return GetDateTimeAsString(GetField(fields.DataBaseResiduo_mven, _ModeloVenda.ColumnNames.DataBaseResiduo_mven))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ModeloVenda.ColumnNames.DataBaseResiduo_mven)
            Else
                Me.DataBaseResiduo_mven = SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_QtdDifMesesDataBaseResiduo_mven() As String
        Get
            If Me.IsColumnNull(_ModeloVenda.ColumnNames.QtdDifMesesDataBaseResiduo_mven) Then
                Return String.Empty
            Else
                ' Reads the column as an integer. The setter parses the text with
                ' SetIntegerAsString.
                Return GetIntegerAsString(GetField(fields.QtdDifMesesDataBaseResiduo_mven, _ModeloVenda.ColumnNames.QtdDifMesesDataBaseResiduo_mven))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ModeloVenda.ColumnNames.QtdDifMesesDataBaseResiduo_mven)
            Else
                Me.QtdDifMesesDataBaseResiduo_mven = SetIntegerAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_AnteciparCorrecaoProxPer_Mven() As String
        Get
            If Me.IsColumnNull(_ModeloVenda.ColumnNames.AnteciparCorrecaoProxPer_Mven) Then
                Return String.Empty
            Else
                ' Reads the column as a boolean. The text form is whatever GetBooleanAsString
                ' produces, and SetBooleanAsString must accept it back.
                Return GetBooleanAsString(GetField(fields.AnteciparCorrecaoProxPer_Mven, _ModeloVenda.ColumnNames.AnteciparCorrecaoProxPer_Mven))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ModeloVenda.ColumnNames.AnteciparCorrecaoProxPer_Mven)
            Else
                Me.AnteciparCorrecaoProxPer_Mven = SetBooleanAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_HistLancVenda_mven() As String
        Get
            If Me.IsColumnNull(_ModeloVenda.ColumnNames.HistLancVenda_mven) Then
                Return String.Empty
            Else
                ' For text columns, a stored non-null empty string also reads as "". Writing that
                ' "" back through the setter stores null instead, so empty and null cannot be told
                ' apart through this property.
                Return GetStringAsString(GetField(fields.HistLancVenda_mven, _ModeloVenda.ColumnNames.HistLancVenda_mven))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ModeloVenda.ColumnNames.HistLancVenda_mven)
            Else
                Me.HistLancVenda_mven = SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_HistLancRecebidas_mven() As String
        Get
            If Me.IsColumnNull(_ModeloVenda.ColumnNames.HistLancRecebidas_mven) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.HistLancRecebidas_mven, _ModeloVenda.ColumnNames.HistLancRecebidas_mven))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ModeloVenda.ColumnNames.HistLancRecebidas_mven)
            Else
                Me.HistLancRecebidas_mven = SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_HistLancProvJurosCorre_mven() As String
        Get
            If Me.IsColumnNull(_ModeloVenda.ColumnNames.HistLancProvJurosCorre_mven) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.HistLancProvJurosCorre_mven, _ModeloVenda.ColumnNames.HistLancProvJurosCorre_mven))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ModeloVenda.ColumnNames.HistLancProvJurosCorre_mven)
            Else
                Me.HistLancProvJurosCorre_mven = SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_HistLancImposto_mven() As String
        Get
            If Me.IsColumnNull(_ModeloVenda.ColumnNames.HistLancImposto_mven) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.HistLancImposto_mven, _ModeloVenda.ColumnNames.HistLancImposto_mven))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ModeloVenda.ColumnNames.HistLancImposto_mven)
            Else
                Me.HistLancImposto_mven = SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_CobrarHonorario_Mven() As String
        Get
            If Me.IsColumnNull(_ModeloVenda.ColumnNames.CobrarHonorario_Mven) Then
                Return String.Empty
            Else
                ' Uses the same boolean conversion pair as s_AnteciparCorrecaoProxPer_Mven.
                Return GetBooleanAsString(GetField(fields.CobrarHonorario_Mven, _ModeloVenda.ColumnNames.CobrarHonorario_Mven))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ModeloVenda.ColumnNames.CobrarHonorario_Mven)
            Else
                Me.CobrarHonorario_Mven = SetBooleanAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_PercentHonorario_Mven() As String
        Get
            If Me.IsColumnNull(_ModeloVenda.ColumnNames.PercentHonorario_Mven) Then
                Return String.Empty
            Else
                ' Reads the column as a double. The text is formatted and parsed by
                ' GetDoubleAsString and SetDoubleAsString.
                Return GetDoubleAsString(GetField(fields.PercentHonorario_Mven, _ModeloVenda.ColumnNames.PercentHonorario_Mven))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ModeloVenda.ColumnNames.PercentHonorario_Mven)
            Else
                Me.PercentHonorario_Mven = SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_TipoContrato_Mven() As String
        Get
            If Me.IsColumnNull(_ModeloVenda.ColumnNames.TipoContrato_Mven) Then
                Return String.Empty
            Else
                ' Like the other byte-backed columns here, its text must parse as a byte.
                ' Otherwise the conversion fails inside SetByteAsString.
                Return GetByteAsString(GetField(fields.TipoContrato_Mven, _ModeloVenda.ColumnNames.TipoContrato_Mven))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ModeloVenda.ColumnNames.TipoContrato_Mven)
            Else
                Me.TipoContrato_Mven = SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_MetodoAmortizacao_Mven() As String
        Get
            If Me.IsColumnNull(_ModeloVenda.ColumnNames.MetodoAmortizacao_Mven) Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.MetodoAmortizacao_Mven, _ModeloVenda.ColumnNames.MetodoAmortizacao_Mven))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ModeloVenda.ColumnNames.MetodoAmortizacao_Mven)
            Else
                Me.MetodoAmortizacao_Mven = SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_IndicePrecoPreObra_Mven() As String
        Get
            If Me.IsColumnNull(_ModeloVenda.ColumnNames.IndicePrecoPreObra_Mven) Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.IndicePrecoPreObra_Mven, _ModeloVenda.ColumnNames.IndicePrecoPreObra_Mven))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ModeloVenda.ColumnNames.IndicePrecoPreObra_Mven)
            Else
                Me.IndicePrecoPreObra_Mven = SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_IndicePrecoPosObra_Mven() As String
        Get
            If Me.IsColumnNull(_ModeloVenda.ColumnNames.IndicePrecoPosObra_Mven) Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.IndicePrecoPosObra_Mven, _ModeloVenda.ColumnNames.IndicePrecoPosObra_Mven))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ModeloVenda.ColumnNames.IndicePrecoPosObra_Mven)
            Else
                Me.IndicePrecoPosObra_Mven = SetByteAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_JurosAnualPercent_Mven() As String
        Get
            If Me.IsColumnNull(_ModeloVenda.ColumnNames.JurosAnualPercent_Mven) Then
                Return String.Empty
            Else
                ' Uses the same double conversion pair as s_PercentHonorario_Mven.
                Return GetDoubleAsString(GetField(fields.JurosAnualPercent_Mven, _ModeloVenda.ColumnNames.JurosAnualPercent_Mven))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ModeloVenda.ColumnNames.JurosAnualPercent_Mven)
            Else
                Me.JurosAnualPercent_Mven = SetDoubleAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_AplicacaoJuros_Mven() As String
        Get
            If Me.IsColumnNull(_ModeloVenda.ColumnNames.AplicacaoJuros_Mven) Then
                Return String.Empty
            Else
                ' This is the last s_ property. Like the others, it relies on the typed
                ' AplicacaoJuros_Mven property to store the parsed value.
                Return GetByteAsString(GetField(fields.AplicacaoJuros_Mven, _ModeloVenda.ColumnNames.AplicacaoJuros_Mven))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(_ModeloVenda.ColumnNames.AplicacaoJuros_Mven)
            Else
                Me.AplicacaoJuros_Mven = SetByteAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "Item Value"
    ''' <summary>
    ''' Moves the cursor by rewinding and stepping forward, so the cost grows with Index. With
    ''' RowCount 3, Index 2 takes two MoveNext calls and lands on the third row. Index 5 (or 3)
    ''' takes two calls and moves to the last row. Index 0 or a negative value stays on the
    ''' first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An Index of RowCount or more is not an error. The cursor is walked to the last
        ' row instead.
        If Index >= Me.RowCount Then
            ' Rewinds first, so the walk always starts from the first row whatever the cursor
            ' position was.
            Me.Rewind()
            ' The loop runs RowCount - 1 times. With RowCount 0, any Index of 0 or more enters
            ' this branch, the range 0 To -2 is empty, and only Rewind runs.
            For rc As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Exit Sub
        End If

        ' This check is reached only when Index is below RowCount, so it covers 0 and negative
        ' values on a non-empty set.
        If Index <= 0 Then
            Me.Rewind()
            Exit Sub
        End If

        ' Rewinding here means the step count is measured from the first row and not from the
        ' current position.
        Me.Rewind()
        ' The range 0 To Index - 1 runs exactly Index times, so Index is a zero-based row
        ' position.
        For rc As Integer = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub
#End Region

#Region "Joins"
    ''' <summary>
    ''' On first access, the proxy is created and registered with Query through SetJoins. Later
    ''' reads return the cached proxy without registering again. Joins added through the returned
    ''' object are therefore on the same instance Query was given.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
#End Region

#Region "ValidaDados"
    ''' <summary>
    ''' Only the not-null checks run here. The bare Throw rethrows with the original stack, so
    ''' callers see the same exception as a direct call to ValidaDadosNotNull.
    ''' </summary>
    Private Sub ValidaDados(ByVal objModeloVendaInfo As ModeloVendaInfo)
        Try
            Me.ValidaDadosNotNull(objModeloVendaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "ValidaDelete"
    Private Sub ValidaDELETE(ByVal Num_Mven As Integer)
    End Sub
#End Region

#Region "ValidaDadosNotNull"
    ''' <summary>
    ''' Collects the names of every missing required field before failing. A single
    ''' ExceptionValoresInvalidos then reports all of them at once. For example, if Descricao_Mven
    ''' and UsrCad_Mven are both Nothing, the text is "Descricao_Mven,UsrCad_Mven," with a trailing
    ''' comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objModeloVendaInfo As ModeloVendaInfo)
        Dim strError As String = ""
        Try
            ' Only Nothing counts as missing here. An empty Descricao_Mven string passes this
            ' check.
            If objModeloVendaInfo.Descricao_Mven Is Nothing Then
                strError &= "Descricao_Mven,"
            End If

            If objModeloVendaInfo.UsrCad_Mven Is Nothing Then
                strError &= "UsrCad_Mven,"
            End If

            If objModeloVendaInfo.DataCad_Mven = "#12:00:00 AM#" Then
                strError &= "DataCad_Mven,"
            End If

            ' Throws only when at least one name was collected. The first constructor argument is
            ' passed as an empty string.
            If strError <> "" Then
                Throw New ExceptionValoresInvalidos("", strError)
            End If
        Catch ex As Exception
            ' The bare Throw passes the exception up unchanged, including the one raised just
            ' above.
            Throw
        End Try
    End Sub
#End Region
End Class
