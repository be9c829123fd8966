' Keeps and queries a person's related records: sales data, fiscal data, bank accounts, vaccines
' and phones, plus lookups for registration validation. Sales data is saved by loading the row by
' key and then choosing update or insert. A bank account is inserted only after an LGPD encryption
' check. A change check compares stored records with caller-supplied snapshots over fixed field
' lists. Several queries are built as raw SQL text, with integer keys formatted straight into it,
' and loaded through repository objects that the caller then reads.
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Text

Partial Public Class GerPessoas
#Region "Metodos Publicos"

    ''' <summary>
    ''' Deletes the PesFiscal row for the given code. Any error from Delete is rethrown unchanged,
    ''' and the Finally only clears the local reference.
    ''' </summary>
    Public Sub ExcluirPessoaFiscal(ByVal CodPes_pfis As Integer)
        Dim pesFiscal As New Repositorio.PesFiscal
        Try
            pesFiscal.Delete(CodPes_pfis)
        Catch ex As Exception
            Throw
        Finally
            If pesFiscal IsNot Nothing Then
                pesFiscal = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Saves sales data by updating or inserting. Errors are not rethrown: any exception becomes
    ''' Sucesso False with a fixed message, so callers must check Sucesso instead of catching.
    ''' </summary>
    Public Function GravarPessoaVenda(ByVal infoPessoaVenda As PesVendaInfo) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao()
        Dim infoPesVenda As New PesVenda

        Try
            ' Whether a row exists is decided by loading on the primary key CodPes_pven. RowCount
            ' > 0 sends the data to AlterarPessoaVenda; otherwise it goes to InserirPessoaVenda.
            Dim pessoavenda As Repositorio.PesVenda = Me.ConsultarPessoaVendaPorChave(infoPessoaVenda.CodPes_pven)
            If pessoavenda.RowCount > 0 Then
                Me.AlterarPessoaVenda(infoPessoaVenda)
            Else
                Me.InserirPessoaVenda(infoPessoaVenda)
            End If
            retorno.Sucesso = True
            Return retorno
        Catch ex As Exception
            retorno.Sucesso = False
            retorno.Mensagem = "Falha na gravação dos dados de venda da pessoa."
            Return retorno
        End Try
    End Function

    ''' <summary>
    ''' Inserts a bank account for person Pes_pcb, unless the LGPD encryption check blocks it.
    ''' Insert errors propagate as exceptions and are not turned into a failure result.
    ''' </summary>
    Public Function GravarPessoaBanco(infoPesbanco As PesBancoInfo) As ResultadoExecucao
        Dim repPesBanco As Repositorio.PesBanco = New PesBanco()
        Dim retorno As New ResultadoExecucao()
        Try

            Using repLogAudi As LogAuditoriaLgpd = New LogAuditoriaLgpd()
                ' The check's result object becomes the return value. When it reports Sucesso True
                ' (encryption active), that object is returned with Sucesso flipped to False and
                ' nothing is inserted. Any other content the check set goes back to the caller as
                ' is.
                retorno = repLogAudi.ExisteCriptografiaAtiva(infoPesbanco.Pes_pcb, 0)
                If retorno.Sucesso Then
                    retorno.Sucesso = False
                    Return retorno
                End If
            End Using
            ' Sucesso is set before Insert runs. If Insert throws, the caller gets the exception
            ' and never sees this value.
            retorno.Sucesso = True
            repPesBanco.Insert(infoPesbanco)
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Called only from GravarPessoaVenda, after the key lookup found no row.
    ''' </summary>
    Private Sub InserirPessoaVenda(ByVal infoPesVenda As PesVendaInfo)
        Dim pesvenda As New Repositorio.PesVenda
        Try
            pesvenda.Insert(infoPesVenda)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds the multi-line text that describes a bank account being registered (acao True) or
    ''' deleted (acao False). For example, acao True, Banco 1, padrao False and tipoConta 1 give
    ''' "Banco cadastrado: ", then the lines for bank, branch and account, "Padrão: 0 - Não", the
    ''' branch name, and "Tipo: 1 - Poupança".
    ''' </summary>
    Public Function MontaComentarioPessoa(ByVal acao As Boolean,
                                          ByVal Banco As Int16,
                                          ByVal agencia As String,
                                          ByVal conta As String,
                                          ByVal padrao As Boolean,
                                          ByVal nomeAgencia As String,
                                          ByVal tipoConta As Int16) As String
        Try
            Dim TipoContaPes As String = ""
            ' Only codes 0 to 3 have a label. Any other tipoConta leaves the label empty, so 7
            ' ends the text with "Tipo: 7 - ".
            Select Case tipoConta
                Case 0
                    TipoContaPes = "Conta Corrente"
                Case 1
                    TipoContaPes = "Poupança"
                Case 2
                    TipoContaPes = "Conta FGTS"
                Case 3
                    TipoContaPes = "Conta Salario"

            End Select
            ' In VB, + binds tighter than &. Here every + joins vbCrLf to a string literal, so the
            ' result is plain concatenation. Putting a numeric operand next to + would change
            ' that.
            Return "Banco" & IIf(acao = False, " excluído:", " cadastrado: ") & vbCrLf +
                   "Banco: " & Banco & vbCrLf +
                   "Agência: " & agencia & vbCrLf +
                   "Conta: " & conta & vbCrLf +
                   "Padrão: " & IIf(padrao = False, "0 - Não", "1 - Sim") & vbCrLf +
                   "Nome da agência: " & nomeAgencia & vbCrLf + "Tipo: " & tipoConta & " - " & TipoContaPes
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Called only from GravarPessoaVenda, when the key lookup found an existing row.
    ''' </summary>
    Private Sub AlterarPessoaVenda(ByVal infoPesVenda As PesVendaInfo)
        Dim pesvenda As New Repositorio.PesVenda
        Try
            pesvenda.Alter(infoPesVenda)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ExcluirPessoaVenda(ByVal CodPes_pven As Integer)
        Dim pesvenda As New Repositorio.PesVenda
        Try
            pesvenda.Delete(CodPes_pven)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the loaded repository object itself. Callers test RowCount or DefaultView.EOF to
    ''' know whether a row was found.
    ''' </summary>
    Public Function ConsultarPessoaVendaPorChave(ByVal CodPes_pven As Integer) As Repositorio.PesVenda
        Dim pesvenda As New Repositorio.PesVenda
        Try
            pesvenda.LoadByPrimaryKey(CodPes_pven)
            Return pesvenda
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True only when a sales row exists with postal boleto off and email boleto on. A person with
    ''' no sales row, or with both flags on, gets False.
    ''' </summary>
    Public Function PessoaRecebeBoletoApenasPorEmail(ByVal codPessoa As Integer) As Boolean
        Dim pesVenda As New Repositorio.PesVenda
        pesVenda = ConsultarPessoaVendaPorChave(codPessoa)
        If pesVenda.DefaultView.EOF Then
            Return False
        ElseIf pesVenda.RecebeBoletoCorreio_pven = False And pesVenda.RecebeBoletoEmail_pven = True Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns code, name and email of active people, ordered by name, with all conditions joined
    ''' by AND.
    ''' </summary>
    Public Function ConsultarEmailPessoasAtivas() As Repositorio.Pessoas
        Dim pessoas As New Repositorio.Pessoas
        Try
            With pessoas
                'Pessoas.Cod_pes, Nome_pes, Email_pes
                .Query.AddResultColumn("Cod_pes")
                .Query.AddResultColumn("Nome_pes")
                .Query.AddResultColumn("Email_pes")
                .Where.AtInat_pes.Value = EnumAtInatPes.Ativo
                .Where.Email_pes.Operator = DAL.WhereParameter.Operand.DoesNotEqual
                .Where.Email_pes.Value = DBNull.Value
                .Where.Email_pes.Operator = DAL.WhereParameter.Operand.DoesNotEqual
                .Where.Email_pes.Value = String.Empty

                ' Sorts by Nome_pes ascending. Load("AND") combines the Where conditions set
                ' above.
                .Query.AddOrderBy("Nome_pes", DAL.WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            
            Return pessoas
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns each person that appears at least once in HierarquiaIntegrante, matched on Cod_pes =
    ''' CodPes_hqi. Distinct turns a person with several hierarchy entries into a single row.
    ''' </summary>
    Public Function ConsultarPessoaComEstruturaComissao() As Repositorio.Pessoas
        Try
            Dim infoPessoas As Repositorio.Pessoas = New Repositorio.Pessoas()
            infoPessoas.Query.Distinct = True

            infoPessoas.Query.AddResultColumn("Cod_pes")
            infoPessoas.Query.AddResultColumn("Nome_pes")
            infoPessoas.Query.AddResultColumn("Cpf_pes")
            infoPessoas.Query.AddResultColumn("NomeFant_Pes")

            infoPessoas.Joins.Add("HierarquiaIntegrante", DAL.JoinParameter.enumJoinType.INNER)
            infoPessoas.Joins("HierarquiaIntegrante").Cod_pes.JoinColumn = "CodPes_hqi"

            infoPessoas.Query.Load("AND")

            Return infoPessoas
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns True on the first difference it finds, checking in this order: Pessoas, PesFis,
    ''' address, RNE. Each step reloads the stored record by the snapshot's key and compares only
    ''' the listed fields with the snapshot passed in. If the caller passes the state from before
    ''' its own save, this call has to run after that save to detect anything.
    ''' </summary>
    Public Function VerificaSeHouveAlteracaoDosCamposParaGeracaoDoEventoPendente(ByVal infoPessoasAntesDaAlteracao As PessoasInfo,
                                                                                 ByVal infoPesFisAntesDaAlteracao As PesFisInfo,
                                                                                 ByVal infoPesEnderecoAntesDaAlteracao As PesEnderecoInfo,
                                                                                 ByVal infoPesssoasRneAntesDaAlteracao As PessoasRNEInfo) As Boolean


        ' Only these property names are compared. Adding a name to a list makes changes in that
        ' field count; fields left out never count.
        Dim InfoPessoasComListadeCamposAComparar As New List(Of String)(New String() {"Nome_pes", "Cpf_pes", "Dtnasc_pes", "Email_pes"})
        Dim InfoPesFisComListadeCamposAComparar As New List(Of String)(New String() {"Estciv_pf", "Sexo_pf", "Nacion_pf", "Naturalid_pf",
                                                                                     "CodNacao_pf", "CodGrau_pf", "CodRaca_pf",
                                                                                     "CidadeNat_pf", "DetalhaNacao_pf", "FormaTributacao_pf"})

        Dim InfoPesEnderecoComListadeCamposAComparar As New List(Of String)(New String() {"CodPes_pend", "Tipo_pend", "Endereco_pend",
                                                                                          "Bairro_pend", "Cidade_pend", "UF_pend",
                                                                                          "CEP_pend", "NumEnd_pend", "ComplEndereco_pend",
                                                                                          "NumCid_pend", "NumBrr_pend", "NumLogr_pend"})

        Dim InfoPessoasRNEComListadeCamposAComparar As New List(Of String)(New String() {"TmpResidImigrante_Rne", "CondIngImigrante_Rne"})

        Try
            ' With no Pessoas snapshot the answer is True at once, before any query. With no
            ' PesFis snapshot the answer is False, and the address and RNE checks are skipped.
            If IsNothing(infoPessoasAntesDaAlteracao) Then
                Return True
            End If

            If IsNothing(infoPesFisAntesDaAlteracao) Then
                Return False
            End If

            '####pessoas####
            If Not String.IsNullOrEmpty(ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosComListaAComparar(ConsultarPessoasPorChave(infoPessoasAntesDaAlteracao.Cod_pes).GetInfoData, infoPessoasAntesDaAlteracao, InfoPessoasComListadeCamposAComparar)) Then
                Return True
            End If

            '####pesFis####
            If Not String.IsNullOrEmpty(ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosComListaAComparar(ConsultarPesFisCodigo(infoPesFisAntesDaAlteracao.Cod_pf).GetInfoData, infoPesFisAntesDaAlteracao, InfoPesFisComListadeCamposAComparar)) Then
                Return True
            End If

            '####pesEndereco####
            If IsNothing(infoPesEnderecoAntesDaAlteracao) Then
                If ConsultarEnderecoPessoasPorChave(infoPessoasAntesDaAlteracao.Cod_pes, infoPessoasAntesDaAlteracao.Tipo_pes).RowCount > 0 Then
                    Return True
                End If
            Else
                If Not String.IsNullOrEmpty(ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosComListaAComparar(ConsultarEnderecoPessoasPorChave(infoPesEnderecoAntesDaAlteracao.CodPes_pend, infoPesEnderecoAntesDaAlteracao.Tipo_pend).GetInfoData, infoPesEnderecoAntesDaAlteracao, InfoPesEnderecoComListadeCamposAComparar)) Then
                    Return True
                End If
            End If


            '####PessoasRNEImigrante####
            If IsNothing(infoPesssoasRneAntesDaAlteracao) Then
                If ConsultarPessoasRNE(infoPessoasAntesDaAlteracao.Cod_pes).RowCount > 0 Then
                    Return True
                End If
            Else
                If Not String.IsNullOrEmpty(ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosComListaAComparar(ConsultarPessoasRNE(infoPesssoasRneAntesDaAlteracao.CodPes_Rne).GetInfoData, infoPesssoasRneAntesDaAlteracao, InfoPessoasRNEComListadeCamposAComparar)) Then
                    Return True
                End If
            End If

            ' Reached only when all four comparisons found no difference.
            Return False

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Checks every non-dismissed capacitação of the person. Each one needs a type 4 eSocial
    ''' de-para entry for its CodCTrab_CapRH, and that entry's eSocial code must exist in the type 4
    ''' code table. A failure adds an "Empresa|Obra" line to the messages and "Empresa;" to
    ''' CampoValidado. For example, unmapped capacitações in companies 1 and 3 give Sucesso False
    ''' and CampoValidado "1;3;". A person with none stays Sucesso True.
    ''' </summary>
    Public Function ValidaDeParaCateroriaTrabalhadorPreenchida(ByVal codigoPessoa As Integer) As ResultadoExecucao
        Try
            Dim retorno As New ResultadoExecucao
            Dim infoCapacitacaoRh As New Repositorio.CapacitacaoRH
            Dim gerenciaTabESocial As New GerTabelasESocial
            Dim infoDePara As Repositorio.DeParaESocial
            Dim mensagem As String = ""

            retorno.Sucesso = True
            infoCapacitacaoRh = New GerCapacitacao().ConsultarCapacitacaoRHPeloCodigoPesSemOsDemitidos(codigoPessoa)
            For Each capacitacao In infoCapacitacaoRh.ToList(Of Repositorio.CapacitacaoRHInfo)()

                ' The first failure case is that no de-para row exists for the worker category
                ' code.
                infoDePara = gerenciaTabESocial.ConsultarDeParaESocialPorCodUAU_Tipo(capacitacao.CodCTrab_CapRH, 4)
                If infoDePara.RowCount = 0 Then
                    retorno.Sucesso = False
                    retorno.AddMensagem(vbCrLf & capacitacao.Empresa_CapRH & "|" & capacitacao.Obra_CapRH)
                    mensagem &= capacitacao.Empresa_CapRH & ";"
                Else
                    ' The second failure case is that the mapped eSocial code is missing from the
                    ' type 4 code table. Both cases record the same message format.
                    If (gerenciaTabESocial.ConsultarTabCodigoESocialPorChave(CType(infoDePara, Repositorio.DeParaESocial).CodESocial_dpes, 4).RowCount = 0) Then
                        retorno.Sucesso = False
                        retorno.AddMensagem(vbCrLf & capacitacao.Empresa_CapRH & "|" & capacitacao.Obra_CapRH)
                        mensagem &= capacitacao.Empresa_CapRH & ";"
                    End If
                End If
            Next

            ' CampoValidado is set only when at least one failure occurred. Otherwise it keeps its
            ' default.
            If Not String.IsNullOrEmpty(mensagem) Then
                retorno.CampoValidado = mensagem
            End If

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Metodo para retornar a descricao para saber se a pessoa tem um vinculo com o aprendiz
    ''' </summary>
    ''' <param name="codPes"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BuscarPessoaVinculadaContratoAprendiz(ByVal codPes As Integer) As String
        ' Returns SQL text, not query results; the caller must run it. It lists the employees
        ' whose apprentice contract names this person as the qualifying entity or as the
        ' practical-activity site, with TipoVinc telling the two apart. UNION drops duplicate
        ' rows, and the final ORDER BY sorts the combined set by employee name.
        Dim strTexto As New StringBuilder

        Try
            strTexto.AppendLine("  SELECT 'Entidade qualificadora' AS TipoVinc, Pessoas.nome_pes, Func.nome_pes AS NomeFunc ")
            strTexto.AppendLine("  FROM Pessoas ")
            strTexto.AppendLine("    INNER JOIN CapRHContratoTrabalho ON Pessoas.cod_pes = CapRHContratoTrabalho.CodPesEntQualificadora_CapRhCT ")
            strTexto.AppendLine("    INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = CapRHContratoTrabalho.NumCapRH_CapRhCT")
            strTexto.AppendLine("    INNER JOIN Pessoas Func ON Func.cod_pes = CapacitacaoRH.CodPes_CapRH")
            ' The integer codPes is written straight into the text. Both halves filter on the same
            ' person.
            strTexto.AppendLine(String.Format(" WHERE Pessoas.cod_pes = {0}", codPes))

            strTexto.AppendLine("  UNION ")

            strTexto.AppendLine("  SELECT 'Local das atividades práticas do aprendiz' AS TipoVinc, Pessoas.nome_pes, Func.nome_pes FROM Pessoas")
            strTexto.AppendLine("     INNER JOIN CapRHContratoTrabalho ON Pessoas.cod_pes = CapRHContratoTrabalho.CodPesEstAtivPratica_CapRhCT")
            strTexto.AppendLine("     INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = CapRHContratoTrabalho.NumCapRH_CapRhCT")
            strTexto.AppendLine("     INNER JOIN Pessoas Func ON Func.cod_pes = CapacitacaoRH.CodPes_CapRH")
            strTexto.AppendLine(String.Format(" WHERE Pessoas.cod_pes = {0}", codPes))

            strTexto.AppendLine("  ORDER BY Func.nome_pes")


            Return strTexto.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds and runs a query of overdue installments. The first SELECT takes ContasReceber rows
    ''' whose Data_Prc is at least QtdDias days old, with Origem '0'. For example, QtdDias 30 keeps
    ''' an installment dated 31 days ago (DATEDIFF 31 &gt;= 30) and drops one dated 29 days ago.
    ''' </summary>
    Public Function BuscarPessoasInadimplentesPorStatusParcela(ByVal ParcelasNaoConciliadas As Boolean, ByVal QtdDias As Integer) As Recordset
        Dim conta As New Pessoas
        Dim Filtro As New StringBuilder
        Dim strSQL As New StringBuilder
        Try
            Filtro.Clear()

            strSQL.AppendLine("SELECT Empresa_prc, Obra_Prc, Cliente_Prc, NumVend_prc, '0' AS Origem, 'A Receber' AS StatusVenda  ")
            strSQL.AppendLine("FROM   ContasReceber ")
            ' AppendFormat adds no line break. Whatever is appended next relies on the leading or
            ' trailing spaces in these fragments to stay separate.
            strSQL.AppendFormat(" WHERE  DATEDIFF(DAY	,Data_Prc,GETDATE()) >= {0} ", QtdDias)

            ' When true, it adds by UNION the receipts that are not yet reconciled (no
            ' DataConciliacao_Rpg, Status_Rpg 0 or 1) and whose linked installment fell due at
            ' least QtdDias days ago, with Origem '1'. The final ORDER BY uses the first SELECT's
            ' column names, which name the combined columns.
            If ParcelasNaoConciliadas.Equals(True) Then
                strSQL.AppendLine(" UNION ")
                strSQL.AppendLine("SELECT RecebePgto.Empresa_rpg, Obra_Rpd, Cliente_Rec , NumVend_Rpd, '1' AS Origem, 'Recebidas' AS StatusVenda")
                strSQL.AppendLine("FROM   RecebePgto")
                strSQL.AppendLine("       INNER JOIN RecebePgtoDiv")
                strSQL.AppendLine("            ON  NumCont_Rpd = RecebePgto.NumCont_Rpg")
                strSQL.AppendLine("            AND RecebePgtoDiv.TipoRpg_Rpd = RecebePgto.Tipo_Rpg")
                strSQL.AppendLine("            AND RecebePgtoDiv.NumReceb_Rpd = RecebePgto.NumReceb_Rpg")
                strSQL.AppendLine("            AND RecebePgtoDiv.Empresa_Rpd = RecebePgto.Empresa_rpg")
                strSQL.AppendLine("       LEFT JOIN Recebidas")
                strSQL.AppendLine("            ON  RecebePgtoDiv.Empresa_Rpd = Recebidas.Empresa_Rec")
                strSQL.AppendLine("            AND RecebePgtoDiv.NumVend_Rpd = Recebidas.NumVend_Rec")
                strSQL.AppendLine("            AND RecebePgtoDiv.Obra_Rpd = Recebidas.Obra_Rec")
                strSQL.AppendLine("            AND RecebePgtoDiv.NumParc_Rpd = Recebidas.NumParc_Rec")
                strSQL.AppendLine("            AND RecebePgtoDiv.ParcType_Rpd = Recebidas.ParcType_Rec")
                strSQL.AppendLine("            AND RecebePgtoDiv.Tipo_Rpd = Recebidas.Tipo_Rec")
                strSQL.AppendLine("            AND RecebePgtoDiv.NumParcGer_Rpd = Recebidas.NumParcGer_Rec")
                strSQL.AppendFormat("WHERE       (DataConciliacao_Rpg IS NULL AND Status_Rpg IN (0,1))   AND  (DATEDIFF(DAY	,Recebidas.DataVenci_Rec,GETDATE()) >= {0} )", QtdDias)
            Else
                ' Without the receipts part, the ContasReceber rows are grouped by client,
                ' company, project and sale, giving one row per sale.
                strSQL.AppendLine("GROUP BY Cliente_Prc, Empresa_prc, Obra_Prc, NumVend_prc ")
            End If

            strSQL.AppendLine("ORDER BY Cliente_Prc, Empresa_prc, Obra_Prc, NumVend_prc, StatusVenda ")

            Return conta.LoadSqlRecordset(strSQL.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Loads every vaccine row whose CodPes_Vac equals the given person code.
    ''' </summary>
    Public Function ConsultarVacinasPorPessoa(ByVal CodigoPessoa As Integer) As Repositorio.Vacinas
        Dim Vacinas As New Repositorio.Vacinas

        Try
            With Vacinas
                .Where.CodPes_Vac.Operator = DAL.WhereParameter.Operand.Equal
                .Where.CodPes_Vac.Value = CodigoPessoa
                .Query.Load("AND")
            End With
            Return Vacinas

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Walks the loaded vaccines and deletes each one by Num_Vac, along with its attachments. A
    ''' person with no vaccines starts at EOF and nothing is deleted.
    ''' </summary>
    Public Sub ExcluirVacinasPorPessoa(ByVal codPessoa As Integer)
        Try
            Dim vacinas As New Repositorio.Vacinas()
            vacinas = ConsultarVacinasPorPessoa(codPessoa)

            While Not vacinas.DefaultView.EOF
                If vacinas.RowCount > 0 Then
                    ExcluirVacinaPorChave(vacinas.Num_Vac)
                End If

                vacinas.DefaultView.MoveNext()
            End While
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the attachments filed under "VACINAS " plus the number before deleting the vaccine
    ''' row. If deleting the attachments throws, the row is left in place.
    ''' </summary>
    Public Sub ExcluirVacinaPorChave(ByVal NumVacina As Integer)

        Try
            Dim vacina As New Repositorio.Vacinas

            Using Anexo As GerAnexo = New GerAnexo()
                Anexo.ExcluirAnexos("VACINAS " & NumVacina, 0, True, Nothing)
            End Using

            vacina.Where.Num_Vac.Value = NumVacina
            vacina.Query.DeleteFromQuery("AND")

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns one row per type 1 or type 4 phone of the person. Type 1 fills TelCom and leaves
    ''' TelFax empty, and type 4 does the opposite. So a person with one of each gets two rows, not
    ''' one combined row.
    ''' </summary>
    Public Function ConsultarPesTelTipo(ByVal codPes As Integer) As Repositorio.PesTel
        Dim retorno As Repositorio.PesTel

        Dim infoPessoaTel As PesTel = New PesTel()

        Try
            Dim strQuery As String = String.Format("SELECT (CASE Tipo_Tel WHEN 1 THEN Fone_tel ELSE '' END) as TelCom,
                           (CASE Tipo_Tel WHEN 4 THEN Fone_tel ELSE '' END) as TelFax 
                           FROM PesTel WHERE Pes_tel = {0} 
                           AND Tipo_tel IN (1, 4) ", codPes)

            infoPessoaTel.loadDefaultView(strQuery)
            retorno = infoPessoaTel
        Catch ex As Exception
            Throw
        End Try
        Return retorno
    End Function

    ''' <summary>
    ''' Returns one row per person, thanks to the LEFT JOIN plus GROUP BY, even for people with no
    ''' phones. Telefones joins "ddd fone" entries with ", ". STUFF removes only the first
    ''' character, the comma, so the list starts with a space.
    ''' </summary>
    Public Function ConsultarPessoaETelefone() As Pessoas
        Dim retorno As Repositorio.Pessoas
        Dim informacoesPessoa As Pessoas = New Pessoas()

        Dim query As New StringBuilder

        Try
            query.AppendLine(" SELECT Pessoas.cod_pes, Pessoas.nome_pes, Pessoas.cpf_pes, ")
            query.AppendLine("        Telefones = STUFF ( ")
            query.AppendLine("        (SELECT ', ' + Telefone.ddd_tel + ' ' + Telefone.fone_tel ")
            query.AppendLine("         FROM PesTel Telefone ")
            query.AppendLine("         WHERE Telefone.pes_tel = Pessoas.cod_pes ")
            query.AppendLine("         FOR XML PATH('')), ")
            query.AppendLine("         1, 1, '') ")
            query.AppendLine(" FROM Pessoas ")
            query.AppendLine(" LEFT JOIN PesTel ")
            query.AppendLine("   ON PesTel.pes_tel = Pessoas.cod_pes ")
            query.AppendLine(" GROUP BY Pessoas.cod_pes, Pessoas.nome_pes, Pessoas.cpf_pes ")

            informacoesPessoa.loadDefaultView(query.ToString)
            retorno = informacoesPessoa

        Catch ex As Exception
            Throw
        End Try
        Return retorno
    End Function

    ''' <summary>
    ''' Returns the person's name, or an empty string when no row matches. ISNULL turns a null name
    ''' into '' as well.
    ''' </summary>
    Public Function ConsultarDescricaoPessoa(ByVal codPes As Integer) As String
        Dim descricao As String = ""
        Dim infoPessoas As New Pessoas
        Try
            infoPessoas.loadDefaultView(String.Format(" SELECT ISNULL(nome_pes, '') AS nome_pes FROM Pessoas WHERE Cod_pes = {0} ", codPes))
            If infoPessoas.RowCount > 0 Then
                descricao = infoPessoas.Nome_pes
            End If
            Return descricao

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region
End Class
