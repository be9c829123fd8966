' Maintains health-plan value tables (PlanoSaudeTabelas) and their age bands (PlanoSaudeFaixas),
' validating, saving, deleting and querying them through the UAU.Repositorio entities and the DAL
' where and aggregate builders. A save first runs field and overlap validation. It then checks
' PlanoSaudeDescontos and refuses changes that conflict with discounts already launched, writes a
' change-log attachment on the parent plan through GerPlanoSaude, and only then inserts or alters
' the row. Checks report through ResultadoExecucao objects whose Sucesso flags and messages are
' merged upward. Closing a plan reuses the table save with validation skipped, and
' RetornarCodigoTabelaValor turns a beneficiary's birth date into an age to select bands.
Imports System.Text
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

''' <summary>
''' Exposed to COM through ComClass. Every method builds its own repository objects per call, so an
''' instance carries no state apart from the disposedValue flag, and callers may reuse one instance
''' for any sequence of calls.
''' </summary>
<ComClass()> Public Class GerPlanoSaudeTabela
    Implements IDisposable

#Region "Verificar Regras de início e término de tabela"

    ''' <summary>
    ''' Grava/Atualiza o registro da tabela de valor
    ''' </summary>
    ''' <param name="infoPlanoSaudeTabela">Objeto da tabela de valor que será gravado </param>
    ''' <param name="blnEncerra">Caso esteja encerrando plano de saúde</param>
    ''' <returns>Retorna um objeto com o resultado da gravação (sucesso e mensagem)</returns>
    ''' <remarks></remarks>
    Public Function GravarPlanoSaudeTabela(ByVal infoPlanoSaudeTabela As UAU.Repositorio.PlanoSaudeTabelasInfo, Optional ByVal blnEncerra As Boolean = False) As ResultadoExecucao

        ' objResultado is what the caller receives. objResultadoCalculo only carries the
        ' discount-range check so its messages can be copied into objResultado.
        Dim objResultado As ResultadoExecucao = New ResultadoExecucao()
        Dim objResultadoCalculo As ResultadoExecucao = New ResultadoExecucao()
        Dim objPlanoSaudeTabela As UAU.Repositorio.PlanoSaudeTabelas = New UAU.Repositorio.PlanoSaudeTabelas()

        ' Starts as success so that, when blnEncerra skips validation, the insert or update branch
        ' below still runs.
        objResultado.Sucesso = True

        Try
            ' Snaps the start date with RetornaInicioFimMes/InicioMes, the same call this class
            ' uses elsewhere to reach the first day of a month. Stored starts and every overlap
            ' comparison are therefore at month granularity: a start on day 17 is saved as day 1
            ' of that month.
            infoPlanoSaudeTabela.DataInicio_pst = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, infoPlanoSaudeTabela.DataInicio_pst)

            ' The end date is optional at this point. A null end marks an open-ended table, which
            ' ConsultarSemDataTermino later finds and GravarEncerramento closes.
            If Not infoPlanoSaudeTabela.IsColumnNull(infoPlanoSaudeTabela.ColumnNames.DataTermino_pst) Then
                ' The end is also snapped with InicioMes, not to a month end, so both bounds reach
                ' the overlap queries as month starts.
                infoPlanoSaudeTabela.DataTermino_pst = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, infoPlanoSaudeTabela.DataTermino_pst)
            End If

            ' When closing a plan, all field, vigência and overlap validation is skipped.
            ' GravarEncerramento depends on this to stamp an end date on open tables without
            ' re-checking them.
            If Not blnEncerra Then
                objResultado = ValidarGravarPlanoSaudeTabela(infoPlanoSaudeTabela)
            End If

            If objResultado.Sucesso Then
                ' A Cod_pst of 0 marks a new table. Its code becomes the plan's highest non-zero
                ' Cod_pst plus one; for example, existing codes 1, 2 and 5 give 6, and a plan with
                ' no tables gives 1.
                If infoPlanoSaudeTabela.Cod_pst = 0 Then
                    infoPlanoSaudeTabela.Cod_pst = Me.getMaxCodigoPlanoSaudeTabela(infoPlanoSaudeTabela.CodPlano_pst, True)
                    Me.InsertPlanoSaudeTabela(infoPlanoSaudeTabela)
                Else
                    ' Update branch. The discount-range check runs only for a normal edit, not
                    ' when closing.
                    objResultado.Sucesso = True
                    If Not blnEncerra Then
                        ' Loads the stored row by plan and code. If it is not found, the discount
                        ' check is skipped and the update below is still attempted.
                        objPlanoSaudeTabela.LoadByPrimaryKey(infoPlanoSaudeTabela.CodPlano_pst, infoPlanoSaudeTabela.Cod_pst)

                        If objPlanoSaudeTabela.RowCount > 0 Then
                            ' Fails when the plan and table already have discounts whose reference
                            ' month lies before the new start or after the new end. Narrowing a
                            ' range is therefore refused once it would leave launched discounts
                            ' outside it.
                            objResultadoCalculo = ValidarCalculoPlanoSaudeTabela(infoPlanoSaudeTabela.CodPlano_pst, infoPlanoSaudeTabela.Cod_pst, infoPlanoSaudeTabela.DataInicio_pst, infoPlanoSaudeTabela.DataTermino_pst)

                            If Not objResultadoCalculo.Sucesso Then
                                objResultado.Sucesso = False
                                objResultado.AddMensagem(objResultadoCalculo.Mensagem)
                            End If
                        End If
                    End If
                    ' The log must be written before UpdatePlanoSaudeTabela, because it compares
                    ' the incoming values with the row still stored in the database. After the
                    ' update there would be nothing left to compare.
                    If objResultado.Sucesso Then
                        ' Grava anexo com log das alterações
                        Me.GravandoAnexoPlanoSaudeTabelaEmPlanoSaude(infoPlanoSaudeTabela)
                        Me.UpdatePlanoSaudeTabela(infoPlanoSaudeTabela)
                    End If

                End If
            End If

        Catch ex As Exception
            ' Unlike most methods here, which rethrow, this one turns any exception into a failed
            ' result carrying the exception message. Callers such as GravarEncerramento see it as
            ' an ordinary failure.
            objResultado.Sucesso = False
            objResultado.AddMensagem(ex.Message)
        End Try

        Return objResultado
    End Function

    ''' <summary>
    ''' Grava/atualiza o registro da faixa etária
    ''' </summary>
    ''' <param name="infoPlanoSaudeFaixa">Objeto com as informações a serem gravadas/atualizadas</param>
    ''' <param name="blnGerandoCopia">Opção para setar a gravação com cópia proveniente de uma tabela de valores existente</param>
    ''' <returns>Retorna um objeto com o resultado da gravação (sucesso e mensagem)</returns>
    ''' <remarks></remarks>
    Public Function GravarPlanoSaudeFaixa(ByVal infoPlanoSaudeFaixa As UAU.Repositorio.PlanoSaudeFaixasInfo, Optional ByVal blnGerandoCopia As Boolean = False) As ResultadoExecucao

        ' objPlanoSaudeFaixa performs the write. objPlanoSaudeFaixaFiltro holds the existing row,
        ' if any, and its info copy feeds the discount check.
        Dim objResultado As ResultadoExecucao = New ResultadoExecucao()
        Dim objPlanoSaudeFaixa As UAU.Repositorio.PlanoSaudeFaixas = New UAU.Repositorio.PlanoSaudeFaixas()
        Dim objPlanoSaudeFaixaFiltro As UAU.Repositorio.PlanoSaudeFaixas = New UAU.Repositorio.PlanoSaudeFaixas()
        Dim infoPlanoSaudeFaixaFiltro As UAU.Repositorio.PlanoSaudeFaixasInfo = New UAU.Repositorio.PlanoSaudeFaixasInfo()
        Dim objResultadoExecutaCalculo As ResultadoExecucao = New ResultadoExecucao()

        Try
            ' Validation covers the band's value, its bounds, its place in the age sequence and
            ' overlaps with sibling bands. blnGerandoCopia changes how the existing row is looked
            ' up during the sequence check.
            objResultado = ValidarGravarPlanoSaudeFaixa(infoPlanoSaudeFaixa, blnGerandoCopia)

            If objResultado.Sucesso Then
                ' Looks for the stored band by Num_psf, plan and table. With blnGerandoCopia the
                ' start and end ages must match as well, so a copied band with different bounds
                ' counts as new and is inserted.
                objPlanoSaudeFaixaFiltro = ConsultarPlanoSaudeFaixaEtaria(infoPlanoSaudeFaixa, blnGerandoCopia)

                ' A matching row means this is an edit of an existing band. No match falls through
                ' to an insert.
                If objPlanoSaudeFaixaFiltro.RowCount > 0 Then

                    infoPlanoSaudeFaixaFiltro = objPlanoSaudeFaixaFiltro.GetInfoData()

                    ' Uses the stored row's data, so the discount lookup is by the Num_psf
                    ' actually in the database.
                    objResultadoExecutaCalculo = Me.VerificaLancamentoParaFaixa(infoPlanoSaudeFaixaFiltro)

                    If Not objResultadoExecutaCalculo.Sucesso Then
                        objResultado.Sucesso = False
                        objResultado.AddMensagem("Não foi possível alterar a faixa etária selecionada pois existe(m) lançamento(s) para a mesma.")
                        ' Returns before any write when discounts already reference the band, so
                        ' neither the log nor Alter runs.
                        Return objResultado
                    Else
                        ' Copies the stored Num_psf into the incoming info so that Alter targets
                        ' that exact row.
                        infoPlanoSaudeFaixa.Num_psf = objPlanoSaudeFaixaFiltro.Num_psf
                        ' Logged before Alter because the log reads the stored row to find the old
                        ' values.
                        Me.GravandoAnexoPlanoSaudeFaixasEmPlanoSaude(infoPlanoSaudeFaixa)
                        objPlanoSaudeFaixa.Alter(infoPlanoSaudeFaixa)
                    End If
                Else
                    objPlanoSaudeFaixa.Insert(infoPlanoSaudeFaixa)
                End If

            End If

        Catch ex As Exception

            ' Rethrows, so unlike GravarPlanoSaudeTabela, errors here reach the caller as
            ' exceptions.
            Throw ex
        End Try
        Return objResultado
    End Function


    ''' <summary>
    ''' Writes the band with no validation and no change log. Its only caller in this class is
    ''' ValidaAlteracaoNoValorDaFaixa, after that method has checked for discounts.
    ''' </summary>
    Private Sub AlteraPlanoSaudeFaixa(ByVal infoPlanoSaudeFaixa As UAU.Repositorio.PlanoSaudeFaixasInfo)
        Try
            Using objPlanoSaudeFaixa As New UAU.Repositorio.PlanoSaudeFaixas
                objPlanoSaudeFaixa.Alter(infoPlanoSaudeFaixa)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' A lighter edit path than GravarPlanoSaudeFaixa. It skips bound and sequence validation and
    ''' the log, and is guarded only by the absence of discounts for the band.
    ''' </summary>
    Public Function ValidaAlteracaoNoValorDaFaixa(ByVal infoPlanoSaudeFaixa As UAU.Repositorio.PlanoSaudeFaixasInfo) As ResultadoExecucao
        Try
            Dim objReturn As New ResultadoExecucao()
            objReturn.Sucesso = True
            Using objDescontos As New UAU.Repositorio.PlanoSaudeDescontos
                With objDescontos
                    ' Filters discounts by Num_psf alone, with no plan or table condition, so any
                    ' discount row carrying that band number blocks the change.
                    .Where.NumPsf_psd.Value = infoPlanoSaudeFaixa.Num_psf
                    .Query.Load()
                    If .RowCount > 0 Then
                        objReturn.AddMensagem("Faixa não alterada. Existe cálculo para esta faixa.")
                        objReturn.Sucesso = False
                    Else
                        AlteraPlanoSaudeFaixa(infoPlanoSaudeFaixa)
                    End If
                End With
            End Using
            Return objReturn
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método para gravar um anexo em log com as alterações efetudas na tabela de valores que sejam
    ''' relacionadas ao plano de saúde
    ''' </summary>
    ''' <param name="infoPlanoSaudeTabela">Entidade com as informações atuais da tabela</param>
    ''' <remarks>Em caso de alteração de uma informação relacionada ao plano de saúde, este método irá gerar um anexo de log e irá gravá-lo no plano de saúde correspondente. Sempre que necessário adicione novas mudanças nesta rotina de gravação</remarks>
    Private Sub GravandoAnexoPlanoSaudeTabelaEmPlanoSaude(ByVal infoPlanoSaudeTabela As UAU.Repositorio.PlanoSaudeTabelasInfo)

        ' Builds a text log of differences between the stored table row and the incoming one,
        ' covering description, start date and end date. It attaches the log to the parent plan
        ' only when at least one field changed.
        Dim infoPlanoSaude As UAU.Repositorio.PlanoSaudeInfo
        Dim objGerPlanoSaude As GerPlanoSaude = New GerPlanoSaude
        Dim objTabela As UAU.Repositorio.PlanoSaudeTabelas = New UAU.Repositorio.PlanoSaudeTabelas
        Dim anexoGerado As String = ""
        ' "VAZIO" stands in for a null on either side, so a value set from or to null registers as
        ' a change and prints readably in the log.
        Dim valorAnterior As String = "VAZIO"
        Dim valorNovo As String = "VAZIO"
        Dim stValorAnterior As String = "VAZIO"
        Dim stValorNovo As String = "VAZIO"

        Try
            ' Loads the parent plan first, because GravarAnexoPlanoSaude needs its info to attach
            ' the log.
            infoPlanoSaude = CType(objGerPlanoSaude.ConsultarPlanoSaude(infoPlanoSaudeTabela.CodPlano_pst), UAU.Repositorio.PlanoSaude).GetInfoData()

            anexoGerado = ""

            ' Fetches the currently stored row by plan and table code. If it does not exist, no
            ' comparison is made and nothing is attached.
            With objTabela
                .Where.CodPlano_pst.Value = infoPlanoSaudeTabela.CodPlano_pst
                .Where.Cod_pst.Value = infoPlanoSaudeTabela.Cod_pst

                .Query.Load()

                If objTabela.RowCount > 0 Then
                    ' verificações para identificar alterações
                    ' Descricao_pst
                    valorAnterior = "VAZIO"
                    valorNovo = "VAZIO"

                    ' Reads the stored value through GetColumn and tests for DBNull, since a null
                    ' column would fail the CStr conversion.
                    If Not TypeOf objTabela.GetColumn("Descricao_pst") Is DBNull Then
                        stValorAnterior = CStr(objTabela.GetColumn("Descricao_pst"))
                    End If
                    If Not infoPlanoSaudeTabela.IsColumnNull(infoPlanoSaudeTabela.ColumnNames.Descricao_pst) Then
                        stValorNovo = infoPlanoSaudeTabela.Descricao_pst
                    End If
                    ' Plain string comparison, so a change of letter case alone is logged as a
                    ' change.
                    If stValorAnterior <> stValorNovo Then
                        anexoGerado &= "Descrição anterior: " & stValorAnterior & ControlChars.NewLine
                        anexoGerado &= "Descrição nova: " & stValorNovo & ControlChars.NewLine
                    End If
                    ' Reset so that the date comparisons below do not inherit the description
                    ' values.
                    stValorAnterior = "VAZIO"
                    stValorNovo = "VAZIO"

                    ' DataInicio_pst
                    If Not TypeOf objTabela.GetColumn("DataInicio_pst") Is DBNull Then
                        ' The date is converted to DateTime and then implicitly to String. Both
                        ' sides go through the same conversion, so equal dates produce equal text
                        ' and no log line.
                        valorAnterior = Convert.ToDateTime(objTabela.GetColumn("DataInicio_pst"))
                    End If
                    If Not infoPlanoSaudeTabela.IsColumnNull(infoPlanoSaudeTabela.ColumnNames.DataInicio_pst) Then
                        valorNovo = Convert.ToDateTime(infoPlanoSaudeTabela.DataInicio_pst)
                    End If
                    If valorAnterior <> valorNovo Then
                        anexoGerado &= "Data início anterior: " & valorAnterior & ControlChars.NewLine
                        anexoGerado &= "Data início novo: " & valorNovo & ControlChars.NewLine
                    End If
                    ' Reset so that the end-date comparison starts from "VAZIO" and does not
                    ' inherit the start-date values.
                    valorAnterior = "VAZIO"
                    valorNovo = "VAZIO"

                    ' DataTermino_pst
                    If Not TypeOf objTabela.GetColumn("DataTermino_pst") Is DBNull Then
                        ' A stored null end that becomes a date logs "VAZIO" as the old value.
                        ' This is how closing an open table shows up in the plan's log.
                        valorAnterior = Convert.ToDateTime(objTabela.GetColumn("DataTermino_pst"))
                    End If
                    If Not infoPlanoSaudeTabela.IsColumnNull(infoPlanoSaudeTabela.ColumnNames.DataTermino_pst) Then
                        valorNovo = Convert.ToDateTime(infoPlanoSaudeTabela.DataTermino_pst)
                    End If
                    If valorAnterior <> valorNovo Then
                        anexoGerado &= "Data término anterior: " & valorAnterior & ControlChars.NewLine
                        anexoGerado &= "Data término novo: " & valorNovo & ControlChars.NewLine
                    End If

                End If
            End With

            ' Nothing is written when no field differed. The header line is prepended only once,
            ' just before attaching.
            If Trim(anexoGerado) <> "" Then
                anexoGerado = "Alteração Plano Saúde Tabelas" & ControlChars.NewLine & anexoGerado
                objGerPlanoSaude.GravarAnexoPlanoSaude(infoPlanoSaude, anexoGerado)

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Método para gravar um anexo em log com as alterações efetudas na faixa etária que sejam
    ''' relacionadas ao plano de saúde
    ''' </summary>
    ''' <param name="infoPlanoSaudeFaixas">Entidade com as informações atuais da faixa etária</param>
    ''' <remarks>Em caso de alteração de uma informação relacionada ao plano de saúde, este método irá gerar um anexo de log e irá gravá-lo no plano de saúde correspondente. Sempre que necessário adicione novas mudanças nesta rotina de gravação</remarks>
    Private Sub GravandoAnexoPlanoSaudeFaixasEmPlanoSaude(ByVal infoPlanoSaudeFaixas As UAU.Repositorio.PlanoSaudeFaixasInfo, Optional ByVal blnExclusão As Boolean = False)

        ' Same logging approach for an age band, with a deletion mode. Here the defaults are empty
        ' strings rather than "VAZIO", so a null value prints as blank.
        Dim infoPlanoSaude As UAU.Repositorio.PlanoSaudeInfo
        Dim objPlanoSaudeFaixas As UAU.Repositorio.PlanoSaudeFaixas = New UAU.Repositorio.PlanoSaudeFaixas
        Dim objGerPlanoSaude As GerPlanoSaude = New GerPlanoSaude
        Dim anexoGerado As String = ""
        Dim valorAnterior As String = ""
        Dim valorNovo As String = ""
        Dim stValorAnterior As String = ""
        Dim stValorNovo As String = ""
        Try
            ' Loads the parent plan the log will be attached to.
            infoPlanoSaude = CType(objGerPlanoSaude.ConsultarPlanoSaude(infoPlanoSaudeFaixas.CodPlano_psf), UAU.Repositorio.PlanoSaude).GetInfoData()

            anexoGerado = ""

            With objPlanoSaudeFaixas
                ' Reads the stored band by number, plan and table. If there is no such row, no log
                ' is produced.
                .Where.Num_psf.Value = infoPlanoSaudeFaixas.Num_psf
                .Where.CodPlano_psf.Value = infoPlanoSaudeFaixas.CodPlano_psf
                .Where.CodPst_psf.Value = infoPlanoSaudeFaixas.CodPst_psf

                .Query.Load()

                If objPlanoSaudeFaixas.RowCount > 0 Then
                    ' On deletion only the old values exist, so every non-null stored field is
                    ' logged as "anterior" with no "novo" line.
                    If blnExclusão Then

                        If Not TypeOf objPlanoSaudeFaixas.GetColumn("FaixaInicio_psf") Is DBNull Then
                            valorAnterior = Convert.ToDouble(objPlanoSaudeFaixas.GetColumn("FaixaInicio_psf"))
                            anexoGerado &= "Faixa início anterior: " & valorAnterior & ControlChars.NewLine
                        End If
                        If Not TypeOf objPlanoSaudeFaixas.GetColumn("FaixaTermino_psf") Is DBNull Then
                            valorAnterior = Convert.ToDouble(objPlanoSaudeFaixas.GetColumn("FaixaTermino_psf"))
                            anexoGerado &= "Faixa término anterior: " & valorAnterior & ControlChars.NewLine
                        End If
                        If Not TypeOf objPlanoSaudeFaixas.GetColumn("ValorFaixa_psf") Is DBNull Then
                            stValorAnterior = Convert.ToDouble(objPlanoSaudeFaixas.GetColumn("ValorFaixa_psf"))
                            anexoGerado &= "Valor anterior: " & stValorAnterior & ControlChars.NewLine
                        End If

                        If Trim(anexoGerado) <> "" Then

                            ' The header names the table code, read from the stored row and
                            ' formatted through a Double, for example "tabela 3".
                            anexoGerado = String.Format("Exclusão da faixa etária da tabela {0} do plano de saúde", Convert.ToDouble(objPlanoSaudeFaixas.GetColumn("CodPst_psf"))) & ControlChars.NewLine & anexoGerado

                        End If
                    Else

                        ' Edit mode compares each field separately and resets the holders before
                        ' each one.
                        valorAnterior = ""
                        valorNovo = ""
                        If Not TypeOf objPlanoSaudeFaixas.GetColumn("FaixaInicio_psf") Is DBNull Then
                            ' The stored bound goes through Double and the new one through Int32
                            ' before both become strings. For whole ages they print the same way
                            ' (18 and 18 give "18"), so an unchanged bound adds no line.
                            valorAnterior = Convert.ToDouble(objPlanoSaudeFaixas.GetColumn("FaixaInicio_psf"))
                        End If
                        If Not infoPlanoSaudeFaixas.IsColumnNull(infoPlanoSaudeFaixas.ColumnNames.FaixaInicio_psf) Then
                            valorNovo = Convert.ToInt32(infoPlanoSaudeFaixas.FaixaInicio_psf)
                        End If
                        If valorAnterior <> valorNovo Then
                            anexoGerado &= "Faixa início anterior: " & valorAnterior & ControlChars.NewLine
                            ' The new start is printed from the property itself rather than from
                            ' valorNovo.
                            anexoGerado &= "Faixa início novo: " & infoPlanoSaudeFaixas.FaixaInicio_psf & ControlChars.NewLine
                        End If

                        valorAnterior = ""
                        valorNovo = ""
                        If Not TypeOf objPlanoSaudeFaixas.GetColumn("FaixaTermino_psf") Is DBNull Then
                            valorAnterior = Convert.ToDouble(objPlanoSaudeFaixas.GetColumn("FaixaTermino_psf"))
                        End If
                        If Not infoPlanoSaudeFaixas.IsColumnNull(infoPlanoSaudeFaixas.ColumnNames.FaixaTermino_psf) Then
                            valorNovo = Convert.ToInt32(infoPlanoSaudeFaixas.FaixaTermino_psf)
                        End If
                        If valorAnterior <> valorNovo Then
                            anexoGerado &= "Faixa término anterior: " & valorAnterior & ControlChars.NewLine
                            anexoGerado &= "Faixa término novo: " & valorNovo & ControlChars.NewLine
                        End If

                        stValorAnterior = ""
                        stValorNovo = ""
                        If Not TypeOf objPlanoSaudeFaixas.GetColumn("ValorFaixa_psf") Is DBNull Then
                            ' Both values pass through Double before becoming strings, so stored
                            ' 150.50 and incoming 150.5 both print as 150.5 and compare equal.
                            stValorAnterior = Convert.ToDouble(objPlanoSaudeFaixas.GetColumn("ValorFaixa_psf"))
                        End If
                        If Not infoPlanoSaudeFaixas.IsColumnNull(infoPlanoSaudeFaixas.ColumnNames.ValorFaixa_psf) Then
                            stValorNovo = Convert.ToDouble(infoPlanoSaudeFaixas.ValorFaixa_psf)
                        End If
                        If stValorAnterior <> stValorNovo Then
                            anexoGerado &= "Valor anterior: " & stValorAnterior & ControlChars.NewLine
                            anexoGerado &= "Valor novo: " & stValorNovo & ControlChars.NewLine
                        End If

                        If Trim(anexoGerado) <> "" Then
                            ' The edit header is prepended only when at least one band field
                            ' differed.
                            anexoGerado = String.Format("Alteração da faixa etária da tabela {0} do plano de saúde", Convert.ToDouble(objPlanoSaudeFaixas.GetColumn("CodPst_psf"))) & ControlChars.NewLine & anexoGerado
                        End If
                    End If
                End If

            End With

            ' The attachment is written only when some line was produced, whether from a deletion
            ' or from an edit with changes.
            If Trim(anexoGerado) <> "" Then
                objGerPlanoSaude.GravarAnexoPlanoSaude(infoPlanoSaude, anexoGerado)

            End If

        Catch ex As Exception
            ' Rethrows to the caller. Since the log runs before the write in every caller, a
            ' failure here prevents the alteration or deletion.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Retorna o o proximo codigo sequencial dos planos de saude
    ''' </summary>
    Public Function getMaxCodigoPlanoSaudeTabela(ByVal CodigoPlano As Integer, ByVal blnProximo As Boolean) As Integer
        ' Returns the next free table code or the current highest code for one plan, depending on
        ' blnProximo. GravarPlanoSaudeTabela uses the next-code form to number new tables.
        Dim objPlanoSaude As UAU.Repositorio.PlanoSaudeTabelas = New UAU.Repositorio.PlanoSaudeTabelas()

        Try
            With objPlanoSaude
                Dim UltimoCodigo As Integer

                ' Builds SELECT MAX(Cod_pst) AS UltimoCodigo over the plan's rows, excluding code
                ' 0.
                .Aggregate.Cod_pst.Function = AggregateParameter.Func.Max
                .Aggregate.Cod_pst.Alias = "UltimoCodigo"
                .Where.Cod_pst.Operator = WhereParameter.Operand.Different_
                .Where.Cod_pst.Value = 0

                .Where.CodPlano_pst.Operator = WhereParameter.Operand.Equal
                .Where.CodPlano_pst.Value = CodigoPlano

                .Query.Load()

                ' MAX over no rows yields NULL. Then the next code is 1 and the current highest is
                ' reported as 0.
                If TypeOf .GetColumn("UltimoCodigo") Is DBNull Then
                    UltimoCodigo = 1
                    If Not blnProximo Then UltimoCodigo = 0
                Else
                    ' Pega o usltimo codigo e soma 1
                    UltimoCodigo = Int32.Parse(.GetColumn("UltimoCodigo")) + 1
                    ' For example, a stored maximum of 4 gives 5 with blnProximo and 4 without.
                    If Not blnProximo Then UltimoCodigo = UltimoCodigo - 1
                End If

                Return UltimoCodigo
            End With

        Catch ex As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Exclui a tabela de valor
    ''' </summary>
    ''' <param name="infoPlanoSaudeTabela">Objeto com as informações a serem excluídas</param>
    ''' <returns>Retorna um objeto com o resultado da exclusão (sucesso e mensagens)</returns>
    ''' <remarks></remarks>
    Public Function ExcluirPlanoSaudeTabela(ByVal infoPlanoSaudeTabela As UAU.Repositorio.PlanoSaudeTabelasInfo) As ResultadoExecucao

        ' Performs no band or discount check before deleting. The result is successful unless
        ' Delete throws, in which case the exception propagates.
        Dim objResultado As ResultadoExecucao = New ResultadoExecucao()

        objResultado.Sucesso = True

        Try

            If objResultado.Sucesso Then
                ' Deletes by the composite key of plan and table code.
                Me.DeletePlanoSaudeTabela(infoPlanoSaudeTabela.CodPlano_pst, infoPlanoSaudeTabela.Cod_pst)

            End If
            Return objResultado

        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exclui a faixa etária
    ''' </summary>
    ''' <param name="infoPlanoSaudeFaixa">Objeto com as informações a serem excluídas</param>
    ''' <returns>Retorna um objeto com o resultado da exclusão (sucesso e mensagens)</returns>
    ''' <remarks></remarks>
    Public Function ExcluirPlanoSaudeFaixas(ByVal infoPlanoSaudeFaixa As UAU.Repositorio.PlanoSaudeFaixasInfo) As ResultadoExecucao

        ' Deletion is allowed only on an open plan and only for the topmost band of a table, and
        ' only when no discount references the band. The change log is written before the row is
        ' removed.
        Dim objResultado As ResultadoExecucao = New ResultadoExecucao()
        Dim objRetorno As ResultadoExecucao = New ResultadoExecucao()
        Dim objPlanoSaudeFaixa As UAU.Repositorio.PlanoSaudeFaixas = New UAU.Repositorio.PlanoSaudeFaixas
        Dim infoPlanoSaudeFaixaTemp As UAU.Repositorio.PlanoSaudeFaixasInfo = New UAU.Repositorio.PlanoSaudeFaixasInfo
        Dim objGerPlanoSaude As GerPlanoSaude = New GerPlanoSaude

        Try

            objResultado.Sucesso = True

            ' A closed plan blocks any band deletion before the other checks run.
            If objGerPlanoSaude.VerificarSePlanoSaudeEncerrado(infoPlanoSaudeFaixa.CodPlano_psf) Then
                objResultado.Sucesso = False
                objResultado.AddMensagem("Não será possível excluir faixa(s), pois o plano de saúde está encerrado!")
                Return objResultado
            End If

            ' Bands must be removed from the top down. With bands 0-18, 19-29 and 30-99, deleting
            ' 19-29 fails because 30 is greater than 29, and only 30-99 can go first.
            objRetorno = VerificaSeUltimaFaixa(infoPlanoSaudeFaixa)

            If objRetorno.Sucesso Then
                ' The discount check runs only for the topmost band. Its result replaces
                ' objRetorno, so a single Sucesso value drives the branch below.
                objRetorno = Me.VerificaLancamentoParaFaixa(infoPlanoSaudeFaixa)

                If Not objRetorno.Sucesso Then
                    objResultado.AddMensagem("Não foi possível excluir a faixa selecionada pois existe lançamentos para a mesma")
                End If
            End If

            ' A failure from either check is copied into the result, with any message objRetorno
            ' carries.
            If Not objRetorno.Sucesso Then
                objResultado.Sucesso = False
                objResultado.AddMensagem(objRetorno.Mensagem)
            Else
                ' Logs the stored values before Delete, because the log reads the row that is
                ' about to disappear.
                Me.GravandoAnexoPlanoSaudeFaixasEmPlanoSaude(infoPlanoSaudeFaixa, True)
                ' Key order is plan, table, then band number.
                objPlanoSaudeFaixa.Delete(infoPlanoSaudeFaixa.CodPlano_psf, infoPlanoSaudeFaixa.CodPst_psf, infoPlanoSaudeFaixa.Num_psf)
            End If

            Return objResultado

        Catch ex As Exception

            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Verifica se existe algum lançamento para a tabela de valor+faixa etária que está sendo excluido+alterado
    ''' </summary>
    ''' <param name="infoPlanoSaudeFaixa">Objeto com as informações a serem excluídas</param>
    ''' <returns>Retorna um objeto com o resultado da exclusão (sucesso e mensagens)</returns>
    ''' <remarks></remarks>
    Private Function VerificaLancamentoParaFaixa(ByVal infoPlanoSaudeFaixa As UAU.Repositorio.PlanoSaudeFaixasInfo) As ResultadoExecucao
        ' Fails when any PlanoSaudeDescontos row carries this band's Num_psf. It adds no message,
        ' so each caller supplies its own wording.
        Dim objResultado As ResultadoExecucao = New ResultadoExecucao()
        Dim objPlanoSaudeDesconto As UAU.Repositorio.PlanoSaudeDescontos = New UAU.Repositorio.PlanoSaudeDescontos()

        Try
            objResultado.Sucesso = True

            With objPlanoSaudeDesconto
                .Where.NumPsf_psd.Operator = WhereParameter.Operand.Equal
                .Where.NumPsf_psd.Value = infoPlanoSaudeFaixa.Num_psf
                .Query.Load()

                If objPlanoSaudeDesconto.RowCount > 0 Then
                    objResultado.Sucesso = False
                End If

            End With

            Return objResultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Checks whether any band of the same plan and table starts above this band's end. If one
    ''' does, the band is not the topmost and cannot be deleted yet.
    ''' </summary>
    Private Function VerificaSeUltimaFaixa(ByVal infoPlanoSaudeFaixa As UAU.Repositorio.PlanoSaudeFaixasInfo) As ResultadoExecucao
        Dim objResultado As ResultadoExecucao = New ResultadoExecucao()
        Dim objPlanoSaudeFaixa As UAU.Repositorio.PlanoSaudeFaixas = New UAU.Repositorio.PlanoSaudeFaixas()

        Try
            objResultado.Sucesso = True

            With objPlanoSaudeFaixa
                .Where.CodPlano_psf.Operator = WhereParameter.Operand.Equal
                .Where.CodPlano_psf.Value = infoPlanoSaudeFaixa.CodPlano_psf
                .Where.CodPst_psf.Operator = WhereParameter.Operand.Equal
                .Where.CodPst_psf.Value = infoPlanoSaudeFaixa.CodPst_psf
                .Where.FaixaInicio_psf.Operator = WhereParameter.Operand.Greater
                ' Compares other bands' start ages with this band's end age. Equality is not
                ' enough: a band starting at 29 does not block deleting one ending at 29.
                .Where.FaixaInicio_psf.Value = infoPlanoSaudeFaixa.FaixaTermino_psf

                .Query.Load()

                If objPlanoSaudeFaixa.RowCount > 0 Then
                    objResultado.Sucesso = False
                    ' Sets Mensagem directly, replacing any text rather than appending through
                    ' AddMensagem.
                    objResultado.Mensagem = "Existe faixas superiores a da exclusão, deve-se excluir as faixas na sequência decrescente"
                End If

            End With

            Return objResultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Insere uma nova tabela de valor
    ''' </summary>
    ''' <param name="infoPlanoSaudeTabela">Objeto com as informações da tabela de valor</param>
    ''' <remarks></remarks>
    Private Sub InsertPlanoSaudeTabela(ByVal infoPlanoSaudeTabela As UAU.Repositorio.PlanoSaudeTabelasInfo)
        ' Plain insert with no validation. The caller must already have assigned Cod_pst and
        ' validated the row.
        Dim objPlanoSaudeTabela As UAU.Repositorio.PlanoSaudeTabelas = New UAU.Repositorio.PlanoSaudeTabelas
        Try
            objPlanoSaudeTabela.Insert(infoPlanoSaudeTabela)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera a tabela de valor
    ''' </summary>
    ''' <param name="infoPlanoSaudeTabela">Objeto com as informações da alteração da tabela de valor</param>
    ''' <remarks></remarks>
    Private Sub UpdatePlanoSaudeTabela(ByVal infoPlanoSaudeTabela As UAU.Repositorio.PlanoSaudeTabelasInfo)
        ' Plain alter with no validation. GravarPlanoSaudeTabela logs the changes before calling
        ' it.
        Dim objPlanoSaudeTabela As UAU.Repositorio.PlanoSaudeTabelas = New UAU.Repositorio.PlanoSaudeTabelas

        Try
            objPlanoSaudeTabela.Alter(infoPlanoSaudeTabela)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Exclui uma tabela de valor
    ''' </summary>
    ''' <param name="codigoPlano">Código do plano que será excluído</param>
    ''' <param name="codigoPst">Código da tabela que será excluída</param>
    ''' <remarks></remarks>
    Private Sub DeletePlanoSaudeTabela(ByVal codigoPlano As Integer, ByVal codigoPst As Integer)
        ' Plain delete by plan and table code. Any faixas or discounts tied to the table are not
        ' touched here.
        Dim objPlanoSaudeTabela As UAU.Repositorio.PlanoSaudeTabelas = New UAU.Repositorio.PlanoSaudeTabelas

        Try
            objPlanoSaudeTabela.Delete(codigoPlano, codigoPst)

        Catch ex As Exception

            Throw
        End Try

    End Sub


