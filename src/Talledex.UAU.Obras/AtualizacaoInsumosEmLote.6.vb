' Supports a batch update of general supply items: it checks status and "confirmado" changes
' against corporate agreements, stages changed rows in DataTables, pushes InsumosSGQ changes
' through a global temporary table, and records the collected messages as events. Messages build
' up in the shared builders mensagemGeral and mensagemLogEventos until InserirEventos writes them.
' The temp-table methods must run in order: create, fill, update from it, then drop. Rows queued
' by AtualizarInsumosGeral reach _dtAlterarInsumosGeral only when FlushInsumosGeral runs.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.Repositorio

Partial Public Class AtualizacaoInsumosEmLote

    ''' <summary>
    ''' Marker inside mensagemLogEventos where InserirEventos splits the text into separately
    ''' recorded events.
    ''' </summary>
    Private Const LOG_BREAK As String = "LOG_BREAK"

    ''' <summary>
    ''' Returns an empty string when nothing needs reporting, otherwise a block headed by the item
    ''' code and description with one indented line per conflict, ending in a line holding a single
    ''' space.
    ''' </summary>
    Private Function ValidarDadosApenasInformativosAlteracaoInsumo(info As InsumosGeralInfo) As String

        Dim gerInsumos As New GerInsumosGeral
        Dim msgConcatenado As New StringBuilder
        Dim msgValidado As String = Nothing
        Dim mensagem As New StringBuilder
        ' Three spaces, used only as an indent prefix for each warning line.
        Dim regexCaracterEspecial As String = "   "
        Dim mudouConfirmadoParaPendente As Boolean
        Dim validAcordoCorporativo As Boolean

        Try

            ' Each lookup takes the first recorded change for this item on the given field, or
            ' Nothing if there is none.
            Dim statusAlternaParaInativo = Enumerable.FirstOrDefault(camposAlteradosTupla.Where(
                    Function(itemCampos) itemCampos.CodigoInsumo = info.Cod_ins AndAlso itemCampos.ValorOriginal = "0" AndAlso
                    itemCampos.ValorNovo = "1" AndAlso
                    itemCampos.CampoAlterado = "status"))

            Dim confirmadoDeSimANao = Enumerable.FirstOrDefault(camposAlteradosTupla.Where(
            Function(itemCampos) itemCampos.CodigoInsumo = info.Cod_ins AndAlso itemCampos.ValorOriginal = "1" AndAlso
            itemCampos.ValorNovo = "0" AndAlso
            itemCampos.CampoAlterado = "confirmado"))

            ' Example: status changed from "0" to "1" with the fourth tuple element "1" sets this
            ' flag; the same change with any other fourth element leaves it False.
            Dim haAcordoVigente = Not IsNothing(statusAlternaParaInativo) AndAlso statusAlternaParaInativo.Item4 = "1"

            ' Needs confirmado changed from "1" to "0" with the fourth tuple element "0".
            mudouConfirmadoParaPendente = Not IsNothing(confirmadoDeSimANao) AndAlso confirmadoDeSimANao.Item4 = "0"

            If haAcordoVigente OrElse mudouConfirmadoParaPendente Then

                ' The corporate agreement query runs only when status went from 0 to 1 or
                ' confirmado went from 1 to 0. Otherwise validAcordoCorporativo stays False,
                ' and the flags below stay False too, so no message is produced.
                validAcordoCorporativo = gerInsumos.ValidarAlteracaoInsumoComAcordoCorporativo(info.Cod_ins)

            End If

            ' One agreement check covers both flags, so a single failed check can add both
            ' warnings to the same block.
            If haAcordoVigente AndAlso Not validAcordoCorporativo Then

                mensagem.AppendLine($"{regexCaracterEspecial}Foi alterado o campo 'Status' para inativo, no entanto existe acordo(s) corporativo(s) vigente(s) em que o insumo faz parte.")

            End If

            If mudouConfirmadoParaPendente AndAlso Not validAcordoCorporativo Then

                mensagem.AppendLine($"{regexCaracterEspecial}Foi alterado o campo 'Confirmado?' para pendente, no entanto existe acordo(s) corporativo(s) vigente(s) em que o insumo faz parte.")

            End If

            ' Only an item that has at least one warning gets its header line.
            If mensagem.Length > 0 Then

                mensagem.AppendLine(" ")

                msgConcatenado.AppendLine($"Insumo: {info.Cod_ins} - {info.Descr_ins}")
                msgConcatenado.Append(mensagem.ToString)

            End If

            ' An item with no warnings yields "" here, because msgConcatenado was never written.
            msgValidado = msgConcatenado.ToString()

        Catch ex As Exception
            Throw
        End Try

        Return msgValidado

    End Function

    ''' <summary>
    ''' Records each LOG_BREAK-separated part of the log as its own event with fixed module, screen
    ''' and action labels.
    ''' </summary>
    Private Sub InserirEventos(usuario As String)

        Dim gerenciadorEventos As GerEventos
        Dim arrLog As List(Of String)
        Dim numLog As Integer
        Dim infoDesc As String

        Try

            ' General messages go after the per-item log, so they fall into its last part.
            If mensagemGeral.Length <> 0 Then

                mensagemLogEventos.AppendLine(mensagemGeral.ToString())

            End If

            If mensagemLogEventos.Length <> 0 Then

                gerenciadorEventos = New GerEventos

                arrLog = New List(Of String)
                numLog = 1

                ' Example: "A" + LOG_BREAK + "B" gives two parts, recorded as "1ª parte" followed
                ' by A and "2ª parte" followed by B. StringSplitOptions.None keeps empty parts, so
                ' a trailing marker produces an empty final part that is still recorded.
                arrLog = mensagemLogEventos.ToString().Split(New String() {LOG_BREAK}, StringSplitOptions.None).ToList()

                For Each log In arrLog

                    infoDesc = log

                    ' Text with no marker is one part and is recorded without the numbering
                    ' prefix.
                    If arrLog.Count > 1 Then
                        infoDesc = $"{numLog}ª parte{Environment.NewLine}{infoDesc}"
                    End If

                    gerenciadorEventos.InserirEventos(gerenciadorEventos.MontarInfoEventos(
                    "Insumo Geral Em Massa",
                    "Insumos Gerais",
                    "Alteração",
                    usuario,
                    "Atlz. de insumos em massa",
                    infoDesc))

                    numLog = numLog + 1

                Next

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Delegates the unit change to gerUnidade and keeps any non-blank message it returns for the
    ''' event log.
    ''' </summary>
    Private Function AtualizarUnidade(insumosGeralModelo As InsumosGeralModelo) As ResultadoExecucao

        Dim retorno As New ResultadoExecucao

        Try

            retorno = gerUnidade.AlterarUnidade(insumosGeralModelo, True)

            If retorno.Mensagem.Trim() <> "" Then

                mensagemGeral.AppendLine(retorno.Mensagem)
                ' The blank line separates this message from the next entry in mensagemGeral.
                mensagemGeral.AppendLine("")

            End If

            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds one InsumosSGQ row and adds it to the insert table when acao is 0, or to the alter
    ''' table for any other value.
    ''' </summary>
    Private Sub AtualizarInsumosSQG(infoInsumosSGQ As InsumosSGQInfo, codigoInsumo As String, acao As Byte)
        Dim dtAlterarInserir As Object = If(acao = 0, _dtInserirInsumosSGQ, _dtAlterarInsumosSGQ)

        Dim drInsumosSGQ As Object = dtAlterarInserir.NewRow()

        ' An empty item code is stored as 0. Empty text fields become DBNull rather than "".
        drInsumosSGQ("CodInsumo_ins") = If(String.IsNullOrEmpty(codigoInsumo), 0, codigoInsumo)
        drInsumosSGQ("Crite_ins") = If(Not String.IsNullOrEmpty(infoInsumosSGQ.Crite_ins), infoInsumosSGQ.Crite_ins, DBNull.Value)
        drInsumosSGQ("Especi_ins") = If(Not String.IsNullOrEmpty(infoInsumosSGQ.Especi_ins), infoInsumosSGQ.Especi_ins, DBNull.Value)
        drInsumosSGQ("Iden_ins") = If(Not String.IsNullOrEmpty(infoInsumosSGQ.Iden_ins), infoInsumosSGQ.Iden_ins, DBNull.Value)
        drInsumosSGQ("Orienta_ins") = If(Not String.IsNullOrEmpty(infoInsumosSGQ.Orienta_ins), infoInsumosSGQ.Orienta_ins, DBNull.Value)
        drInsumosSGQ("Obs_ins") = If(Not String.IsNullOrEmpty(infoInsumosSGQ.Obs_ins), infoInsumosSGQ.Obs_ins, DBNull.Value)
        ' A null Verifi_ins is stored as 0, while Controlar_ins is copied as it is.
        drInsumosSGQ("Verifi_ins") = If(Not infoInsumosSGQ.IsColumnNull("Verifi_ins"), infoInsumosSGQ.Verifi_ins, 0)
        drInsumosSGQ("Controlar_ins") = infoInsumosSGQ.Controlar_ins

        dtAlterarInserir.Rows.Add(drInsumosSGQ)
    End Sub

    ''' <summary>
    ''' Creates a uniquely named global temporary table whose columns mirror the InsumosSGQ fields
    ''' that AtualizarDadosInsumosSGQPelaTemp copies.
    ''' </summary>
    Public Sub CriarTabTempAuxInsumosSGQ()

        Dim sysInfo As New SystemInformation()
        Dim sqlEntity As New SqlClientEntity()
        Dim conversorDataSet As New DataSetConverter()

        Try
            ' The "##" prefix makes it a SQL Server global temp table, visible to other
            ' connections. The dashless GUID keeps the name unique and a valid identifier.
            _tabTempInsumosSGQ = $"##{Replace(sysInfo.GetGuid(), "-", "")}"

            ' Drops any table left under the same name so the CREATE below does not fail.
            sqlEntity.ExecuteSql($"IF OBJECT_ID(N'TEMPDB..{_tabTempInsumosSGQ}',N'U') IS NOT NULL DROP TABLE {_tabTempInsumosSGQ}")

            sqlEntity.ExecuteSql($"CREATE TABLE {_tabTempInsumosSGQ}
                           ([codInsumo_ins]  varchar(10) COLLATE SQL_Latin1_General_CP1_CI_AI,
                            [crite_ins]  varchar(255) COLLATE SQL_Latin1_General_CP1_CI_AI,
                            [especi_ins]  varchar(1000) COLLATE SQL_Latin1_General_CP1_CI_AI,
                            [iden_ins]  varchar(255) COLLATE SQL_Latin1_General_CP1_CI_AI,
                            [Orienta_ins]  varchar(255) COLLATE SQL_Latin1_General_CP1_CI_AI,
                            [obs_ins]  varchar(255) COLLATE SQL_Latin1_General_CP1_CI_AI,
                            [verifi_ins]  tinyint,
                            [Controlar_ins]  bit)")

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Expects tabTemp to exist with the columns created by CriarTabTempAuxInsumosSGQ.
    ''' </summary>
    Private Sub AtualizarDadosInsumosSGQPelaTemp(tabTemp As String)

        Dim sqlEntity As New SqlClientEntity()

        Try

            ' The inner join updates only InsumosSGQ rows whose codInsumo_ins matches a temp row.
            ' Temp rows with no match change nothing and are not inserted.
            Dim sqlString = $"UPDATE InsumosSGQ
                       SET crite_ins = temp.crite_ins,
                           especi_ins = temp.especi_ins,
                           iden_ins = temp.iden_ins,
                           Orienta_ins = temp.Orienta_ins,
                           obs_ins = temp.obs_ins,
                           verifi_ins = temp.verifi_ins,
                           Controlar_ins = temp.Controlar_ins
                      FROM InsumosSGQ
                     INNER JOIN {tabTemp} AS temp
                        ON InsumosSGQ.codInsumo_ins = temp.codInsumo_ins "

            sqlEntity.ExecuteSql(sqlString)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The existence guard makes this a no-op when the table is absent, such as on a second call.
    ''' </summary>
    Public Sub ExcluirTabTempAuxInsumosSGQ()

        Dim sqlEntity As New SqlClientEntity()

        Try

            sqlEntity.ExecuteSql($"IF OBJECT_ID(N'TEMPDB..{_tabTempInsumosSGQ}',N'U') IS NOT NULL DROP TABLE {_tabTempInsumosSGQ}")

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only builds the row. It is queued, not added to _dtAlterarInsumosGeral.
    ''' </summary>
    Private Sub AtualizarInsumosGeral(infoGeral As InsumosGeralInfo)

        Try

            Dim drInsumosGeral = MontarDataRowInsumosGeral(_dtAlterarInsumosGeral, infoGeral)

            _pendingRowsGeral.Add(drInsumosGeral)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Moves all queued rows into _dtAlterarInsumosGeral in one load.
    ''' </summary>
    Private Sub FlushInsumosGeral()
        If _pendingRowsGeral.Count = 0 Then Return
        _dtAlterarInsumosGeral.BeginLoadData()   ' opcional, ajuda performance
        Try
            For Each r In _pendingRowsGeral
                _dtAlterarInsumosGeral.Rows.Add(r)
            Next
        Finally
            ' Runs even if an Add fails. EndLoadData turns constraint checking back on, and the
            ' queue is cleared, so rows not yet added are dropped.
            _dtAlterarInsumosGeral.EndLoadData()
            _pendingRowsGeral.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' Returns a detached row pre-filled with type defaults, and the caller must add it to a table.
    ''' </summary>
    Private Function CriarDataTableInsumosGeralRow(dtInserirItens As DataTable) As DataRow
        Dim drInsumosGeral As DataRow = dtInserirItens.NewRow()

        Try

            ' Preencher cada coluna com valores padrão se o DBNull não for adequado
            For Each col As DataColumn In dtInserirItens.Columns
                ' Verifica o tipo da coluna e atribui valor padrão
                Select Case col.DataType
                    Case GetType(String)
                        drInsumosGeral(col.ColumnName) = ""
                    Case GetType(Integer), GetType(Long), GetType(Decimal), GetType(Double), GetType(Single)
                        drInsumosGeral(col.ColumnName) = 0
                    Case GetType(Boolean)
                        drInsumosGeral(col.ColumnName) = False
                    ' Types not listed, such as Byte, Short or DateTime, start as DBNull.
                    Case Else
                        drInsumosGeral(col.ColumnName) = DBNull.Value ' Caso contrário, mantemos como nulo
                End Select
            Next
            Return drInsumosGeral

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
