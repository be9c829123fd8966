' Catalogues, checks and queries CAT (accident report) records for the GerCat class. The checks
' load rows through Repositorio.CAT and answer whether a code or a set of changed values is tied
' to an existing CAT. For transfers, each CAT from the start of the transfer month onward is
' passed to ValidarLocalAcidenteNoTempo, which hands the check to GerEstabelecimentosEmpresa or
' GerObras depending on the accident location type. Other members build SQL text for a month's
' CATs and map eSocial worker categories to the local category codes.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerCat
    Implements IDisposable

#Region "Membros de GerCat"

    Private Function DefineCategoriaTrabalhador(categoriaTrabalhador As String) As Integer
        Dim categoria As Integer

        ' The code and the list are both wrapped in semicolons so only whole codes match, e.g.
        ' "10" does not match inside "101". A non-numeric code that misses this list makes CInt
        ' throw. A code matching no branch, such as "301", returns 0 because categoria is never
        ' assigned.
        If InStr(1, ";101;102;103;105;106;107;108;111;", ";" & categoriaTrabalhador & ";", CompareMethod.Binary) <> 0 Then
            categoria = CategoriaTrabEmpregado.Codigo
        ElseIf CInt(categoriaTrabalhador) = 204 Then
            categoria = CategoriaTrabEmpDomestico.Codigo
        ElseIf InStr(1, ";201;202;", ";" & categoriaTrabalhador & ";", CompareMethod.Binary) <> 0 Then
            categoria = CategoriaTrabAvulso.Codigo
        ElseIf CInt(categoriaTrabalhador) = 0 Then
            categoria = CategoriaTrabSeguradoEspecial.Codigo
        End If

        Return categoria
    End Function