#End Region


    ''' <summary>
    ''' Grava a data de término do PST inativo
    ''' </summary>
    ''' <param name="codigoPlano">Código do plano de saúde a ser encerrado</param>
    ''' <param name="dataTermino">Data do término da vigência</param>
    ''' <returns>Retorna um objeto com o resultado da gravação (sucesso e mensagem)</returns>
    ''' <remarks></remarks>
    Public Function GravarEncerramento(ByVal codigoPlano As Integer, ByVal dataTermino As DateTime) As ResultadoExecucao
        ' Closes a plan's open-ended tables by giving each one the same end date. It works through
        ' GravarPlanoSaudeTabela in closing mode and stops at the first failure.
        Dim objResultado As ResultadoExecucao = New ResultadoExecucao()
        Dim objPst As UAU.Repositorio.PlanoSaudeTabelas = New UAU.Repositorio.PlanoSaudeTabelas()
        Dim infoPst As UAU.Repositorio.PlanoSaudeTabelasInfo = New UAU.Repositorio.PlanoSaudeTabelasInfo()

        Try
            objResultado.Sucesso = True

            ' Only tables whose DataTermino_pst is null are loaded, so tables that already have an
            ' end date keep it.
            objPst = ConsultarSemDataTermino(codigoPlano)

            ' Walks the ADO recordset behind DefaultView until EOF, advancing manually with
            ' MoveNext at the end of each pass.
            While Not CType(objPst.DefaultView, UAUADODB.Recordset).EOF

                infoPst = New UAU.Repositorio.PlanoSaudeTabelasInfo()

                infoPst = CType(objPst.GetInfoData(), UAU.Repositorio.PlanoSaudeTabelasInfo)

                ' The plan code is reassigned explicitly before the save, and the new end date
                ' overwrites the null.
                infoPst.CodPlano_pst = codigoPlano
                infoPst.DataTermino_pst = dataTermino

                ' With blnEncerra the save skips validation and the discount check. Because
                ' Cod_pst is non-zero it takes the update branch, so each table's change is logged
                ' on the plan.
                objResultado = GravarPlanoSaudeTabela(infoPst, True)

                ' Stops at the first failure. Tables updated on earlier passes keep their new end
                ' date, and the failing result is returned.
                If Not objResultado.Sucesso Then
                    Exit While
                End If

                CType(objPst.DefaultView, UAUADODB.Recordset).MoveNext()
            End While

            Return objResultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna o código da primeira tabela de valor que inclui o colaborador
    ''' </summary>
    ''' <param name="item">DTO com as informações para o desconto do plano de saúde</param>
    ''' <returns>Retorna o código da tabela de valor</returns>
    ''' <remarks></remarks>
    Public Function RetornarCodigoTabelaValor(ByVal item As PlanoSaudeFuncionarioDTO, ByVal mesReferencia As DateTime) As UAU.Repositorio.PlanoSaudeFaixas

        ' Turns the beneficiary's birth date into an age in the reference month, adjusted by the
        ' MudarFaixa option. It then returns every band of the plan that covers that age and whose
        ' table is in force that month.
        Dim objPlanoSaudeFaixa As UAU.Repositorio.PlanoSaudeFaixas = New UAU.Repositorio.PlanoSaudeFaixas()
        Dim idade As Integer
        Dim stSql As StringBuilder = New StringBuilder
        Dim GerPlanoSaudeBeneficiarios As GerPlanoSaudeBeneficiarios = New GerPlanoSaudeBeneficiarios
        Dim dataNascimento As DateTime

        Try

            ' TipoEvento 1 takes the titular's birth date; any other value takes the dependent's.
            If item.TipoEvento = 1 Then

                dataNascimento = item.TitularNascimento

            Else
                dataNascimento = item.DependenteNascimento
            End If

            'Para a referencia desta pesquisa deve-se utilizar o primeiro dia do mês do período
            dataNascimento = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataNascimento)

            ' Ajusta as datas iniciais de acordo com cada opção
            Select Case item.MudarFaixa
                Case 0
                    ' Será desconsiderada a data real de nascimento, e será usado o dia do mês de vigência do benefício
                    ' O mês e o ano será do mês de referencia
                    dataNascimento = String.Format("{0}/{1}/{2}", item.InicioVigencia.Day, item.InicioVigencia.Month, dataNascimento.Year)
                    ' Case 1 é o proprio dia de nascimento selecionado

                Case 2 ' Mudar no próximo mês
                    ' Será desconsiderada a data real de nascimento, e será usado o dia 1 do próximo mês
                    dataNascimento = DateAdd(DateInterval.Month, 1, dataNascimento)
                    dataNascimento = DateAdd(DateInterval.Day, -dataNascimento.Day + 1, dataNascimento)

                Case Else
                    ' Mesmo aniversário do titular se usa o titular
                    ' Mês de nivelamento de dependente se usa o titular
                    '*** não alterar

            End Select

            ' Pega a idade relacinada ao mês de referencia
            idade = MetodosGerais.CalcularIdade(dataNascimento, mesReferencia)

            With stSql
                .AppendLine("     SELECT PlanoSaudeFaixas.* ")
                .AppendLine("       FROM PlanoSaudeFaixas ")
                .AppendLine(" INNER JOIN PlanoSaudeTabelas ON PlanoSaudeTabelas.Cod_pst = PlanoSaudeFaixas.CodPst_psf")
                .AppendLine("        AND PlanoSaudeTabelas.CodPlano_pst = PlanoSaudeFaixas.CodPlano_psf")
                ' The SQL is assembled as text. The plan and age are inlined as numbers and the
                ' dates go through FormatarDataBD. A band matches when FaixaInicio <= age <=
                ' FaixaTermino; both bounds are inclusive, so age 18 matches a 0-18 band.
                .AppendLine(String.Format("     WHERE PlanoSaudeFaixas.CodPlano_psf = {0}", item.Plano))
                .AppendLine(String.Format("       AND PlanoSaudeFaixas.FaixaInicio_psf <= {0}", idade))
                .AppendLine(String.Format("       AND PlanoSaudeFaixas.FaixaTermino_psf >= {0}", idade))
                .AppendLine(String.Format("       AND PlanoSaudeTabelas.DataInicio_pst <= {0}", MetodosGerais.FormatarDataBD(mesReferencia)))
                ' A table counts as in force when it started on or before the reference month and
                ' either ends on or after it or has no end date.
                .AppendLine(String.Format("       AND (PlanoSaudeTabelas.DataTermino_pst >= {0} OR", MetodosGerais.FormatarDataBD(mesReferencia)))
                .AppendLine("            PlanoSaudeTabelas.DataTermino_pst IS NULL)")

            End With

            ' Runs the raw SQL into the repository's default view and returns it. Every matching
            ' row is returned, and choosing among them is left to the caller.
            objPlanoSaudeFaixa.loadDefaultView(stSql.ToString)

            Return objPlanoSaudeFaixa

        Catch ex As Exception
            Throw
        End Try

    End Function

#Region "Validações da data de vigência entre período de vigência do plano de saúde, tabela e faixa"

    ''' <summary>
    ''' Protects launched discounts when a table's range changes. It runs two queries, one for
    ''' discounts of this plan and table before the new start and one for those after the new end.
    ''' Discounts in months 3 to 8 with a new range of 4 to 12 fail because month 3 falls before the
    ''' start.
    ''' </summary>
    Private Function ValidarCalculoPlanoSaudeTabela(ByVal codPlano As Integer, ByVal codTabela As Integer, ByVal dataInicio As DateTime, ByVal dataTermino As DateTime) As ResultadoExecucao
        Dim objPlanoSaudeDescontosInicio As UAU.Repositorio.PlanoSaudeDescontos = New UAU.Repositorio.PlanoSaudeDescontos
        Dim objPlanoSaudeDescontosTermino As UAU.Repositorio.PlanoSaudeDescontos = New UAU.Repositorio.PlanoSaudeDescontos
        Dim objResultado As ResultadoExecucao = New ResultadoExecucao

        objResultado.Sucesso = True

        With objPlanoSaudeDescontosInicio
            .Where.CodPlano_psd.Value = codPlano
            .Where.CodTab_psd.Value = codTabela
            .Where.MesReferencia_psd.Operator = WhereParameter.Operand.Less
            .Where.MesReferencia_psd.Value = dataInicio

            .Query.Load()
        End With

        With objPlanoSaudeDescontosTermino
            .Where.CodPlano_psd.Value = codPlano
            .Where.CodTab_psd.Value = codTabela
            .Where.MesReferencia_psd.Operator = WhereParameter.Operand.Greater
            .Where.MesReferencia_psd.Value = dataTermino

            .Query.Load()
        End With

        ' Either query finding rows fails the check. The method has no Try block, so a database
        ' error propagates to GravarPlanoSaudeTabela's handler.
        If objPlanoSaudeDescontosInicio.RowCount > 0 Or objPlanoSaudeDescontosTermino.RowCount > 0 Then
            objResultado.Sucesso = False
            objResultado.AddMensagem("Não foi possível alterar a tabela pois existe(m) lançamento(s) fora do período da vigência informada.")
        End If

        Return objResultado
    End Function

    Private Function ValidarGravarPlanoSaudeTabela(ByVal infoPlanoSaudeTabela As UAU.Repositorio.PlanoSaudeTabelasInfo) As ResultadoExecucao

        ' Field checks accumulate every message rather than stopping at the first. The vigência
        ' and overlap checks run only when all fields passed.
        Dim objResultado As ResultadoExecucao = New ResultadoExecucao()
        Dim objResultadoDeValidacao As ResultadoExecucao = New ResultadoExecucao()

        objResultado.Sucesso = True
        Try
            If infoPlanoSaudeTabela.IsColumnNull("Descricao_pst") Then
                objResultado.Sucesso = False
                objResultado.AddMensagem("Informe a descrição da tabela")
            End If

            ' A null plan and a zero plan both produce the same message, and both messages can
            ' appear together.
            If infoPlanoSaudeTabela.IsColumnNull("CodPlano_pst") Then
                objResultado.Sucesso = False
                objResultado.AddMensagem("Informe o plano de saúde!")
            End If

            If infoPlanoSaudeTabela.CodPlano_pst = 0 Then
                objResultado.Sucesso = False
                objResultado.AddMensagem("Informe o plano de saúde!")
            End If

            If infoPlanoSaudeTabela.IsColumnNull("DataInicio_pst") OrElse infoPlanoSaudeTabela.DataInicio_pst = Date.MinValue Then
                objResultado.Sucesso = False
                objResultado.AddMensagem("Informe a data de início!")
            End If

            ' The end date is mandatory on this path, even though open-ended tables exist. Those
            ' can only come from data saved by other means.
            If infoPlanoSaudeTabela.IsColumnNull("DataTermino_pst") OrElse infoPlanoSaudeTabela.DataTermino_pst = Date.MinValue Then
                objResultado.Sucesso = False
                objResultado.AddMensagem("Informe a data de término!")
            End If

            'Se  data de término é menor que a data de ínicio deve apresentar erro
            If infoPlanoSaudeTabela.DataTermino_pst < infoPlanoSaudeTabela.DataInicio_pst Then
                objResultado.Sucesso = False
                objResultado.AddMensagem("Informe a data de término maior que a data de início!")
            End If

            If objResultado.Sucesso Then
                ' Checks that the table's range lies within the plan's own vigência. Its messages
                ' are copied across on failure.
                objResultadoDeValidacao = ValidaVigenciaDaTabela(infoPlanoSaudeTabela.CodPlano_pst, infoPlanoSaudeTabela.DataInicio_pst, infoPlanoSaudeTabela.DataTermino_pst)
                If Not objResultadoDeValidacao.Sucesso Then
                    objResultado.Sucesso = False
                    objResultado.AddMensagem(objResultadoDeValidacao.Mensagem)
                End If
            End If

            If objResultado.Sucesso Then
                ' Assigns rather than merges. This is acceptable because objResultado was still
                ' successful with no messages at this point.
                objResultado = ValidarDataIntervaloPlanoSaudeTabela(infoPlanoSaudeTabela)
            End If

            Return objResultado

        Catch ex As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Validates a table's dates against the plan's own period. A DataTermino_pls of Date.MinValue
    ''' is treated as a plan with no end date.
    ''' </summary>
    Private Function ValidaVigenciaDaTabela(ByVal codPlanoSaude As Integer, ByVal dataInicioTabela As Date, ByVal dataTerminoTabela As Date) As ResultadoExecucao
        Dim objResultado As ResultadoExecucao = New ResultadoExecucao
        Dim objPlanoSaude As UAU.Repositorio.PlanoSaude = New UAU.Repositorio.PlanoSaude()

        Try
            objResultado.Sucesso = True

            With objPlanoSaude
                .Where.Cod_pls.Value = codPlanoSaude
                .Query.Load()

                ' If the plan row is not found, every check is skipped and the result stays
                ' successful.
                If objPlanoSaude.RowCount > 0 Then

                    ' A plan with an end date requires the table to have one too, tested here as
                    ' not Date.MinValue.
                    If objPlanoSaude.DataTermino_pls <> Date.MinValue AndAlso dataTerminoTabela = Date.MinValue Then
                        objResultado.Sucesso = False
                        objResultado.AddMensagem("Para planos de saúde que possuem término da vigência deve-se informar o término da vigência da tabela")
                    End If

                    ' The table start must fall inside the plan's start and, when the plan has
                    ' one, its end. A start one month before the plan's start fails.
                    If dataInicioTabela < objPlanoSaude.DataInicio_pls OrElse (objPlanoSaude.DataTermino_pls <> Date.MinValue AndAlso dataInicioTabela > objPlanoSaude.DataTermino_pls) Then
                        objResultado.Sucesso = False
                        objResultado.AddMensagem("O início da vigência da tabela ficou fora do período de vigência do plano de saúde!")
                    End If

                    ' The table end may not pass the plan's end. Plans without an end impose no
                    ' upper limit.
                    If objPlanoSaude.DataTermino_pls <> Date.MinValue AndAlso dataTerminoTabela > objPlanoSaude.DataTermino_pls Then
                        objResultado.Sucesso = False
                        objResultado.AddMensagem("O término da vigência da tabela ficou fora da vigência do plano de saúde!")
                    End If
                End If
            End With

            Return objResultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Validates an age band before saving. Basic field checks come first; when they pass, it
    ''' checks the start-end order, overlaps with sibling bands and the position in the contiguous
    ''' age sequence.
    ''' </summary>
    Private Function ValidarGravarPlanoSaudeFaixa(ByVal infoPlanoSaudeFaixas As UAU.Repositorio.PlanoSaudeFaixasInfo, Optional ByVal blnGerandoCopia As Boolean = False) As ResultadoExecucao

        Dim objResultado As ResultadoExecucao = New ResultadoExecucao()
        Dim objResultadoDeValidacao As ResultadoExecucao = New ResultadoExecucao()
        Dim intProximaFaixa As Integer = 0
        Try

            objResultado.Sucesso = True

            ' Only a negative start fails, so a first band starting at age 0 is valid.
            If infoPlanoSaudeFaixas.FaixaInicio_psf < 0 Then
                objResultado.Sucesso = False
                objResultado.AddMensagem("Informe a faixa de início!")
            End If

            If infoPlanoSaudeFaixas.IsColumnNull("FaixaTermino_psf") Then
                objResultado.Sucesso = False
                objResultado.AddMensagem("Informe a faixa de término!")
            End If

            ' The band value must be strictly positive; zero is rejected.
            If infoPlanoSaudeFaixas.ValorFaixa_psf <= 0 Then
                objResultado.Sucesso = False
                objResultado.AddMensagem("Informe um valor maior que zero!")
            End If

            ' The order, overlap and sequence checks run only once the basic fields are valid, so
            ' their messages never stack on top of field errors.
            If objResultado.Sucesso Then

                If infoPlanoSaudeFaixas.FaixaInicio_psf > infoPlanoSaudeFaixas.FaixaTermino_psf Then
                    objResultado.Sucesso = False
                    objResultado.AddMensagem("Informe a faixa de término maior que a faixa de início")
                End If

                objResultadoDeValidacao = ValidarPlanoSaudeFaixaInicioEmOutrasFaixas(infoPlanoSaudeFaixas)
                If Not objResultadoDeValidacao.Sucesso Then
                    objResultado.Sucesso = False
                    objResultado.AddMensagem(objResultadoDeValidacao.Mensagem)
                End If

                ' The sequence check is skipped only when a stored band with the same number,
                ' plan, table and bounds exists with a different value. Otherwise the start must
                ' equal the next free age: with bands 0-18 and 19-29, a new band must start at 30.
                If Me.VerificaAlterandoSomenteValor(infoPlanoSaudeFaixas) = False Then
                    intProximaFaixa = RetornaProximaFaixa(infoPlanoSaudeFaixas, blnGerandoCopia)

                    If infoPlanoSaudeFaixas.FaixaInicio_psf <> intProximaFaixa Then
                        objResultado.Sucesso = False
                        objResultado.AddMensagem("Faixa de início está fora da sequência, a faixa de início deve ser " & intProximaFaixa)
                    End If
                End If

                ' The end age must not fall inside another band of the same table either. Together
                ' with the start check this stops a new band from overlapping its neighbours at
                ' either edge.
                objResultadoDeValidacao = ValidarPlanoSaudeFaixaTerminoEmOutrasFaixas(infoPlanoSaudeFaixas)
                If Not objResultadoDeValidacao.Sucesso Then
                    objResultado.Sucesso = False
                    objResultado.AddMensagem(objResultadoDeValidacao.Mensagem)
                End If

            End If

            Return objResultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when a band with identical number, plan, table and bounds already exists
    ''' and its stored value differs. When such a row exists with an equal value, no Return runs and
    ''' the function yields Boolean's default, False.
    ''' </summary>
    Private Function VerificaAlterandoSomenteValor(ByVal infoPlanoSaudeFaixas As UAU.Repositorio.PlanoSaudeFaixasInfo) As Boolean
        Dim objPlanoSaudeFaixa As UAU.Repositorio.PlanoSaudeFaixas = New UAU.Repositorio.PlanoSaudeFaixas

        Try
            objPlanoSaudeFaixa = ConsultarPlanoSaudeFaixaEtaria(infoPlanoSaudeFaixas, True)
            If objPlanoSaudeFaixa.RowCount > 0 Then
                If infoPlanoSaudeFaixas.ValorFaixa_psf <> objPlanoSaudeFaixa.ValorFaixa_psf Then
                    Return True
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Runs three independent overlap checks for a table's dates against the other tables of the
    ''' same plan. All failures are collected, so the user sees every conflicting condition at once.
    ''' </summary>
    Private Function ValidarDataIntervaloPlanoSaudeTabela(ByVal infoPlanoSaudeTabela As UAU.Repositorio.PlanoSaudeTabelasInfo) As ResultadoExecucao
        Dim objPlanoSaudeTabelaAux As UAU.Repositorio.FecharEmpRhFolhaObra = New UAU.Repositorio.FecharEmpRhFolhaObra
        Dim objPlanoSaudeTabela As UAU.Repositorio.PlanoSaudeTabelas = New UAU.Repositorio.PlanoSaudeTabelas
        Dim objResultado As ResultadoExecucao = New ResultadoExecucao
        Dim objResultadoValidacao As ResultadoExecucao = New ResultadoExecucao()

        objResultado.Sucesso = True
        Try

            ' First check: the new start falls inside another table's range.
            objResultadoValidacao = ValidarPlanoSaudeTabelasDataInicioDentroOutraFaixa(infoPlanoSaudeTabela)

            If Not objResultadoValidacao.Sucesso Then
                objResultado.Sucesso = False
                objResultado.AddMensagem(objResultadoValidacao.Mensagem)
            End If

            Dim objPlanoSaudeTabelaTermino As UAU.Repositorio.PlanoSaudeTabelas = New UAU.Repositorio.PlanoSaudeTabelas
            ' Second check: the new end falls inside another table's range.
            objResultadoValidacao = ValidarPlanoSaudeTabelasDataTerminoNoMeioOutrasFaixas(infoPlanoSaudeTabela)

            If Not objResultadoValidacao.Sucesso Then
                objResultado.Sucesso = False
                objResultado.AddMensagem(objResultadoValidacao.Mensagem)
            End If

            ' Third check: another table lies within the new range. The first two checks cannot
            ' see this case.
            objResultadoValidacao = ValidarPlanoSaudeTabelasEntrePeriodos(infoPlanoSaudeTabela)

            If Not objResultadoValidacao.Sucesso Then
                objResultado.Sucesso = False
                objResultado.AddMensagem(objResultadoValidacao.Mensagem)
            End If

            objPlanoSaudeTabelaTermino.Dispose()

        Catch ex As Exception

            Throw
        End Try

        Return objResultado

    End Function

    ''' <summary>
    ''' Finds other tables of the same plan, excluding this Cod_pst, whose start-to-end range
    ''' contains the new start date. Both bounds are inclusive, so a new start equal to another
    ''' table's end month fails.
    ''' </summary>
    Private Function ValidarPlanoSaudeTabelasDataInicioDentroOutraFaixa(ByVal infoPlanoSaudeTabela As UAU.Repositorio.PlanoSaudeTabelasInfo) As ResultadoExecucao
        Dim objPlanoSaudeTabela As UAU.Repositorio.PlanoSaudeTabelas = New UAU.Repositorio.PlanoSaudeTabelas
        Dim objRetorno As ResultadoExecucao = New ResultadoExecucao()

        objRetorno.Sucesso = True
        Try

            With objPlanoSaudeTabela
                .Where.CodPlano_pst.Value = infoPlanoSaudeTabela.CodPlano_pst
                .Where.Cod_pst.Operator = WhereParameter.Operand.NotEqual
                .Where.Cod_pst.Value = infoPlanoSaudeTabela.Cod_pst
                .Where.DataInicio_pst.Operator = WhereParameter.Operand.LessOrEqual
                .Where.DataInicio_pst.Value = infoPlanoSaudeTabela.DataInicio_pst
                .Where.DataTermino_pst.Operator = WhereParameter.Operand.GreaterOrEqual
                ' Rows with a null end never satisfy >= in SQL, so open-ended tables are not
                ' matched by this query.
                .Where.DataTermino_pst.Value = infoPlanoSaudeTabela.DataInicio_pst

                .Query.Load()

                If objPlanoSaudeTabela.RowCount > 0 Then
                    objRetorno.Sucesso = False
                    objRetorno.AddMensagem("A data de início está dentro do período de vigência de outra tabela, verifique!")
                End If
            End With

            objPlanoSaudeTabela.Dispose()

        Catch ex As Exception

            Throw
        End Try

        Return objRetorno

    End Function

    ''' <summary>
    ''' Same as the start-date check but tests the new end date. Excluding Cod_pst lets an existing
    ''' table keep its own range while being edited.
    ''' </summary>
    Private Function ValidarPlanoSaudeTabelasDataTerminoNoMeioOutrasFaixas(ByVal infoPlanoSaudeTabela As UAU.Repositorio.PlanoSaudeTabelasInfo) As ResultadoExecucao
        Dim objPlanoSaudeTabela As UAU.Repositorio.PlanoSaudeTabelas = New UAU.Repositorio.PlanoSaudeTabelas
        Dim objRetorno As ResultadoExecucao = New ResultadoExecucao()

        objRetorno.Sucesso = True
        Try

            With objPlanoSaudeTabela
                .Where.CodPlano_pst.Value = infoPlanoSaudeTabela.CodPlano_pst
                .Where.Cod_pst.Operator = WhereParameter.Operand.NotEqual
                .Where.Cod_pst.Value = infoPlanoSaudeTabela.Cod_pst
                .Where.DataInicio_pst.Operator = WhereParameter.Operand.LessOrEqual
                .Where.DataInicio_pst.Value = infoPlanoSaudeTabela.DataTermino_pst
                .Where.DataTermino_pst.Operator = WhereParameter.Operand.GreaterOrEqual
                .Where.DataTermino_pst.Value = infoPlanoSaudeTabela.DataTermino_pst

                .Query.Load()

                If objPlanoSaudeTabela.RowCount > 0 Then
                    objRetorno.Sucesso = False
                    objRetorno.AddMensagem("A data de término está dentro do período de vigência de outra tabela, verifique!")
                End If
            End With

            objPlanoSaudeTabela.Dispose()

            Return objRetorno

        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds sibling bands of the same plan and table whose inclusive range contains the new start
    ''' age. With an existing 0-18 band, a new start of 18 fails.
    ''' </summary>
    Private Function ValidarPlanoSaudeFaixaInicioEmOutrasFaixas(ByVal infoPlanoSaudeFaixa As UAU.Repositorio.PlanoSaudeFaixasInfo) As ResultadoExecucao
        Dim objPlanoSaudeFaixas As UAU.Repositorio.PlanoSaudeFaixas = New UAU.Repositorio.PlanoSaudeFaixas
        Dim objRetorno As ResultadoExecucao = New ResultadoExecucao()

        objRetorno.Sucesso = True
        Try


            With objPlanoSaudeFaixas

                .Where.CodPlano_psf.Value = infoPlanoSaudeFaixa.CodPlano_psf
                .Where.CodPst_psf.Operator = WhereParameter.Operand.Equal
                .Where.CodPst_psf.Value = infoPlanoSaudeFaixa.CodPst_psf
                ' Excludes the band itself only when Num_psf is set, so an edit does not collide
                ' with its own stored range, while a new band is compared with all siblings.
                If Not infoPlanoSaudeFaixa.IsColumnNull(infoPlanoSaudeFaixa.ColumnNames.Num_psf) Then
                    .Where.Num_psf.Operator = WhereParameter.Operand.NotEqual
                    .Where.Num_psf.Value = infoPlanoSaudeFaixa.Num_psf
                End If
                .Where.FaixaInicio_psf.Operator = WhereParameter.Operand.LessOrEqual
                .Where.FaixaInicio_psf.Value = infoPlanoSaudeFaixa.FaixaInicio_psf
                .Where.FaixaTermino_psf.Operator = WhereParameter.Operand.GreaterOrEqual
                .Where.FaixaTermino_psf.Value = infoPlanoSaudeFaixa.FaixaInicio_psf

                .Query.Load()

                If objPlanoSaudeFaixas.RowCount > 0 Then
                    objRetorno.Sucesso = False
                    objRetorno.AddMensagem("A faixa etária de início ja está cadastrada para outra faixa da tabela")
                End If

            End With
            objPlanoSaudeFaixas.Dispose()

            Return objRetorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same containment test for the end age. With an existing 30-99 band, a new end of 30 fails.
    ''' </summary>
    Private Function ValidarPlanoSaudeFaixaTerminoEmOutrasFaixas(ByVal infoPlanoSaudeFaixas As UAU.Repositorio.PlanoSaudeFaixasInfo) As ResultadoExecucao
        Dim objPlanoSaudeFaixas As UAU.Repositorio.PlanoSaudeFaixas = New UAU.Repositorio.PlanoSaudeFaixas
        Dim objRetorno As ResultadoExecucao = New ResultadoExecucao()

        objRetorno.Sucesso = True
        Try

            With objPlanoSaudeFaixas

                .Where.CodPlano_psf.Value = infoPlanoSaudeFaixas.CodPlano_psf
                .Where.CodPst_psf.Operator = WhereParameter.Operand.Equal
                .Where.CodPst_psf.Value = infoPlanoSaudeFaixas.CodPst_psf
                If Not infoPlanoSaudeFaixas.IsColumnNull(infoPlanoSaudeFaixas.ColumnNames.Num_psf) Then
                    .Where.Num_psf.Operator = WhereParameter.Operand.NotEqual
                    .Where.Num_psf.Value = infoPlanoSaudeFaixas.Num_psf
                End If
                .Where.FaixaInicio_psf.Operator = WhereParameter.Operand.LessOrEqual
                .Where.FaixaInicio_psf.Value = infoPlanoSaudeFaixas.FaixaTermino_psf
                .Where.FaixaTermino_psf.Operator = WhereParameter.Operand.GreaterOrEqual
                .Where.FaixaTermino_psf.Value = infoPlanoSaudeFaixas.FaixaTermino_psf

                .Query.Load()

                If objPlanoSaudeFaixas.RowCount > 0 Then
                    objRetorno.Sucesso = False
                    objRetorno.AddMensagem("A faixa etária de término ja está cadastrada para outra faixa da tabela!")
                End If

            End With
            objPlanoSaudeFaixas.Dispose()

            Return objRetorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Detects another table lying wholly or partly within the new range. Another table spanning
    ''' months 3 to 4 against a new range of 1 to 6 passes both containment checks, but its start
    ''' falls BETWEEN 1 and 6, and BETWEEN includes both ends.
    ''' </summary>
    Private Function ValidarPlanoSaudeTabelasEntrePeriodos(ByVal infoPlanoSaudeTabela As UAU.Repositorio.PlanoSaudeTabelasInfo) As ResultadoExecucao
        Dim objPlanoSaudeTabela As UAU.Repositorio.PlanoSaudeTabelas = New UAU.Repositorio.PlanoSaudeTabelas
        Dim objRetorno As ResultadoExecucao = New ResultadoExecucao()
        Dim stSql As StringBuilder = New StringBuilder()

        objRetorno.Sucesso = True
        Try
            ' Both date parameters are passed twice because the start and end comparisons each
            ' need the full new range.
            stSql.AppendLine(String.Format("SELECT 1 FROM PlanoSaudeTabelas 
                             WHERE CodPlano_pst={0}
                             AND Cod_pst <> {1}
                             AND (
                                    (DataInicio_pst BETWEEN {2} AND {3})
                                    OR 
                                    (DataTermino_pst BETWEEN {4} AND {5})
                                  )", infoPlanoSaudeTabela.CodPlano_pst,
                                    infoPlanoSaudeTabela.Cod_pst,
                                    MetodosGerais.FormatarDataBD(infoPlanoSaudeTabela.DataInicio_pst),
                                    MetodosGerais.FormatarDataBD(infoPlanoSaudeTabela.DataTermino_pst),
                                    MetodosGerais.FormatarDataBD(infoPlanoSaudeTabela.DataInicio_pst),
                                    MetodosGerais.FormatarDataBD(infoPlanoSaudeTabela.DataTermino_pst)))
            ' Only the row count matters; SELECT 1 returns no columns of use.
            objPlanoSaudeTabela.loadDefaultView(stSql.ToString())

            If objPlanoSaudeTabela.RowCount > 0 Then
                objRetorno.Sucesso = False
                objRetorno.AddMensagem("A(s) data(s) informadas estão dentro do período de vigência de outra tabela, verifique!")
            End If

            objPlanoSaudeTabela.Dispose()

            Return objRetorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Computes the age the next band must start at: the table's highest end age plus one, or 0
    ''' when the table has no bands. For example, bands ending at 18 and 29 give 30.
    ''' </summary>
    Private Function RetornaProximaFaixa(ByVal infoPlanoSaudeFaixas As UAU.Repositorio.PlanoSaudeFaixasInfo, Optional ByVal blnGerandoCopia As Boolean = False) As Integer
        Dim objPlanoSaudeFaixas As UAU.Repositorio.PlanoSaudeFaixas = New UAU.Repositorio.PlanoSaudeFaixas
        Dim objPlanoSaudeFaixa As UAU.Repositorio.PlanoSaudeFaixas = New UAU.Repositorio.PlanoSaudeFaixas
        Dim stSql As String
        Dim rsTabela As UAUADODB.Recordset = New UAUADODB.Recordset

        Try
            ' COALESCE turns the NULL that MAX yields over no rows into 0. The trailing space lets
            ' the clause below be appended without a separator of its own.
            stSql = String.Format("SELECT COALESCE(MAX(FaixaTermino_psf) + 1, 0) AS FaixaTermino_psf FROM PlanoSaudeFaixas WHERE CodPlano_psf = {0}  AND CodPst_psf = {1} ", infoPlanoSaudeFaixas.CodPlano_psf, infoPlanoSaudeFaixas.CodPst_psf)
            objPlanoSaudeFaixa = ConsultarPlanoSaudeFaixaEtaria(infoPlanoSaudeFaixas, blnGerandoCopia)

            ' Edição de uma faixa
            If objPlanoSaudeFaixa.RowCount > 0 Then
                ' When editing, the band's own row is left out, so its current end does not push
                ' the required start past itself.
                stSql &= String.Format("AND num_psf <> {0}", objPlanoSaudeFaixa.Num_psf)
            End If

            With objPlanoSaudeFaixas
                rsTabela = .LoadSqlRecordset(stSql)
                If rsTabela.RecordCount > 0 Then
                    ' The aggregate always returns one row. If none were returned, no Return would
                    ' run and the function would yield Integer's default, 0.
                    Return rsTabela.Fields("FaixaTermino_psf").Value
                End If
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Lists a plan's tables joined to their bands, one row per band. A table without bands still
    ''' appears once with null band columns because of the left join. A CodigoTabela of 0 means all
    ''' tables.
    ''' </summary>
    Public Function ConsultarPlanoSaudeTabelaFaixas(ByVal CodigoPlano As Integer, Optional ByVal CodigoTabela As Integer = 0) As UAU.Repositorio.PlanoSaudeTabelas

        Dim objPlanoSaudeTabela As UAU.Repositorio.PlanoSaudeTabelas = New UAU.Repositorio.PlanoSaudeTabelas

        Try
            With objPlanoSaudeTabela
                ' CONVERT style 103 renders dd/mm/yyyy, so RIGHT(...,7) keeps only the mm/yyyy
                ' part for display.
                .Query.AddResultExpression("RIGHT(CONVERT(CHAR(10),DataInicio_pst,103),7)", "MesInicio")
                .Query.AddResultExpression("RIGHT(CONVERT(CHAR(10),DataTermino_pst,103),7)", "MesTermino")
                .Query.AddResultColumn("CodPlano_pst")
                .Query.AddResultColumn("Cod_pst")
                .Query.AddResultColumn("Descricao_pst")
                .Query.AddResultColumn("Num_psf")
                .Query.AddResultColumn("FaixaInicio_psf")
                .Query.AddResultColumn("FaixaTermino_psf")
                .Query.AddResultColumn("ValorFaixa_psf")

                .Query.AddResultColumn("UsrAlt_psf")
                .Query.AddResultColumn("DataAlt_psf")

                ' The join matches bands on both table code and plan code, because band numbering
                ' is scoped to a plan and table pair.
                .Joins.Add("PlanoSaudeFaixas", DAL.JoinParameter.enumJoinType.leftJoin)
                .Joins("PlanoSaudeFaixas").Cod_pst.JoinColumn = "CodPst_psf"
                .Joins("PlanoSaudeFaixas").CodPlano_pst.JoinColumn = "CodPlano_psf"

                .Where.CodPlano_pst.Value = CodigoPlano
                If CodigoTabela > 0 Then
                    .Where.Cod_pst.Value = CodigoTabela
                End If
                ' Rows are ordered by band start age ascending, so the bands of each table come
                ' out in age order.
                .Query.AddOrderBy("FaixaInicio_psf", WhereParameter.Dir.ASC)

                .Query.Load()
            End With

            Return objPlanoSaudeTabela

        Catch ex As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists a plan's tables without bands, newest code first. A CodigoTabela of 0 returns every
    ''' table of the plan.
    ''' </summary>
    Public Function ConsultarPlanoSaudeTabela(ByVal CodigoPlano As Integer, Optional ByVal CodigoTabela As Integer = 0) As UAU.Repositorio.PlanoSaudeTabelas

        Dim objPlanoSaudeTabela As UAU.Repositorio.PlanoSaudeTabelas = New UAU.Repositorio.PlanoSaudeTabelas

        Try
            With objPlanoSaudeTabela
                .Query.AddResultExpression("RIGHT(CONVERT(CHAR(10),DataInicio_pst,103),7)", "MesInicio")
                .Query.AddResultExpression("RIGHT(CONVERT(CHAR(10),DataTermino_pst,103),7)", "MesTermino")
                .Query.AddResultColumn("CodPlano_pst")
                .Query.AddResultColumn("Cod_pst")
                .Query.AddResultColumn("Descricao_pst")
                .Query.AddOrderBy("Cod_pst", WhereParameter.Dir.DESC)

                .Where.CodPlano_pst.Value = CodigoPlano
                If CodigoTabela > 0 Then
                    .Where.Cod_pst.Value = CodigoTabela
                End If
                .Query.Load()
            End With

            Return objPlanoSaudeTabela

        Catch ex As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same join as ConsultarPlanoSaudeTabelaFaixas but returns only band columns. The result is
    ''' still typed as PlanoSaudeTabelas because the base entity is the table.
    ''' </summary>
    Public Function ConsultarPlanoSaudeFaixas(ByVal CodigoPlano As Integer, Optional ByVal CodigoTabela As Integer = 0) As UAU.Repositorio.PlanoSaudeTabelas

        Dim objPlanoSaudeFaixas As UAU.Repositorio.PlanoSaudeTabelas = New UAU.Repositorio.PlanoSaudeTabelas

        Try
            With objPlanoSaudeFaixas
                .Query.AddResultColumn("Cod_pst")
                .Query.AddResultColumn("Num_psf")
                .Query.AddResultColumn("FaixaInicio_psf")
                .Query.AddResultColumn("FaixaTermino_psf")
                .Query.AddResultColumn("ValorFaixa_psf")

                .Query.AddResultColumn("UsrAlt_psf")
                .Query.AddResultColumn("DataAlt_psf")

                .Joins.Add("PlanoSaudeFaixas", DAL.JoinParameter.enumJoinType.leftJoin)
                .Joins("PlanoSaudeFaixas").Cod_pst.JoinColumn = "CodPst_psf"
                .Joins("PlanoSaudeFaixas").CodPlano_pst.JoinColumn = "CodPlano_psf"

                .Where.CodPlano_pst.Value = CodigoPlano

                If CodigoTabela > 0 Then
                    .Where.Cod_pst.Value = CodigoTabela
                End If
                .Query.AddOrderBy("FaixaInicio_psf", WhereParameter.Dir.ASC)

                .Query.Load()
            End With

            Return objPlanoSaudeFaixas

        Catch ex As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the plan's open-ended tables, those whose end date is null. GravarEncerramento
    ''' closes them and ValidaPlanoSaudeTabelasSemDataTermino reports them.
    ''' </summary>
    Private Function ConsultarSemDataTermino(ByVal CodigoPlano As Integer) As UAU.Repositorio.PlanoSaudeTabelas

        Dim objPlanoSaudeTabela As UAU.Repositorio.PlanoSaudeTabelas = New UAU.Repositorio.PlanoSaudeTabelas()

        Try

            With objPlanoSaudeTabela
                .Where.CodPlano_pst.Value = CodigoPlano
                .Where.DataTermino_pst.Operator = WhereParameter.Operand.IsNull
                .Query.Load()

            End With

            Return objPlanoSaudeTabela

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Returns the plan's tables that start before the given date.
    ''' ValidaPlanoSaudeTabelasPorVigencia uses it to find tables starting before the plan itself.
    ''' </summary>
    Private Function ConsultarPlanoSaudeInferiorDataInicio(ByVal codigoPlano As Integer, ByVal dataInicio As DateTime) As UAU.Repositorio.PlanoSaudeTabelas
        Dim objPlanoSaudeTabela As UAU.Repositorio.PlanoSaudeTabelas = New UAU.Repositorio.PlanoSaudeTabelas

        Try
            With objPlanoSaudeTabela
                .Where.CodPlano_pst.Value = codigoPlano
                .Where.DataInicio_pst.Operator = WhereParameter.Operand.Less
                .Where.DataInicio_pst.Value = dataInicio
                .Query.Load()
            End With

            Return objPlanoSaudeTabela
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns the plan's tables that start before dataInicio or end after DataTermino, meaning
    ''' tables reaching outside the given period.
    ''' </summary>
    Private Function ConsultarPlanoSaudeTabelasPorPeriodo(ByVal CodigoPlano As Integer, ByVal dataInicio As DateTime, ByVal DataTermino As DateTime) As UAU.Repositorio.PlanoSaudeTabelas

        Dim objPlanoSaudeTabela As UAU.Repositorio.PlanoSaudeTabelas = New UAU.Repositorio.PlanoSaudeTabelas
        Dim whereParamDataTermino As UAU.DAL.WhereParameter
        Try
            With objPlanoSaudeTabela
                .Where.CodPlano_pst.Value = CodigoPlano
                .Query.AddConjunction(WhereParameter.Conj.AND_)
                .Query.OpenParenthesis()
                .Where.DataInicio_pst.Operator = DAL.WhereParameter.Operand.Less
                .Where.DataInicio_pst.Value = dataInicio
                ' The end-date condition is built as a separate WhereParameter with an OR
                ' conjunction and placed inside the parentheses, so the two date tests are ORed
                ' together and then ANDed with the plan filter.
                whereParamDataTermino = New DAL.WhereParameter(Talledex.UAU.Repositorio.PlanoSaudeTabelas.ColumnNames.DataTermino_pst, _
                                                          Talledex.UAU.Repositorio.PlanoSaudeTabelas.Parameters.DataTermino_pst, _
                                                          DAL.WhereParameter.Operand.Greater)
                whereParamDataTermino.Conjuction = DAL.WhereParameter.Conj.OR_
                whereParamDataTermino.Value = DataTermino
                .Query.AddWhereParemeter(whereParamDataTermino)
                .Query.CloseParenthesis()
                .Query.Load()
            End With

            Return objPlanoSaudeTabela

        Catch ex As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads a single table by its composite key of plan and table code taken from the info object.
    ''' </summary>
    Public Function ConsultarPlanoSaudeTabelaPorCodigo(ByVal infoPlanoSaude As UAU.Repositorio.PlanoSaudeTabelasInfo) As UAU.Repositorio.PlanoSaudeTabelas

        Dim objPlanoSaude As UAU.Repositorio.PlanoSaudeTabelas = New UAU.Repositorio.PlanoSaudeTabelas

        Try
            With objPlanoSaude
                .Where.CodPlano_pst.Value = infoPlanoSaude.CodPlano_pst
                .Where.Cod_pst.Value = infoPlanoSaude.Cod_pst
                .Query.Load()

            End With

            Return objPlanoSaude

        Catch ex As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Fails when the plan still has any table without an end date, adding a message for the caller
    ''' to show.
    ''' </summary>
    Public Function ValidaPlanoSaudeTabelasSemDataTermino(ByVal codigoPlano As Integer) As ResultadoExecucao
        Dim objPst As UAU.Repositorio.PlanoSaudeTabelas = New UAU.Repositorio.PlanoSaudeTabelas()
        Dim objResultado As ResultadoExecucao = New ResultadoExecucao()

        objResultado.Sucesso = True
        Try

            With ConsultarSemDataTermino(codigoPlano)
                If .RowCount > 0 Then
                    objResultado.AddMensagem("Existem registros da tabela que não possuiem data de término!")
                    objResultado.Sucesso = False
                End If
                ' Disposed inside the With block, since the repository returned by
                ' ConsultarSemDataTermino has no other reference.
                .Dispose()
            End With

            Return objResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks a plan's tables against the plan's own dates. When closing, any table outside the
    ''' start-to-end period fails; otherwise only tables starting before the plan's start fail.
    ''' </summary>
    Public Function ValidaPlanoSaudeTabelasPorVigencia(ByVal infoPlanoSaude As UAU.Repositorio.PlanoSaudeInfo, ByVal encerramento As Boolean) As ResultadoExecucao
        Dim objPst As UAU.Repositorio.PlanoSaudeTabelas = New UAU.Repositorio.PlanoSaudeTabelas()
        Dim objResultado As ResultadoExecucao = New ResultadoExecucao()

        objResultado.Sucesso = True
        Try

            If encerramento Then
                objPst = ConsultarPlanoSaudeTabelasPorPeriodo(infoPlanoSaude.Cod_pls, infoPlanoSaude.DataInicio_pls, infoPlanoSaude.DataTermino_pls)
            Else
                objPst = ConsultarPlanoSaudeInferiorDataInicio(infoPlanoSaude.Cod_pls, infoPlanoSaude.DataInicio_pls)
            End If
            If objPst.RowCount > 0 Then
                objResultado.AddMensagem("Existem registros da tabela de valores com vigências fora do período de início e/ou fim do plano de saúde!")
                objResultado.Sucesso = False
            End If
            objPst.Dispose()

            Return objResultado

        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up a band by number, plan and table, and with blnPorfaixEtaria also by exact start and
    ''' end ages. The save, validation and sequence methods use it to tell an edit from a new band.
    ''' </summary>
    Public Function ConsultarPlanoSaudeFaixaEtaria(ByVal infoPlanoSaudefaixa As UAU.Repositorio.PlanoSaudeFaixasInfo, Optional ByVal blnPorfaixEtaria As Boolean = False) As UAU.Repositorio.PlanoSaudeFaixas
        Dim objPlanoSaudeFaixa As UAU.Repositorio.PlanoSaudeFaixas = New UAU.Repositorio.PlanoSaudeFaixas

        Try
            With objPlanoSaudeFaixa
                .Where.Num_psf.Value = infoPlanoSaudefaixa.Num_psf
                .Where.CodPlano_psf.Value = infoPlanoSaudefaixa.CodPlano_psf
                .Where.CodPst_psf.Value = infoPlanoSaudefaixa.CodPst_psf
                If blnPorfaixEtaria Then
                    .Where.FaixaInicio_psf.Value = infoPlanoSaudefaixa.FaixaInicio_psf
                    .Where.FaixaTermino_psf.Value = infoPlanoSaudefaixa.FaixaTermino_psf
                End If

                .Query.Load()

            End With

            Return objPlanoSaudeFaixa

        Catch ex As Exception

            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns every band of one table of a plan, with no age or number filter.
    ''' </summary>
    Public Function ConsultarPlanoSaudeFaixaEtaria(ByVal CodPst As Integer, ByVal CodPlano As Integer) As UAU.Repositorio.PlanoSaudeFaixas
        Dim objPlanoSaudeFaixa As UAU.Repositorio.PlanoSaudeFaixas = New UAU.Repositorio.PlanoSaudeFaixas

        Try
            With objPlanoSaudeFaixa
                .Where.CodPst_psf.Value = CodPst
                .Where.CodPlano_psf.Value = CodPlano

                .Query.Load()

            End With

            Return objPlanoSaudeFaixa

        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se existe alguma tabela que o usuário alterou
    ''' </summary>
    ''' <param name="Usuario">Usuário a ser verificado</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function VerificarPlanoSaudeTabelaUsuario(ByVal Usuario As String) As Boolean

        Dim objPlanoSaudeFaixa As UAU.Repositorio.PlanoSaudeFaixas = New UAU.Repositorio.PlanoSaudeFaixas
        Dim blnRetorno As Boolean = False

        Try
            With objPlanoSaudeFaixa

                .Where.UsrAlt_psf.Value = Usuario
                .Query.Load()

                If objPlanoSaudeFaixa.RowCount > 0 Then
                    blnRetorno = True
                End If

            End With

            Return blnRetorno

        Catch ex As Exception

            Throw
        End Try
    End Function


#Region "IDisposable Support"
    ''' <summary>
    ''' The only instance state. Dispose sets it, and nothing else in the class reads it.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The block is empty, so Dispose releases nothing and only marks the instance as disposed.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
    End Sub
#End Region


End Class
