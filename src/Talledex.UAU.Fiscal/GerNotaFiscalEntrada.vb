' Exposes incoming-invoice operations through a COM-visible class. Each query method creates a
' fresh business object from ClassesDeNegocio.NFEntrada, or a Repositorio entity, and returns its
' recordset or loaded entity. GravarDados is the main write path: it assigns or loads the invoice
' key, translates the DTO header, optional sections, items, addresses and fiscal notes into one
' NotaFiscalEnt, optionally validates it, then saves it and marks its XML file status as recorded.
' ExcluirDados reads the invoice, deletes it, and marks the XML status as deleted when a row was
' found. None of these methods read or write the class's fields, and every caught exception is
' rethrown unchanged.
Imports UAU.Interfaces.Infra
Imports System.Timers
Imports UAUADODB
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.Fiscal.Tools

<ComClass()>
Partial Public Class GerNotaFiscalEntrada
    Implements IDisposable

    Private disposedValue As Boolean

#Region "Metodos-Define"

    Private Property resultado As ResultadoExecucao

#End Region


#Region " Métodos de Consulta "

    ''' <summary>
    ''' Delegates to NotaFiscalEntTransporte.Consultar for one invoice identified by company and
    ''' invoice number. The Try/Catch with a bare Throw, used throughout this class, rethrows the
    ''' original exception with its stack trace, so callers see the same error as without the block.
    ''' </summary>
    Public Function BuscarDadosNotaFiscalEntTransporte(ByVal CodigoEmpresa As Integer, ByVal NumeroNF As Integer) As NotasFiscaisEntTransporte
        Dim NotasFiscaisEntTransporte As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEntTransporte

        Try
            Return NotasFiscaisEntTransporte.Consultar(CodigoEmpresa, NumeroNF)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarDadosNotaFiscalEntStatus(ByVal CodigoEmpresa As Integer, ByVal NumeroNF As Integer) As NotasFiscaisEntStatus
        Dim NotasFiscaisEntStatus As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEntStatus

        Try
            Return NotasFiscaisEntStatus.Consultar(CodigoEmpresa, NumeroNF)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the product item rows of one invoice as an ADODB Recordset, as built by
    ''' ItensNotasFiscaisEntProduto.
    ''' </summary>
    Public Function BuscarItensNotaFiscalEntProduto(ByVal CodigoEmpresa As Integer, ByVal NumeroNF As Integer) As Recordset
        Dim ItensNotasFiscaisEntProduto As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.ItensNotasFiscaisEntProduto

        Try
            Return ItensNotasFiscaisEntProduto.BuscarItensNotaFiscalEntProduto(CodigoEmpresa, NumeroNF)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up which catalogue entry matches an NCM code, searching three sources in strict
    ''' priority. Inputs (insumos) win over compositions (composições), and compositions win over
    ''' products (PrdSrv). The NOT EXISTS guards make each lower-priority branch return nothing as
    ''' soon as a higher-priority table has any row with that NCM, so the result comes from a single
    ''' source. Each row's Chave is prefixed with INS|, COM| or PRD| plus the code, so callers can
    ''' tell which table it came from.
    ''' </summary>
    Public Function BuscarItemNFePorNCM(ByVal NCM As String) As Recordset
        Dim ITP As New NotaFiscalEntTotalProduto
        Dim stb As New System.Text.StringBuilder
        ' Doubling single quotes keeps the value inside its SQL string literal, because the NCM is
        ' concatenated into the query text rather than passed as a parameter; for example ab'c
        ' becomes ab''c.
        Dim ncmSeguro As String = Replace(NCM, "'", "''")
        Try
            stb.AppendLine(" SELECT Tabela.* ")
            stb.AppendLine(" FROM ( ")
            'A BUSCA POR INSUMOS TEM QUE VIR PRIMEIRO
            stb.AppendLine("       SELECT 'INS|' + CAST(Cod_ins AS VARCHAR(100)) AS Chave, ")
            ' UNION ALL names the result columns after this first SELECT, so composition and
            ' product rows also appear under Cod_ins, Descr_ins and Unid_ins. The code column is
            ' cast to VARCHAR so the three branches share one type.
            stb.AppendLine("              CAST(Cod_ins AS VARCHAR(100)) AS Cod_ins, Descr_ins, Unid_ins, ")
            stb.AppendLine("              InsumosGeral.NumApi_ins AS CodAplicacao ")
            stb.AppendLine("       FROM InsumosGeral ")
            stb.AppendLine("       LEFT JOIN AplicacaoProdInsumo ")
            ' The active and usage filters sit in the ON clause of a LEFT JOIN. An input with no
            ' matching active application row is therefore still returned; its CodAplicacao comes
            ' from InsumosGeral itself.
            stb.AppendLine("         ON AplicacaoProdInsumo.Num_api = InsumosGeral.NumApi_ins AND AtInat_api = 0 AND UsoPara_api IN (0,2) ")
            stb.AppendLine(String.Format("       WHERE NCM_Ins = '{0}' ", ncmSeguro))
            stb.AppendLine("       UNION ALL ")
            'A BUSCA POR COMPOSICOES TEM QUE SER POSTERIOR A BUSCA DE INSUMOS
            stb.AppendLine("       SELECT 'COM|' + CAST(Cod_comp AS VARCHAR(100)) AS Chave, ")
            stb.AppendLine("              CAST(Cod_comp AS VARCHAR(100)) AS Cod_ins, Descr_comp, Unid_comp, ")
            stb.AppendLine("              Composicoes.NumApi_comp AS CodAplicacao ")
            stb.AppendLine("       FROM Composicoes ")
            stb.AppendLine("       LEFT JOIN AplicacaoProdInsumo ")
            stb.AppendLine("         ON AplicacaoProdInsumo.Num_api = Composicoes.NumApi_comp AND AtInat_api = 0 AND UsoPara_api IN (0,2) ")
            stb.AppendLine(String.Format("       WHERE NCM_comp = '{0}' ", ncmSeguro))
            ' Excludes compositions whenever any input shares the NCM, even if that input has no
            ' matching application row.
            stb.AppendLine(String.Format("          AND NOT EXISTS (SELECT Cod_ins FROM InsumosGeral WHERE NCM_Ins = '{0}')", ncmSeguro))
            'A BUSCA POR PRODUTOS TEM QUE SER POSTERIOR A BUSCA DE COMPOSIÇÃO E INSUMO
            stb.AppendLine("       UNION ALL ")
            stb.AppendLine("       SELECT 'PRD|' + CAST(NumProd_psc AS VARCHAR(100)) AS Chave, ")
            stb.AppendLine("              CAST(NumProd_psc AS VARCHAR(100)) AS NumProd_psc, Descricao_psc, Unidade_psc, ")
            stb.AppendLine("              prdsrv.NumApi_psc AS CodAplicacao ")
            stb.AppendLine("       FROM PrdSrv ")
            stb.AppendLine("       LEFT JOIN AplicacaoProdInsumo ")
            stb.AppendLine("         ON AplicacaoProdInsumo.Num_api = PrdSrv.NumApi_psc AND AtInat_api = 0 AND UsoPara_api IN (0,2) ")
            stb.AppendLine(String.Format("       WHERE NCM_psc = '{0}' ", ncmSeguro))
            ' Products appear only when neither InsumosGeral nor Composicoes has a row with this
            ' NCM; both subqueries reuse the same escaped value.
            stb.AppendLine(String.Format("         AND NOT EXISTS (SELECT Cod_ins FROM InsumosGeral WHERE NCM_Ins = '{0}') ", ncmSeguro))
            stb.AppendLine(String.Format("    AND NOT EXISTS (SELECT Cod_comp FROM Composicoes WHERE NCM_comp =  '{0}') ", ncmSeguro))
            stb.AppendLine(" ) Tabela ")
            ' The query runs through NotaFiscalEntTotalProduto's ExecuteSql, and the resulting
            ' Recordset is returned to the caller as is.
            Return ITP.ExecuteSql(stb.ToString())
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarNotaFiscalEntTotalProduto(ByVal CodigoEmpresa As Integer, ByVal NumeroNF As Integer) As Recordset
        Dim NotaFiscalTotalProduto As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEntTotalProdutos

        Try
            Return NotaFiscalTotalProduto.BuscarNotaFiscalEntTotalProduto(CodigoEmpresa, NumeroNF)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the address SQL with GerNotaFiscal.MontaEnderecoNFEntrada for the requested address
    ''' type, passing -1 as its third argument. The SQL is then run through a NotaFiscalElet
    ''' instance, so the SQL text itself comes entirely from GerNotaFiscal.
    ''' </summary>
    Public Function CarregarEnderecoNotaFiscalEnt(ByVal CodigoEmpresa As Integer, ByVal NumeroNF As Integer, ByVal TipoEndereco As TipoEnderecoEntrada) As Recordset
        Dim NotaFiscalEletronica As New NotaFiscalElet
        Dim GerNF = New GerNotaFiscal
        Dim strSql As String
        Try
            strSql = GerNF.MontaEnderecoNFEntrada(TipoEndereco, CodigoEmpresa, -1, NumeroNF)
            Return NotaFiscalEletronica.ExecuteSql(strSql)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarItensNotaFiscalEntServico(ByVal CodigoEmpresa As Integer, ByVal NumeroNF As Integer) As Recordset
        Dim ItensNotasFiscaisEntServico As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.ItensNotasFiscaisEntServico

        Try
            Return ItensNotasFiscaisEntServico.BuscarItensNotaFiscalEntServico(CodigoEmpresa, NumeroNF)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarNotaFiscalEntTotalServico(ByVal CodigoEmpresa As Integer, ByVal NumeroNF As Integer) As Recordset
        Dim NotaFiscalTotalServico As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEntTotalServicos

        Try
            Return NotaFiscalTotalServico.BuscarNotaFiscalEntTotalServico(CodigoEmpresa, NumeroNF)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' tipoConsulta and codigoProduto are passed unchanged to
    ''' NotaFiscalEnt.BuscarDadosNovoItemNFEnt, which decides how the product code is interpreted.
    ''' </summary>
    Public Function BuscarDadosNovoItemNotaFiscalEnt(ByVal CodigoEmpresa As Integer, ByVal codigoProduto As String, ByVal tipoConsulta As Integer) As Recordset
        Dim NF As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEnt
        Try
            Return NF.BuscarDadosNovoItemNFEnt(CodigoEmpresa, codigoProduto, tipoConsulta)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters SeriesValidasNF on Serie_sv and loads with "AND" as the conjunction. It returns the
    ''' repository object itself, so callers read the loaded rows, or an empty result, from it.
    ''' </summary>
    Public Function BuscarSeriesNFPorChave(ByVal serie As String) As Repositorio.SeriesValidasNF
        Dim notasFiscais As New Repositorio.SeriesValidasNF
        Try

            notasFiscais.Where.Serie_sv.Value = serie

            notasFiscais.Query.Load("AND")

            Return notasFiscais

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarMatrizFiliaisNF(ByVal CodigoEmpresa As Integer) As Recordset
        Dim NotaFiscal As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEnt
        Try
            Return NotaFiscal.BuscarMatrizFiliaisNF(CodigoEmpresa)
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region " Métodos de Manipulação "

    ''' <summary>
    ''' Success is preset to True and never changed: a failed lookup or delete surfaces only as a
    ''' rethrown exception.
    ''' </summary>
    Public Function ExcluirDados(ByVal CodigoEmpresa As Integer, ByVal NumeroNFE As Integer) As ResultadoExecucao
        Dim NotaFiscalEntrada As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEnt
        Dim NotasFiscaisEnt As New NotasFiscaisEnt
        Dim objResultado As New ResultadoExecucao

        objResultado.Sucesso = True

        Try
            ' The invoice is read before Excluir runs, because its data is needed afterwards to
            ' update the XML status of a row that no longer exists. CShort throws an
            ' OverflowException for company codes outside the Short range.
            NotasFiscaisEnt = ConsultarNotasFiscaisEnt(CShort(CodigoEmpresa), NumeroNFE)

            NotaFiscalEntrada.Excluir(CodigoEmpresa, NumeroNFE)

            ' Only an invoice that existed before deletion has its XML file status set to
            ' Excluido; a missing invoice skips this step silently.
            If Not NotasFiscaisEnt.DefaultView.EOF Then
                Dim infoNotaFiscalEent As Repositorio.NotasFiscaisEntInfo = NotasFiscaisEnt.GetInfoData()
                AtualizarStatusNotasFiscaisEntArquivosXML(StatusArquivoXMLNF.Excluido, infoNotaFiscalEent)
            End If

            Return objResultado
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Assembles a complete NotaFiscalEnt from the DTO and persists it. The order matters: the key
    ''' is fixed first (generated for a new invoice, loaded for an existing one), then the header,
    ''' optional sections, status, items, addresses and fiscal notes are translated in turn.
    ''' Validation runs only when ValidaNF is set. On a successful or skipped validation, the
    ''' invoice is saved and its XML status marked Gravado. On a failed validation, the failing
    ''' ResultadoExecucao is returned and nothing is saved.
    ''' </summary>
    Public Function GravarDados(DTONotaFiscalEntrada As DTONotaFiscalEntrada, ByVal NovoRegistro As Boolean, ByVal ValidaNF As Boolean, ByVal UsuarioLogado As String) As ResultadoExecucao
        Dim NotaFiscalEntrada As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEnt
        Dim NFItemProduto As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.ItensNotasFiscaisEntProduto
        Dim NFItensServico As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.ItensNotasFiscaisEntServico
        Dim NFEntEnderecos As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEntEndereco
        Dim obsLancFiscal As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEntObsLanc
        Dim obrigacoes As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEntOutrasObrigacoes
        Dim NumControl As New GerNumControl
        Dim resultadoGravacao As New ResultadoExecucao
        Dim NotasFiscaisEnt As New NotasFiscaisEnt

        Try
            If NovoRegistro Then
                ' A new invoice receives its Num_nfe from GerNumControl under the "NumNotaFiscal"
                ' key for the invoice's company, replacing whatever number the DTO carried.
                DTONotaFiscalEntrada.infoNotasFiscaisEnt.Num_nfe = CInt(NumControl.GeraNumControl("NumNotaFiscal", DTONotaFiscalEntrada.infoNotasFiscaisEnt.Empresa_nfe))
                ' For species "NF", if the generated number happens to equal the auxiliary number
                ' (NumNfAux_nfe, converted with Dbl), a second number is drawn once. The second
                ' value is not compared again.
                If DTONotaFiscalEntrada.infoNotasFiscaisEnt.Especie_nfe = "NF" AndAlso DTONotaFiscalEntrada.infoNotasFiscaisEnt.Num_nfe = Dbl(DTONotaFiscalEntrada.infoNotasFiscaisEnt.NumNfAux_nfe) Then
                    DTONotaFiscalEntrada.infoNotasFiscaisEnt.Num_nfe = CInt(NumControl.GeraNumControl("NumNotaFiscal", DTONotaFiscalEntrada.infoNotasFiscaisEnt.Empresa_nfe))
                End If
            Else
                ' An existing invoice is loaded and placed in NotaFiscalEnt before the DTO is translated,
                ' so the entity starts from the stored row and keeps its key.
                NotasFiscaisEnt.LoadByPrimaryKey(DTONotaFiscalEntrada.infoNotasFiscaisEnt.Empresa_nfe, DTONotaFiscalEntrada.infoNotasFiscaisEnt.Num_nfe)
                NotaFiscalEntrada.NotaFiscalEnt = NotasFiscaisEnt.GetInfoData
            End If


            ' Header translation runs before any section or item so the entity holds the final key
            ' and header values that later translations read.
            TraduzirDTONotaFiscalEnt(NotaFiscalEntrada, DTONotaFiscalEntrada)

            ' Each optional section is translated only when the DTO flags it as filled. An
            ' unfilled section leaves the entity's current values untouched, which for an existing
            ' invoice means the loaded ones.
            If DTONotaFiscalEntrada.NotaFiscalEntEletPreenchida Then
                TraduzirDTONotaFiscalEntElet(NotaFiscalEntrada, DTONotaFiscalEntrada.infoNotaFiscalEntElet)
            End If

            If DTONotaFiscalEntrada.NotaFiscalEntTotalProdutoPreenchida Then
                TraduzirDTONotaFiscalEntTotalProduto(NotaFiscalEntrada, DTONotaFiscalEntrada.infoNotaFiscalEntTotalProduto)
            End If

            If DTONotaFiscalEntrada.NotaFiscalEntTotalServicoPreenchida Then
                TraduzirDTONotaFiscalEntTotalServico(NotaFiscalEntrada, DTONotaFiscalEntrada.infoNotaFiscalEntTotalServico)
            End If

            If DTONotaFiscalEntrada.NotaFiscalEntTransportePreenchida Then
                TraduzirDTONotaFiscalEntTransporte(NotaFiscalEntrada, DTONotaFiscalEntrada.infoNotasFiscaisEntTransporte)
            End If

            ' Status is translated unconditionally, unlike the optional sections above.
            TraduzirDTONotaFiscalEntStatus(NotaFiscalEntrada, DTONotaFiscalEntrada.infoNotasFiscaisEntStatus)

            If DTONotaFiscalEntrada.RetornarListaItensProduto.Count > 0 Then
                Dim i As Integer = 0
                ' Items are numbered from 1 in list order, so the first DTO item gets sequence 1
                ' and the third gets 3. The loop runs to TotalItensProduto - 1, while the guard
                ' above checks the list's Count.
                For i = 0 To DTONotaFiscalEntrada.TotalItensProduto - 1
                    NFItemProduto = TraduzirDTONotaFiscalEntItemProduto(DTONotaFiscalEntrada.RetornarListaItensProduto()(i), NotaFiscalEntrada, (i + 1))
                    NotaFiscalEntrada.AddItensProduto(NFItemProduto)
                Next
            End If

            If DTONotaFiscalEntrada.RetornarListaItensServico.Count > 0 Then
                Dim i As Integer = 0
                ' Service items follow the same 1-based sequence, counted independently of product
                ' items: the first service item is 1 even when product items exist.
                For i = 0 To DTONotaFiscalEntrada.TotalItensServico - 1
                    NFItensServico = TraduzirDTONotaFiscalEntItemServico(DTONotaFiscalEntrada.RetornarListaItensServico()(i), NotaFiscalEntrada, (i + 1))
                    NotaFiscalEntrada.AddItensServico(NFItensServico)
                Next
            End If

            If DTONotaFiscalEntrada.RetornarListaEnderecosNF.Count > 0 Then
                Dim i As Integer = 0
                For i = 0 To DTONotaFiscalEntrada.TotalEnderecosNF - 1
                    ' Addresses are translated without a sequence number and appended in DTO
                    ' order.
                    NFEntEnderecos = TraduzirDTONotaFiscalEntEndereco(DTONotaFiscalEntrada.RetornarListaEnderecosNF()(i), NotaFiscalEntrada)
                    NotaFiscalEntrada.AddEnderecosNF(NFEntEnderecos)

                Next
            End If

            ' This must run after the header translation because it reads NotaFiscalEnt.Num_nfe, which
            ' for a new invoice is the number generated above.
            TraduzirDTOObsLancFiscal(DTONotaFiscalEntrada, NotaFiscalEntrada)

            ' Without validation, resultadoGravacao is marked successful and returned, and the
            ' save below runs regardless.
            If ValidaNF Then
                resultadoGravacao = NotaFiscalEntrada.EstaValida(UsuarioLogado)
            Else
                resultadoGravacao.Sucesso = True
            End If

            ' Saving happens when validation succeeded, or when it was skipped entirely.
            If resultadoGravacao.Sucesso Or Not ValidaNF Then
                NotaFiscalEntrada.Salvar(NovoRegistro)
                ' The XML status update uses the entity's NotaFiscalEnt after Salvar, so it
                ' carries the final invoice number, including one generated for a new invoice.
                AtualizarStatusNotasFiscaisEntArquivosXML(StatusArquivoXMLNF.Gravado, NotaFiscalEntrada.NotaFiscalEnt)
            End If

            Return resultadoGravacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies every fiscal note from the DTO, and every other-obligation entry nested under it,
    ''' into the entity. Both receive the entity's current Num_nfe instead of the DTO's invoice
    ''' number, so notes follow a newly generated number. The remaining key fields, such as company,
    ''' note number and obligation number, are copied from the DTO unchanged. Obligations are added
    ''' directly to the invoice entity rather than under their note, and an empty ListaObsLanc adds
    ''' nothing.
    ''' </summary>
    Private Sub TraduzirDTOObsLancFiscal(ByVal DTONotaFiscalEntrada As DTONotaFiscalEntrada, ByVal NotaFiscalEntrada As UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEnt)
        ' Read once before the loops, so every note and obligation gets the same invoice number.
        Dim numNF = NotaFiscalEntrada.NotaFiscalEnt.Num_nfe
        For Each item In DTONotaFiscalEntrada.ListaObsLanc
            Dim obs = New UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEntObsLanc
            obs.Empresa_nfeol = item.Empresa_nfeol
            obs.NumNfe_nfeol = numNF
            obs.Num_nfeol = item.Num_nfeol
            obs.CodigoTolf_nfeol = item.CodigoTolf_nfeol
            obs.DescrCompl_nfeol = item.DescrCompl_nfeol
            NotaFiscalEntrada.AddObsLancNF(obs)
            For Each obrigacao In item.OutrasObrigacoes
                Dim outra = New UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEntOutrasObrigacoes
                outra.Empresa_nfeob = obrigacao.Empresa_nfeob
                ' The link back to the parent note comes from the obligation's own NumNfeol_nfeob,
                ' not from the enclosing item's Num_nfeol.
                outra.NumNfeol_nfeob = obrigacao.NumNfeol_nfeob
                outra.NumNfe_nfeob = numNF
                outra.Num_nfeob = obrigacao.Num_nfeob
                outra.CodigoTaai_nfeob = obrigacao.CodigoTaai_nfeob
                outra.DescrCompl_nfeob = obrigacao.DescrCompl_nfeob
                outra.PorcICMS_nfeob = obrigacao.PorcICMS_nfeob
                outra.ValBaseIcms_nfeob = obrigacao.ValBaseIcms_nfeob
                outra.ValIcms_nfeob = obrigacao.ValIcms_nfeob
                outra.ValOutros_nfeob = obrigacao.ValOutros_nfeob
                NotaFiscalEntrada.AddOutrasObrigacoes(outra)
            Next
        Next
    End Sub
    ''' <summary>
    ''' TipoProduto is passed straight to NotaFiscalEnt.ListarInsumos; this method adds no filtering
    ''' of its own.
    ''' </summary>
    Public Function ListarInsumos(ByVal TipoProduto As Byte) As Recordset
        Dim NotaFiscalEntrada As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEnt

        Try
            Return NotaFiscalEntrada.ListarInsumos(TipoProduto)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ListarModeloNF() As ModeloNF
        Dim NF As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEnt

        Try
            Return NF.ListarModeloNF()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the Num_mnf column of the loaded row for the given model code, or 0 when no model
    ''' matches. 0 therefore also stands for "not found".
    ''' </summary>
    Public Function ListarModeloNFPorCodigoModelo(codigoModelo As Integer) As Integer
        Dim NF As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEnt
        Dim ModeloNF = New ModeloNF
        Try
            ModeloNF = NF.ListarModeloNFPorCodigo(codigoModelo)
            Return CInt(If(ModeloNF.RowCount > 0, ModeloNF.GetColumn("Num_mnf"), 0))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This and the next two methods all call NotaFiscalEnt.BuscarProcessosVinculados and differ
    ''' only in the two Boolean flags: False/False here, True/False in the next method, True/True in
    ''' the last.
    ''' </summary>
    Public Function BuscarProcessosVinculados(ByVal CodigoEmpresa As Integer, ByVal NumeroNF As Integer) As Recordset
        Dim NF As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEnt

        Try
            Return NF.BuscarProcessosVinculados(CodigoEmpresa, NumeroNF, False, False)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarProcessosVinculadosSomentePrincipaisComParcelas(ByVal CodigoEmpresa As Integer, ByVal NumeroNF As Integer) As Recordset
        Dim NF As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEnt

        Try
            Return NF.BuscarProcessosVinculados(CodigoEmpresa, NumeroNF, True, False)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarProcessosVinculadosSomentePrincipaisSemParcelas(ByVal CodigoEmpresa As Integer, ByVal NumeroNF As Integer) As Recordset
        Dim NF As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEnt

        Try
            Return NF.BuscarProcessosVinculados(CodigoEmpresa, NumeroNF, True, True)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function BuscarVinculoCaixaDeObra(ByVal CodigoEmpresa As Integer, ByVal NumeroNF As Integer) As Recordset
        Dim NotaFiscalEntrada As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEnt

        Try
            Return NotaFiscalEntrada.BuscarVinculoCaixaDeObra(CodigoEmpresa, NumeroNF)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The optional parameters keep their defaults (0, empty string, False) when omitted and are
    ''' forwarded unchanged, so NotaFiscalEnt decides how each default affects the lookup.
    ''' </summary>
    Public Function BuscarDadosGeraisNFEntrada(ByVal codigoEmpresa As Integer, ByVal codigoPessoa As Integer, ByVal numNFInformado As String, ByVal serieNF As String, ByVal especieNF As String, Optional ByVal numNF As Integer = 0, Optional ByVal NFEletronica As Byte = 0, Optional tipoNF As Byte = 0, Optional chaveNF As String = "", Optional EmissPropria As Boolean = False) As Recordset
        Dim NotaFiscalEntrada As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEnt

        Try
            Return NotaFiscalEntrada.BuscarDadosGeraisNFEntrada(codigoEmpresa, codigoPessoa, numNFInformado, serieNF, especieNF, numNF, NFEletronica, tipoNF, chaveNF, EmissPropria)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' codigoEmpresa is a Short here, unlike the Integer used by the other lookups, so callers
    ''' passing a larger Integer must convert it.
    ''' </summary>
    Public Function BuscarDadosGeraisNFEntradaPorNumNF(ByVal codigoEmpresa As Short, ByVal numNF As Integer) As Recordset
        Dim NotaFiscalEntrada As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEnt

        Try
            Return NotaFiscalEntrada.BuscarDadosGeraisNFEntradaPorNumNF(codigoEmpresa, numNF)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the fiscal notes of one invoice through NotaFiscalEntObsLanc.Consultar.
    ''' </summary>
    Public Function BuscarNotaFiscalEntObsLanc(ByVal CodigoEmpresa As Integer, ByVal NumeroNF As Integer) As Recordset
        Dim obsLanc As New UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEntObsLanc

        Try
            Return obsLanc.Consultar(CodigoEmpresa, NumeroNF)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds incoming invoices by company, supplier and auxiliary number, combining the three
    ''' filters with AND. Several rows can be returned if more than one invoice shares these values.
    ''' The loaded repository object is returned for the caller to inspect, and it holds no rows
    ''' when nothing matches.
    ''' </summary>
    Public Function ConsultarNotasFiscaisEntradaPorNumeroAuxiliar(codigoEmpresa As Integer, codigoFornecedorProc As Integer, numeroNfAuxiliar As String) As Repositorio.NotasFiscaisEnt
        Try
            Dim NF = New Repositorio.NotasFiscaisEnt
            NF.Where.Empresa_nfe.Value = codigoEmpresa
            NF.Where.CodPes_nfe.Value = codigoFornecedorProc
            NF.Where.NumNfAux_nfe.Value = numeroNfAuxiliar
            NF.Query.Load("AND")
            Return NF
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region


End Class