#Region "Validações"

    Public Function VerificarSeParteAtingidaEstaVinculadaACAT(codigoParteAtingida As String, codigoTipoTabela As Short) As Boolean
        Try
            Using repCAT As New Repositorio.CAT()
                ' Single quotes in the code are doubled before it is placed between quotes; the
                ' table type is numeric and goes in unquoted. Any returned row means the pair is
                ' in use.
                Dim sql = String.Format("SELECT 1 FROM CAT WHERE CodParteAtingida_Cat = '{0}' AND TipoTabParteAtingida_Cat = {1}", Replace(codigoParteAtingida, "'", "''"), codigoTipoTabela)
                repCAT.LoadFromSqlRepository(sql)
                Return repCAT.RowCount > 0
            End Using
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function

    Public Function VerificarSeAgenteCausadorEstaVinculadoACAT(codigoAgenteCausador As String, codigoTipoTabela As Short) As Boolean
        Try
            Using repCAT As New Repositorio.CAT()
                Dim sql = String.Format("SELECT 1 FROM CAT WHERE CodAgenteCausador_Cat = '{0}' AND TipoTabAgenteCausador_Cat = {1}", Replace(codigoAgenteCausador, "'", "''"), codigoTipoTabela)
                repCAT.LoadFromSqlRepository(sql)
                Return repCAT.RowCount > 0
            End Using
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function

    Public Function VerificarSeSituacaoGeradoraEstaVinculadaACAT(codigoSituacaoGeradora As String, codigoTipoTabela As Short) As Boolean
        Try
            Using repCAT As New Repositorio.CAT()
                Dim sql = String.Format("SELECT 1 FROM CAT WHERE CodGerAcid_cat = '{0}' AND TipoGerAcid_cat = {1}", Replace(codigoSituacaoGeradora, "'", "''"), codigoTipoTabela)
                repCAT.LoadFromSqlRepository(sql)
                Return repCAT.RowCount > 0
            End Using
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The capacity numbers are inserted as given, so the caller must pass them already
    ''' comma-separated, e.g. "10,11". The date window covers the bounds RetornaInicioFimMes gives
    ''' for the start and end of the month containing dataMesReferencia.
    ''' </summary>
    Public Function MontarRetornarSqlConsultaCATMesReferencia(codigoEmpresa As Integer, numCapSeparadasPorVirugula As String, dataMesReferencia As Date) As String
        Dim psbSql As New StringBuilder

        psbSql.AppendLine("SELECT Num_cat, NumCatOrigem_cat, Tipo_cat, CodGerAcid_cat, " & _
                                             " CapacitacaoRH.Num_CapRH, CapacitacaoRH.CodPes_CapRH, Pessoas.nome_pes, ")
        psbSql.AppendLine(MontaSqlCaseDescricaoTipoAcidente("DescTipoAcidente"))
        psbSql.AppendLine(",SituacaoGeradora.Codigo_tes + ' - ' + SituacaoGeradora.Descricao_tes AS DescGerAcidente ")
        psbSql.AppendLine("FROM   CAT ")
        psbSql.AppendLine("       INNER JOIN CapacitacaoRH ")
        psbSql.AppendLine("            ON  Num_CapRH = CAT.NumCapRH_cat ")
        psbSql.AppendLine("       INNER JOIN Pessoas ")
        psbSql.AppendLine("            ON  cod_pes = CapacitacaoRH.CodPes_CapRH ")
        ' LEFT JOIN keeps CATs whose generating situation has no matching eSocial table row, so
        ' they are still listed.
        psbSql.AppendLine("       LEFT JOIN TabelasESocial  AS SituacaoGeradora ")
        psbSql.AppendLine("            ON  CAT.CodGerAcid_cat = SituacaoGeradora.Codigo_tes ")
        psbSql.AppendLine("            AND CAT.TipoGerAcid_cat = SituacaoGeradora.TipoTabela_tes ")
        psbSql.AppendLine(String.Format("WHERE  Empresa_CapRH = {0}", codigoEmpresa))
        psbSql.AppendLine(String.Format("  AND  NumCapRH_cat IN ({0})", numCapSeparadasPorVirugula))
        psbSql.AppendLine(String.Format("  AND  DataReferencia_cat BETWEEN {0} AND {1}", FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataMesReferencia), False),
                                                                                         FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, dataMesReferencia), False)))

        Return psbSql.ToString
    End Function

    Public Function ValidarExistenciaCATNoTempoParaTransferencia(numCapRh As Integer, dataMesTranferencia As Date, codEmpresaDestino As Short, codObraDestino As String) As Boolean
        Try
            Using repCAT As New Repositorio.CAT()
                With repCAT
                    'filtra os acidentes pelo número da capacitação e data de referência a partir do início do mês
                    .Where.NumCapRH_cat.Value = numCapRh
                    ' Only a lower bound is set, so every CAT dated from the start of the transfer
                    ' month onward is checked, later months included.
                    .Where.DataReferencia_cat.Operator = WhereParameter.Operand.GreaterThanOrEqual
                    .Where.DataReferencia_cat.Value = RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, dataMesTranferencia)
                    .Query.Load()
                End With

                'percorre todas as cats
                While Not repCAT.DefaultView.EOF
                    ' The loop stops at the first CAT whose location fails against the destination
                    ' company and site. It returns True when no CAT is found or all of them pass.
                    ' The Using block still disposes repCAT on the early return.
                    Dim result = ValidarLocalAcidenteNoTempo(numCapRh, repCAT.DataReferencia_cat, repCAT.TipoLocalAcid_cat, codEmpresaDestino, codObraDestino)
                    If (Not result.sucesso) Then
                        Return result.sucesso
                    End If
                    repCAT.MoveNext()
                End While

                Return True
            End Using
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Only the two location types below are validated. For any other tpLocal, Sucesso keeps
    ''' whatever value a new ResultadoExecucao starts with. In that case the detail text stays empty
    ''' if the general message is added.
    ''' </summary>
    Private Function ValidarLocalAcidenteNoTempo(numCapRH As Integer, dataReferencia As Date, tpLocal As Integer, empresaLocalAcidente As Short, obraLocAcidente As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim msgEstOuObraInvalido As String = ""

        Try
            If (tpLocal = TipoLocalEstabelecimentoEmpBrasil.Codigo) Then
                Using geEmpresa As New GerEstabelecimentosEmpresa
                    resultado.Sucesso = geEmpresa.ValidarEstabelecimentoFuncionarioNoTempo(numCapRH, dataReferencia, empresaLocalAcidente,
                                                                                           obraLocAcidente)
                    If (Not resultado.Sucesso) Then
                        msgEstOuObraInvalido = String.Format("- {0}(A empresa ou obra definida para o local do acidente deve possuir um estabelecimento vinculado " & _
                                                             "e sua raiz do CNPJ deve ser compatível com a raiz da empresa de lotação no mês de referência da CAT).", TipoLocalEstabelecimentoEmpBrasil.Descricao)
                    End If
                End Using

            ElseIf (tpLocal = TipoLocalEstabelecimentoTerceiros.Codigo) Then
                Using geObra As New GerObras
                    resultado.Sucesso = geObra.ValidarObraFuncionarioNoTempo(numCapRH, dataReferencia, empresaLocalAcidente,
                                                                             obraLocAcidente)
                    If (Not resultado.Sucesso) Then
                        msgEstOuObraInvalido = String.Format("- {0}(A empresa definida para o local do acidente deve ser igual a empresa de lotação no mês de referência da CAT" & _
                                                             " e sua obra deve possuir tomador de serviço).", TipoLocalEstabelecimentoTerceiros.Descricao)
                    End If
                End Using
            End If

            If (Not resultado.Sucesso) Then
                ' The general message comes first, then a line break, then the type-specific
                ' detail indented by two spaces. The detail is empty unless one of the validators
                ' above failed.
                resultado.AddMensagem("- O local do acidente não é compatível com a empresa e obra de lotação do funcionário no mês da data de referência da CAT." & vbCrLf +
                                      New String(" "c, 2) + msgEstOuObraInvalido)
            End If

            Return resultado
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Returns True only when at least one of the four listed CAT columns would change if the
    ''' edited leave's data were applied to its linked CAT. A leave with no CAT number, or one whose
    ''' CAT is not found, yields False.
    ''' </summary>
    Public Function VerificarSeAfastamentoAlterouCamposVinculadosComCAT(infoAfastamentoDepoisDaAlteracao As LicFuncInfo) As Boolean
        Try
            Dim listNomeColunasCAT As New List(Of String)
            listNomeColunasCAT.Add("CodCID_cat")
            listNomeColunasCAT.Add("UFMedico_cat")
            listNomeColunasCAT.Add("CRMMedico_cat")
            listNomeColunasCAT.Add("DurTratamento_cat")

            If infoAfastamentoDepoisDaAlteracao.IsColumnNull(infoAfastamentoDepoisDaAlteracao.ColumnNames.NumCat_LF) Then
                Return False
            End If

            Dim repCat As Repositorio.CAT = ConsultarCATPorChave(infoAfastamentoDepoisDaAlteracao.NumCat_LF)
            If repCat.RowCount = 0 Then
                Return False
            End If

            ' The current values are taken before repCat is passed to
            ' PreencherInfoCATComDadosDoAfastamentoAlterado, so they reflect the row as loaded.
            Dim infoCATAtual As CATInfo = repCat.GetInfoData()

            ' Only the columns in listNomeColunasCAT are compared. A non-empty result string is
            ' treated as "something changed".
            Return Not String.IsNullOrEmpty(ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosComListaAComparar(PreencherInfoCATComDadosDoAfastamentoAlterado(infoAfastamentoDepoisDaAlteracao, repCat),
                                                                        infoCATAtual, listNomeColunasCAT))
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function

#Region "IDisposable Support"

    Public Sub Dispose() Implements System.IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Nothing is released here. The method only records disposal, and the disposing argument
        ' is not consulted, so repeated calls just set the flag again.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

#End Region

#End Region

End Class
