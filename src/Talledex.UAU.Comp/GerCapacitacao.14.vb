' Holds helpers on GerCapacitacao for one employee record identified by its CapacitacaoRH number.
' They check its state, delete it together with its dependent rows, look up code tables and map
' work categories to eSocial codes for the S-2300 rules. Most lookups return a loaded entity whose
' Where filters are set only when a code is given, so a zero or blank code loads the whole table.
' Deletes are built as SQL text and run through an entity's ExecuteSql. ExcluirCapacitacaoRH wraps
' its deletes and the qualification exclusion in the thread's TransactionMgr, so they commit or
' roll back together.
Imports System.Text
Imports UAU.Helpers.MetodosGerais
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAU.ContratosVendas.Repositorio
Imports UAUADODB
Imports UAU.Seguranca.Repositorio
Imports Talledex.UAU.Comp.Constantes

Partial Public Class GerCapacitacao

    ''' <summary>
    ''' Returns True only when a CapacitacaoRH row has this number and its Funcionario_CapRH equals
    ''' the Cancelado situation. An unknown number and an active employee both give False.
    ''' </summary>
    Public Function VerificaSeFuncionarioEstaCancelado(ByVal numCap As Integer) As Boolean
        Try
            Using capRh As New CapacitacaoRH
                With capRh
                    .Where.Funcionario_CapRH.Value = enumSituacaoFunccionario.Cancelado
                    .Where.Num_CapRH.Value = numCap
                    ' "AND" joins the two Where conditions, so a row must match both the situation
                    ' and the number.
                    .Query.Load("AND")
                    Return (.RowCount > 0)
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes the employee's dependent rows table by table, then its qualifications through
    ''' GerQualificacao, then the CapacitacaoRH row itself, all inside one transaction. Returns the
    ''' qualification result when that step fails, otherwise a result with Sucesso set to True.
    ''' </summary>
    Public Function ExcluirCapacitacaoRH(ByVal numCaprh As Integer, ByVal usrLogado As String) As ResultadoExecucao
        Dim sql As New StringBuilder
        Dim dalQualificacao As New GerQualificacao
        Dim qualificacaoInfo As New QualificacaoRhInfo
        Dim resultado As New ResultadoExecucao
        Dim capacitacao As New CapacitacaoRH
        ' Begin, commit and rollback below all go through this one manager, so the deletes either
        ' all take effect or none do.
        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        trans.BeginTransaction()

        Try
            With sql
                .AppendLine("DELETE FROM FichaFunc ")
                ' numCaprh is an Integer, so it is written into the WHERE clause as a bare number
                ' with no quoting.
                .AppendLine(String.Format("WHERE NumCapRH_FFunc = {0}", numCaprh))
            End With
            With capacitacao
                ' The CapacitacaoRH entity is used only as a command runner here; the statement
                ' targets other tables.
                .ExecuteSql(sql.ToString)
            End With

            ' The builder is reused for each statement; without Clear the next ExecuteSql would
            ' also resend the DELETE already run.
            sql.Clear()

            With sql
                .AppendLine("DELETE FROM SalarioFunc ")
                .AppendLine(String.Format("WHERE NumCapRH_SalF = {0}", numCaprh))
            End With
            With capacitacao
                .ExecuteSql(sql.ToString)
            End With

            sql.Clear()

            With sql
                .AppendLine("DELETE FROM TrechoFuncionario ")
                .AppendLine(String.Format("WHERE NumCapRH_TrecFunc = {0}", numCaprh))
            End With

            With capacitacao
                .ExecuteSql(sql.ToString)
            End With

            ' Company links are removed between these deletes on the same thread; an exception
            ' from it reaches the Catch below and undoes everything run so far.
            ExcluirCapRHEmpresaPorFuncionario(numCaprh)

            sql.Clear()

            With sql
                .AppendLine("DELETE FROM HistLicencaFunc ")
                .AppendLine(String.Format("WHERE NumCapRH_HLF = {0}", numCaprh))
            End With
            With capacitacao
                .ExecuteSql(sql.ToString)
            End With

            sql.Clear()

            With sql
                .AppendLine("DELETE FROM HistCargos ")
                .AppendLine(String.Format("WHERE NumCapRH_HCar = {0}", numCaprh))
            End With
            With capacitacao
                .ExecuteSql(sql.ToString)
            End With

            sql.Clear()

            With sql
                .AppendLine("DELETE FROM CapRHContratoTrabalho ")
                .AppendLine(String.Format("WHERE NumCapRH_CapRhCT = {0}", numCaprh))
            End With
            With capacitacao
                .ExecuteSql(sql.ToString)
            End With

            sql.Clear()

            With sql
                .AppendLine("DELETE FROM CapRHArquivoNis ")
                .AppendLine(String.Format("WHERE NumCapRH_arqRH = {0}", numCaprh))
            End With

            With capacitacao
                .ExecuteSql(sql.ToString)
            End With

            sql.Clear()


            With sql
                .AppendLine("DELETE FROM CapRHEstagiario ")
                .AppendLine(String.Format("WHERE Num_CapRhEst = {0}", numCaprh))
            End With

            With capacitacao
                .ExecuteSql(sql.ToString)
            End With

            sql.Clear()


            With sql
                .AppendLine("DELETE FROM HistFuncionario ")
                .AppendLine(String.Format("WHERE NumCapRH_HistFunc = {0}", numCaprh))
            End With

            With capacitacao
                .ExecuteSql(sql.ToString)
            End With

            ' The qualification exclusion gets the employee number and the logged user as its
            ' generating user.
            qualificacaoInfo.NumCapRH_qRh = numCaprh
            qualificacaoInfo.UsrGeracao_qRh = usrLogado
            resultado = dalQualificacao.ExcluirQualificacao(qualificacaoInfo)

            ' A failed qualification exclusion undoes every delete above, and its result is
            ' returned unchanged so the caller sees its message.
            If (Not resultado.Sucesso) Then
                trans.RollbackTransaction()
                Return resultado
            End If

            ' The main row goes last, after every table that refers to it by this number has been
            ' cleared.
            capacitacao.Delete(numCaprh)

            ' Sucesso is set on the object returned by ExcluirQualificacao, so the caller gets
            ' that object with any message it carries.
            resultado.Sucesso = True
            trans.CommitTransaction()

            Return resultado

        Catch ex As Exception
            ' Any exception rolls back the whole exclusion before it is rethrown to the caller.
            trans.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes the employee's FichaFunc entries of one occurrence type whose date is on or after
    ''' dataExclusao. The bound is inclusive, so an entry on that same day is removed too.
    ''' </summary>
    Public Sub ExcluirFichaFuncComDataPosterior(ByVal numCapRH As Integer, ByVal dataExclusao As Date, ByVal tipoOcorrencia As Byte)
        Dim sql As New StringBuilder

        sql.AppendLine(String.Format("DELETE FROM FichaFunc 
                            WHERE NumCapRH_FFunc = {0}
                            AND NumTOc_FFunc = {1}
                            AND DataOcorr_FFunc >= {2}", numCapRH, tipoOcorrencia, FormatarDataBD(dataExclusao, False)))

        ' Using disposes the FichaFunc entity once the statement has run.
        Using ficha As New FichaFunc

            With ficha
                .ExecuteSql(sql.ToString)
            End With
        End Using

    End Sub

    ''' <summary>
    ''' Returns a Recordset with a single column Descricao that joins one message per matching
    ''' occurrence, ordered by date. When nothing matches, the recordset has no rows.
    ''' </summary>
    Public Function ConsultarOcorrenciaDataPosterior(ByVal codIndicativoCalculo As Integer, ByVal codigoRH As Integer, ByVal dataOcorrencia As Date) As Recordset
        Dim sql As New StringBuilder
        Dim fichaf As New FichaFunc

        Try
            With sql
                .AppendLine("SELECT DISTINCT ")
                ' RIGHT('0' + ..., 2) pads day and month, so day 5 of month 3 prints as 05/03.
                ' Each description is cut to 1000 characters by the VARCHAR(1000) conversion.
                .AppendLine("       STUFF((SELECT 'Ocorrência posterior excluída. Data da ocorrência: ' + RIGHT('0' + CAST(DAY(DataOcorr_FFunc) AS NVARCHAR), 2) + '/' + RIGHT('0' + CAST(MONTH(DataOcorr_FFunc) AS NVARCHAR), 2) + '/' + CAST(YEAR(DataOcorr_FFunc) AS NVARCHAR) + ' Descrição: ' + CONVERT(VARCHAR(1000), Descricao_FFunc) ")
                .AppendLine("   FROM FichaFunc V ")
                ' Correlates the inner list with the outer row; since the inner filters repeat the
                ' outer ones, every outer row yields the same text.
                .AppendLine("   WHERE V.NumCapRH_FFunc = T.NumCapRH_FFunc ")
                .AppendLine(String.Format("      AND NumTOc_FFunc = {0} ", codIndicativoCalculo))
                .AppendLine(String.Format("      AND NumCapRH_FFunc = {0} ", codigoRH))
                .AppendLine(String.Format("      AND DataOcorr_FFunc >= {0} ", FormatarDataBD(dataOcorrencia)))
                .AppendLine("   ORDER BY DataOcorr_FFunc ")
                ' FOR XML PATH('') concatenates the messages with no separator. STUFF with length
                ' 0 inserts an empty string at position 1, so the text is left as built.
                .AppendLine("  FOR XML PATH('')), 1, 0, '') AS Descricao ")
                ' Each outer row carries the same Descricao, so DISTINCT reduces them to one row.
                .AppendLine("   FROM FichaFunc as T ")
                .AppendLine(String.Format("   WHERE NumCapRH_FFunc = {0} ", codigoRH))
                .AppendLine(String.Format("      AND NumTOc_FFunc = {0} ", codIndicativoCalculo))
                .AppendLine(String.Format("      AND DataOcorr_FFunc >= {0} ", FormatarDataBD(dataOcorrencia)))
            End With

            With fichaf
                Return .LoadSqlRecordset(sql.ToString)
            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns True when at least one CapRhPlanServ row matches every given key. AddResultColumn
    ''' limits the load to one column, since only the row count is read.
    ''' </summary>
    Public Function ExisteApontamentoServico(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer, ByVal item As String, ByVal servico As String, ByVal mesPl As String) As Boolean
        Try
            Dim planServico As New CapRhPlanServ()
            planServico.Query.AddResultColumn("Empresa_RhServ")

            planServico.Where.Empresa_RhServ.Value = empresa
            planServico.Where.Obra_RhServ.Value = obra
            planServico.Where.Prod_RhServ.Value = produto
            planServico.Where.Contrato_RhServ.Value = contrato
            planServico.Where.Item_RhServ.Value = item
            planServico.Where.Serv_RhServ.Value = servico

            ' An empty mesPl adds no month filter, so a row from any month counts.
            If mesPl <> "" Then
                planServico.Where.MesPl_RhServ.Value = mesPl
            End If

            planServico.Query.Load()

            If (planServico.RowCount = 0) Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same check against CapRhPlanServEst, with the month always filtered and the structure
    ''' sequence added as a further key.
    ''' </summary>
    Public Function ExisteApontamentoServicoEstrutura(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer, ByVal item As String, ByVal servico As String, ByVal mesPl As String, ByVal sequenciaEst As String) As Boolean
        Try
            Dim planServico As New CapRhPlanServEst()
            planServico.Query.AddResultColumn("Empresa_RhServEst")

            planServico.Where.Empresa_RhServEst.Value = empresa
            planServico.Where.Obra_RhServEst.Value = obra
            planServico.Where.Prod_RhServEst.Value = produto
            planServico.Where.Contrato_RhServEst.Value = contrato
            planServico.Where.Item_RhServEst.Value = item
            planServico.Where.Serv_RhServEst.Value = servico
            planServico.Where.MesPl_RhServEst.Value = mesPl
            planServico.Where.Sequencia_RhServEst.Value = sequenciaEst

            planServico.Query.Load()

            If (planServico.RowCount = 0) Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A codigo of zero or less loads every situation; the caller reads RowCount to tell found from
    ''' not found.
    ''' </summary>
    Public Function ConsultaSituacaoFunc(ByVal codigo As Integer) As SituacaoFunc
        Dim sitFunc As New SituacaoFunc

        Try
            If codigo > 0 Then
                sitFunc.Where.Codigo_SitF.Value = codigo
            End If
            sitFunc.Query.Load()

            Return sitFunc

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A blank or whitespace-only code loads every category; a Nothing code makes .Trim throw
    ''' before any query runs.
    ''' </summary>
    Public Function ConsultaCatTrabalho(ByVal codigo As String) As CatTrabalho
        Dim catTrab As New CatTrabalho

        Try
            If codigo.Trim <> "" Then
                catTrab.Where.Codigo_Ctrab.Value = codigo
            End If
            catTrab.Query.Load()

            Return catTrab

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same pattern: a blank code returns the whole SituacaoRAIS table.
    ''' </summary>
    Public Function ConsultaSituacaoRAIS(ByVal codigo As String) As SituacaoRAIS
        Dim sitRais As New SituacaoRAIS

        Try
            If codigo.Trim <> "" Then
                sitRais.Where.Codigo_SitR.Value = codigo
            End If
            sitRais.Query.Load()

            Return sitRais

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same pattern: a blank code returns every termination type.
    ''' </summary>
    Public Function ConsultaTipoRescisao(ByVal codigo As String) As TipoRescisao
        Dim tipoResc As New TipoRescisao

        Try
            If codigo.Trim <> "" Then
                tipoResc.Where.Codigo_Tres.Value = codigo
            End If
            tipoResc.Query.Load()

            Return tipoResc

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same pattern: a blank code returns every VinculoTrab row.
    ''' </summary>
    Public Function ConsultaVinculoTrab(ByVal codigo As String) As VinculoTrab
        Dim vinculo As New VinculoTrab

        Try
            If codigo.Trim <> "" Then
                vinculo.Where.Codigo_VincT.Value = codigo
            End If
            vinculo.Query.Load()

            Return vinculo

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A codigo of zero or less loads every MovimentacaoFunc row.
    ''' </summary>
    Public Function ConsultaMovimentoFunc(ByVal codigo As Integer) As MovimentacaoFunc
        Dim extra As New MovimentacaoFunc

        Try
            If codigo > 0 Then
                extra.Where.Codigo_Mov.Value = codigo
            End If
            extra.Query.Load()

            Return extra

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Each filter is applied on its own, so a blank description lists the states of a nation, and
    ''' both blank load the whole table.
    ''' </summary>
    Public Function ConsultaCadastroUF(ByVal descUF As String, ByVal codigoNacao As String) As CadastroUF
        Dim uf As New CadastroUF

        Try
            If descUF.Trim <> "" Then
                uf.Where.Desc_uf.Value = descUF
            End If

            If codigoNacao.Trim <> "" Then
                uf.Where.CodNacao_uf.Value = codigoNacao
            End If
            uf.Query.Load()

            Return uf

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Unlike the lookups above, the code filter is always set, even when it is blank.
    ''' </summary>
    Public Function ConsultarNacao(ByVal codigo As String) As Nacao
        Dim cadNacao As New Nacao

        Try
            cadNacao.Where.Codigo_Nacao.Value = codigo
            cadNacao.Query.Load()

            Return cadNacao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the mapping rows of one type for a UAU code; the callers below pass type 4 for work
    ''' categories.
    ''' </summary>
    Public Function ConsultarDeParaESocial(ByVal codigo As String, ByVal tipo As Byte) As DeParaESocial
        Dim dePara As New DeParaESocial

        Try
            dePara.Where.Tipo_dpes.Value = tipo
            dePara.Where.CodUAU_dpes.Value = codigo

            dePara.Query.Load()

            Return dePara

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the employee's work category, maps it to its eSocial code through type 4 of the
    ''' de-para table, then loads the matching TabCodigoESocial row of type 4. When the employee or
    ''' the mapping is not found, the returned entity is never queried.
    ''' </summary>
    Public Function RetornaCategoriaTrabalhadorESocial(ByVal numeroCapacitacao As Integer) As TabCodigoESocial
        Try
            Dim tabCodigo As New TabCodigoESocial
            Dim capacitacao As New CapacitacaoRH

            Dim dePara As New DeParaESocial

            capacitacao.LoadByPrimaryKey(numeroCapacitacao)

            If capacitacao.RowCount > 0 Then
                dePara = ConsultarDeParaESocial(capacitacao.CodCTrab_CapRH, 4)

                If dePara.RowCount > 0 Then
                    With tabCodigo
                        .Where.CodESocial_tces.Value = dePara.CodESocial_dpes
                        .Where.Tipo_tces.Value = 4

                        .Query.Load()
                    End With
                End If
            End If

            Return tabCodigo

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ValidaCategoriaESocialDoEventoS2300(ByVal codigoCategoriaESocial As String) As Boolean
        Try
            ' True when the eSocial category code is in the CategoriaESocial_TSVE set from
            ' Constantes.
            Return CategoriaESocial_TSVE.Contains(codigoCategoriaESocial)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps a UAU work category to its eSocial code and reports Sucesso True only when that code is
    ''' in the TSVE set.
    ''' </summary>
    Public Function ValidaSeCategoriaTrabalhadorPertenceAoS2300(ByVal codigoCatTrabalhador As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim dePara As New DeParaESocial

            resultado.Sucesso = False

            If (ValidaCategoriaESocialDoEventoS2300(ConsultarDeParaESocial(codigoCatTrabalhador, 4).CodESocial_dpes)) Then
                resultado.Sucesso = True
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns an empty string when the flag is consistent with the category, otherwise the
    ''' validation messages. A TSVE category requires "0" and any other category requires "1"; for
    ''' example, a category that maps into the TSVE set with flag "1" yields the not-marked message.
    ''' </summary>
    Public Function ValidaSeEnviaMatriculaPelaCategoria(ByVal categoriaTrabalhador As String, ByVal enviaMatricula As String) As String
        Try
            Dim resultado As New ResultadoExecucao
            resultado.Sucesso = True
            resultado.Mensagem = ""
            Dim dePara As New DeParaESocial

            ' Any value other than "0" or "1" returns early, before the category lookup is made.
            If (enviaMatricula <> "0" AndAlso enviaMatricula <> "1") Then
                resultado.AddMensagem("- Valor informado para o campo 'Informar matricula TSVE' está inválido")
                Return resultado.Mensagem
            End If

            If ValidaCategoriaESocialDoEventoS2300(ConsultarDeParaESocial(categoriaTrabalhador, 4).CodESocial_dpes) Then
                If enviaMatricula = "1" Then
                    resultado.AddMensagem("- Para funcionário que não possui vínculo empregatício o campo 'Informar matricula TSVE' não pode ser marcado")
                End If
            Else
                If enviaMatricula = "0" Then
                    resultado.AddMensagem("- Para funcionário que possui vínculo empregatício o campo 'Informar matricula TSVE' não pode ser desmarcado")
                End If
            End If

            Return resultado.Mensagem
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every de-para row of the work-category type, whose code comes from
    ''' EnumCodigoReferencia rather than from a literal.
    ''' </summary>
    Public Function RetornarCategoriaTrabalhadorDeParaESocial() As DeParaESocial
        Try
            Dim dePara As New DeParaESocial

            dePara.Where.Tipo_dpes.Value = New EnumCodigoReferencia().CategoriaTrabalhador.Codigo

            dePara.Query.Load()

            Return dePara

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
