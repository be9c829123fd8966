' Supports tracking deliveries of purchase processes. It reads inspection criteria and
' questionnaire records for materials and checks the supplier confirmation of each linked process.
' It imports an incoming NF-e or CT-e from a file path, XML text or 44-character key, removes
' central-warehouse transfers for zero-quantity items, and updates a purchase order's supplier
' confirmation with comments on the processes linked to it. Import runs InserirNFXML, then
' GerarNFEntrada, then ValidarNFDados, then translation, a duplicate check, saving and linking to
' the process, and finally records the key's import status. ValidarNFDados sets the shared
' _CodigoPessoa field, which GerarNFEntrada reads during translation, so validation must always
' come first.
Option Strict Off
Option Explicit On

#Region "Imports"
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Obras
Imports System.Text

#End Region


Partial Public Class GerAcompEntrega

#Region "Variaveis globais"
#End Region


#Region "Metodos"

#Region "Questionario"
    ''' <summary>
    ''' Carrega as informações de critério de verificação contidas na ficha técnica
    ''' </summary>
    Public Function BuscarCriterioDeVerificacao(insumo As String) As String
        ' Builds the criteria text by joining the non-empty Crite_ins values of every row for the
        ' given material, each one wrapped in single quotes.
        Dim instanciaInsumos As New insumossgq
        Dim descricao As String = ""

        Try
            With instanciaInsumos
                ' COALESCE turns a NULL criterion into an empty string, so the IsNullOrEmpty test
                ' below skips it instead of concatenating a null.
                .Query.AddResultColumn("COALESCE(Crite_ins, '')", "Crite_ins")
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "codInsumo_ins", Data.SqlDbType.VarChar, WhereParameter.Operand.IGUAL, insumo)
                .Query.Load()
            End With

            If instanciaInsumos.RowCount > 0 Then

                Do While Not instanciaInsumos.DefaultView.EOF

                    If Not String.IsNullOrEmpty(instanciaInsumos.DefaultView.Fields("Crite_ins").Value) Then
                        ' Only the row whose position equals the record count gets no trailing " -
                        ' ". With 1-based positions, rows "A" and "B" give "'A' - 'B'".
                        If instanciaInsumos.DefaultView.AbsolutePosition = instanciaInsumos.DefaultView.RecordCount Then
                            descricao += "'" + instanciaInsumos.DefaultView.Fields("Crite_ins").Value + "'"
                        Else
                            descricao += "'" + instanciaInsumos.DefaultView.Fields("Crite_ins").Value + "' - "
                        End If
                    End If

                    instanciaInsumos.MoveNext()
                Loop

            End If

            ' Returns an empty string when the material has no rows or every criterion is empty.
            Return descricao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reports whether any questionnaire row has the given identifier by counting the matches
    ''' instead of loading them.
    ''' </summary>
    Public Function VerificarQuestionarioFvm(identificador As String) As Boolean
        Dim questionario As New Questionario

        Try
            With questionario
                ' COUNT(1) always yields one row, so Fields("Qt") below exists even when nothing
                ' matches.
                .Query.AddResultColumn("COUNT(1)", "Qt")
                .Where.Identificador_Quest.Value = identificador
                .Query.Load()
            End With

            If questionario.DefaultView.Fields("Qt").Value > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método responsável por verificar se já existe o vínculo do Questionário com o material.
    ''' </summary>
    Public Function VerificarVinculoQuestionarioComMaterial(nomeTela As String, identificadorQuestionario As String, insVinculoRegistro As String) As Boolean



        Dim gerQuestionario As New GerQuestionario
        Dim comando As String = ""
        Dim rsVerificarVinculo As New UAUADODB.Recordset
        Dim instanciaSql As New SqlClientEntity

        Try

            ' GerQuestionario only builds the SQL text for the link lookup, and the recordset is
            ' used only to test whether any row came back.
            comando = gerQuestionario.ConsultarFormularioPesquisaVinculado(nomeTela, identificadorQuestionario, insVinculoRegistro)

            rsVerificarVinculo = instanciaSql.LoadSqlRecordset(comando)

            ' A recordset that is at EOF right after loading has no rows, so no link exists yet.
            If rsVerificarVinculo.EOF Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Throw
        End Try


    End Function


#End Region

#Region "Dados de aquisição"

    ''' <summary>
    ''' Verifica se o fornecedor está com status confirmado para cada processo
    ''' </summary>
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="obra">Código da obra</param>
    ''' <param name="processo">Número do processo</param>
    ''' <param name="processosVinc">Processos Vinculados</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function VerificaStatusFornecedorDeProcessoVinculado(empresa As Short, obra As String, processo As Integer, ByRef processosVinc As String) As Boolean
        ' Returns True unless a linked process, other than those skipped below, has a supplier
        ' status different from 1. processosVinc receives the numbers of the failing processes.
        Dim genOrdemCompra As New GerOrdemCompra
        Dim genSiAprov As New GerSiAprov
        Dim podeVendar As Boolean = True
        Dim processosFilho As String
        Dim arrayFilhos As List(Of String)
        Dim listProcessoComFornecedorNaoConf As New List(Of String)
        Try

            '    13/07/2022 -- 286320 - Com processo de alteração de fornecedor, pode ter processos
            '1/n onde o status de Confirmação nesta rota não é necessário validar o status de Confirmação
            '1/n onde esse status é referente a tela 'Receb. materiais processo'
            '-----
            processosFilho = genSiAprov.BuscarProcessoPaiEFilhos(empresa, obra, processo)
            ' An empty or blank list of linked processes skips the loop, so the method returns
            ' True and processosVinc becomes an empty string.
            If Trim(processosFilho) <> "" Then
                arrayFilhos = processosFilho.Split(",").ToList

                Dim rsProcessoSelecionado As Repositorio.Dados_Proc
                For Each processoFilho As String In arrayFilhos

                    ' The Using block disposes the GerProcessoPagamento on each pass, including
                    ' when Continue For leaves the block early.
                    Using gerProcPagto As New GerProcessoPagamento

                        'Só verifica o status se for um processos de aditivo ou processo materiais
                        rsProcessoSelecionado = gerProcPagto.ConsultarDadosProcessoPorChave(empresa, obra, processoFilho)

                        ' Processes that cannot be found by key, and those with TipoDoc_Proc equal
                        ' to 3, are neither counted as confirmed nor reported.
                        If rsProcessoSelecionado.RowCount = 0 OrElse rsProcessoSelecionado.TipoDoc_Proc = 3 Then
                            Continue For
                        End If

                    End Using

                    ' The process number arrives as text from the split and is converted to
                    ' Integer through Double before the status lookup. A status of 1 is treated as
                    ' confirmed.
                    If genOrdemCompra.RetornaStatusDoFornecedorPorProcesso(empresa, obra, CInt(CDbl(processoFilho))) = 1 Then
                        Continue For
                    End If

                    ' One unconfirmed process makes the whole result False, but the loop keeps
                    ' going so that every unconfirmed process is collected.
                    podeVendar = False
                    listProcessoComFornecedorNaoConf.Add(processoFilho)



                Next


            End If

            ' If the list is "10,11,12" and 11 and 12 are unconfirmed, processosVinc becomes "11,
            ' 12" and the method returns False. The output separator is ", ", not the input's
            ' plain comma.
            processosVinc = String.Join(", ", listProcessoComFornecedorNaoConf.ToArray())

            Return podeVendar

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Nota fiscal de entrada"

    ''' <summary>
    ''' Salvar nota fiscal entrada
    ''' </summary>
    ''' <param name="NotaFiscalInfo">Informaçoes da nota fiscal</param>
    ''' <param name="empresa">Empresa que está sendo acessada</param>
    ''' <param name="obra">Código da obra</param>
    ''' <param name="processo">Número do processo selecionado</param>
    ''' <param name="usuario">Usuário logado</param>
    ''' <param name="parcela">Número da parcela</param>
    ''' <returns></returns>
    Public Function GerarNFEntrada(ByVal NotaFiscalInfo As NFe.Destinatario.NFDados, empresa As Short, obra As String, processo As Integer, usuario As String, Optional parcela As Nullable(Of Integer) = Nothing) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Dim notaFiscalEntradaDTO As New DTONotaFiscalEntrada
        Dim notaFiscalEntrada As New GerNotaFiscalEntrada
        Dim genProcessoPagamento As New GerProcessoPagamento
        Dim genConfiguracoesUAU As New GerConfiguracoesUAU

        ' The user name is uppercased once here, so validation, the series record, saving and
        ' linking all receive the same uppercase value.
        usuario = usuario.ToUpper

        Try
            ' Validation must run before translation because it fills _CodigoPessoa, which is
            ' passed to TraduzirNFDadosParaDTONotaFiscalEntrada below. A failed validation is
            ' returned unchanged.
            resultadoExecucao = ValidarNFDados(NotaFiscalInfo, empresa, usuario)

            If Not resultadoExecucao.Sucesso Then
                Return resultadoExecucao
            End If

            notaFiscalEntradaDTO = notaFiscalEntrada.TraduzirNFDadosParaDTONotaFiscalEntrada(NotaFiscalInfo, empresa, usuario, _CodigoPessoa, obra, processo)

            ' A zero EmpresaEscr_nfe after translation means no company matched the recipient
            ' CNPJ, so saving stops with that message.
            If notaFiscalEntradaDTO.infoNotasFiscaisEnt.EmpresaEscr_nfe = 0 Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.Mensagem = "Não foi localizado nenhuma empresa cadastrada com o CNPJ:" & NotaFiscalInfo.DestinatarioCGC_emp
                Return resultadoExecucao
            End If

            ' Checks for an existing note with the same type and NF-e key for this company. Any
            ' row found rejects the save, which blocks a second import of the same document.
            If notaFiscalEntrada.BuscarDadosGeraisNFEntrada(empresa, 0, "", "", "NF", 0, 1, notaFiscalEntradaDTO.infoNotasFiscaisEnt.Tipo_nfe, notaFiscalEntradaDTO.infoNotasFiscaisEnt.ChaveNFe_nfe).RecordCount > 0 Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.Mensagem = String.Format("Nota fiscal da chave Nfe {0} já está cadastrada para essa empresa {1}, verifique! Outro usuário pode já ter inserido a nota fiscal.", notaFiscalEntradaDTO.infoNotasFiscaisEnt.NumNfAux_nfe, empresa)
                Return resultadoExecucao
            End If

            ' GravarDados reports success through an empty Mensagem rather than through Sucesso,
            ' which is why the next test compares the message.
            resultadoExecucao = notaFiscalEntrada.GravarDados(notaFiscalEntradaDTO, True, True, usuario)

            ' The note is linked to the process and the optional installment, using its dates,
            ' numbers and total, only after a clean save. Only then is Sucesso set to True.
            If resultadoExecucao.Mensagem = "" Then
                notaFiscalEntrada.VincularNotaFiscalAoPocesso(empresa, obra, processo, parcela, True, notaFiscalEntradaDTO.infoNotasFiscaisEnt.DataEmis_nfe, notaFiscalEntradaDTO.infoNotasFiscaisEnt.DataSaiEnt_nfe, notaFiscalEntradaDTO.infoNotasFiscaisEnt.Num_nfe, notaFiscalEntradaDTO.infoNotasFiscaisEnt.NumNfAux_nfe, notaFiscalEntradaDTO.infoNotasFiscaisEnt.ValorTotNota_nfe)
                resultadoExecucao.Sucesso = True
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Salvar nota fiscal entrada
    ''' </summary>
    ''' <param name="caminhoArquivo">Informaçoes da nota fiscal</param>
    ''' <returns></returns>
    Public Function GerarNFEntrada(ByVal caminhoArquivo As String, empresa As Short, obra As String, processo As Integer, usuario As String, Optional tipoImportacao As TiposImportacao = 0) As ResultadoExecucao
        ' Reads the document from a file and parses it as an NF-e when tipoImportacao is 0, or as
        ' a CT-e when it is 1.
        Dim resultadoExecucao As New ResultadoExecucao
        Dim NotaFiscalInfo As New NFe.Destinatario.NFeTalledexDestinatario
        Dim ok As Boolean = False


        Try

            ' Any other import type leaves ok False, so the method returns a new ResultadoExecucao
            ' without trying to save.
            If tipoImportacao = 0 Then
                If NotaFiscalInfo.PreencherNFePorXML(NotaFiscalInfo.AbrirArquivoXML(caminhoArquivo)) Then ok = True
            ElseIf tipoImportacao = 1 Then
                If NotaFiscalInfo.PreencherCTePorXML(NotaFiscalInfo.AbrirArquivoXML(caminhoArquivo)) Then ok = True
            End If

            If ok Then
                ' The installment is not forwarded, so the note is saved with parcela as Nothing.
                resultadoExecucao = GerarNFEntrada(NotaFiscalInfo.NotaFiscalInfo, empresa, obra, processo, usuario)
            End If

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Inserir Nota Fiscal Xml
    ''' </summary>
    ''' <param name="arquivoXML">Informações com XML ou Link API.</param>
    ''' <param name="empresa">Empresa.</param>
    ''' <param name="obra">Obra.</param>
    ''' <param name="numeroProcesso">Número do processo.</param>
    ''' <param name="usuarioLogado">Usuário logado.</param>
    ''' <param name="chaveNFe">Chave NF-e.</param>
    ''' <param name="tipoImportacao">Tipo de importação (Nota Fiscal ou CT-e).</param>
    ''' <param name="parcela">Informações com parcelas.</param>
    ''' <returns>Informações com sucesso e mensagem para o usuário.</returns>
    Public Function InserirNFXML(arquivoXML As String, empresa As Short, obra As String, numeroProcesso As Integer, usuarioLogado As String, chaveNFe As String, Optional tipoImportacao As TiposImportacao = TiposImportacao.NFe, Optional parcela As Nullable(Of Integer) = Nothing) As ResultadoExecucao
        ' Accepts either a 44-character NF-e key, which is first resolved through a directory
        ' lookup, or the document content. It deserializes the document, saves it through
        ' GerarNFEntrada, and records the outcome against chaveNFe.
        Dim genAcompEntrega As New GerAcompEntrega
        ' The import status starts at 1 and becomes 2 only after a successful save. Every exit
        ' path writes one of these values with AtualizarInfoChaveNFeStatus.
        Dim statusChaveNFeTalledex As Byte = 1
        Dim resultadoExecucao As New ResultadoExecucao
        Dim ResultadoExecucaoBuscarCaminho As New ResultadoExecucao
        Dim genNotaFiscalEntrada As New GerNotaFiscalEntrada
        Dim genConfiguracoesUAU As New GerConfiguracoesUAU
        Dim genProcessoPagamento As New GerProcessoPagamento

        '296964
        '-------
        'Se passar a chave, a aplicação na rota FVM irá buscar a nota de ENTRADA na pasta de Importação XML e utilizará ela para gravar a NF. 
        'A chave que vai aparecer na busca XML, irá guardar o caminho do XML para enviar para o GeraAcompEntrega 
        '-------

        'Se estiver importando a xml anexada/opção do XML preliminar configurado
        If arquivoXML.Length = 44 Then

            ' A text exactly 44 characters long is treated as a key. The lookup always uses the
            ' NF-e type, whatever tipoImportacao is.
            ResultadoExecucaoBuscarCaminho = genNotaFiscalEntrada.BuscarArquivoDiretorioChave(TiposImportacao.NFe, arquivoXML, "")

            If Not ResultadoExecucaoBuscarCaminho.Sucesso Then

                statusChaveNFeTalledex = 1
                Dim mensagem As String = ResultadoExecucaoBuscarCaminho.Mensagem

                ' When the key lookup fails, the status is recorded against the key itself with
                ' the lookup's message. The returned result has had no message added.
                genProcessoPagamento.AtualizarInfoChaveNFeStatus(empresa, obra, numeroProcesso, arquivoXML, statusChaveNFeTalledex, mensagem, usuarioLogado)

                Return resultadoExecucao

            Else
                arquivoXML = ""
                ' On success, the lookup's Mensagem replaces the key and becomes the text handed
                ' to deserialization below.
                arquivoXML = ResultadoExecucaoBuscarCaminho.Mensagem
            End If

        End If

        ' Empty text or "{}" skips deserialization and falls through to the status update at the
        ' end.
        If (arquivoXML <> "") And (arquivoXML <> "{}") Then

            Dim serializar As Talledex.UAU.Fiscal.NFe.Destinatario.NFDados
            Dim eventosTalledex As New Fiscal.Eventos.NFTalledexEventos

            Try

                ' Deserialization errors are caught here instead of being rethrown. The error is
                ' stored as the key's status message, added to the result, and returned with
                ' Sucesso False.
                If tipoImportacao = 0 Then

                    Dim nfeProc As Talledex.UAU.Fiscal.NFe.Classes.TNfeProc = Talledex.UAU.Fiscal.NFe.ServicosSefaz.DeserializarNFeProcessada(arquivoXML)
                    serializar = New NFe.Destinatario.NFDados(nfeProc, eventosTalledex)


                ElseIf tipoImportacao = 1 Then

                    Dim cteProc As Talledex.UAU.Fiscal.CTe.Classes.Serializar.cteProc = Talledex.UAU.Fiscal.NFe.ServicosSefaz.DeserializarCTeProcessada(arquivoXML)
                    serializar = New NFe.Destinatario.NFDados(cteProc, eventosTalledex)

                End If

            Catch ex As Exception
                Dim mensagem = ex.Message

                genProcessoPagamento.AtualizarInfoChaveNFeStatus(empresa, obra, numeroProcesso, chaveNFe, statusChaveNFeTalledex, mensagem, usuarioLogado)
                resultadoExecucao.AddMensagem(mensagem)
                resultadoExecucao.Sucesso = False
                Return resultadoExecucao

            End Try

            ' The save runs on a separate GerAcompEntrega instance, so the _CodigoPessoa set
            ' during validation belongs to that instance, not to this one.
            resultadoExecucao = genAcompEntrega.GerarNFEntrada(serializar, empresa, obra, numeroProcesso, usuarioLogado, parcela)

            ' Success records status 2 with an empty message. Failure keeps status 1 and stores
            ' the save's message.
            If resultadoExecucao.Sucesso Then
                statusChaveNFeTalledex = 2
                genProcessoPagamento.AtualizarInfoChaveNFeStatus(empresa, obra, numeroProcesso, chaveNFe, statusChaveNFeTalledex, "", usuarioLogado)
                Return resultadoExecucao
            Else
                genProcessoPagamento.AtualizarInfoChaveNFeStatus(empresa, obra, numeroProcesso, chaveNFe, statusChaveNFeTalledex, resultadoExecucao.Mensagem, usuarioLogado)
                Return resultadoExecucao
            End If
        End If

        ' Reached only when the text was empty or "{}". It records status 1 with the result's
        ' current message.
        genProcessoPagamento.AtualizarInfoChaveNFeStatus(empresa, obra, numeroProcesso, chaveNFe, statusChaveNFeTalledex, resultadoExecucao.Mensagem, usuarioLogado)
        Return resultadoExecucao

    End Function

    ''' <summary>
    ''' Valida os dados antes da inserção
    ''' </summary>
    ''' <param name="NotaFiscalInfo"></param>
    ''' <returns>Tabela temp notasfiscaisentrada com dados não inseridos</returns>
    ''' <remarks></remarks>
    Public Function ValidarNFDados(NotaFiscalInfo As NFe.Destinatario.NFDados, empresa As Short, usuario As String) As ResultadoExecucao
        ' Checks the supplier, the supplier's address and the NF model, in that order, and stops
        ' at the first failure with only Mensagem set. It registers an unknown series
        ' automatically, and sets Sucesso to True only at the end.
        Dim resultadoExecucao As New ResultadoExecucao
        Dim pessoas As New Pessoas
        Dim genPessoas As New GerPessoas
        Dim genNotaFiscalEntrada As New GerNotaFiscalEntrada
        Dim validacoesNotaFiscal As New Validacoes.ValidacoesNotaFiscal

        Try
            ' Only active people whose CPF/CNPJ matches the document's supplier are considered,
            ' and exactly one match is required.
            pessoas = genPessoas.ConsultarPessoasPorCpfCnpj(NotaFiscalInfo.FornecedorCpf_pes, EnumStatus.Ativos)

            'Validando fornecedor do XML
            If pessoas.RowCount > 1 Then
                resultadoExecucao.Mensagem = "Há mais de um fornecedor cadastrado para o CNPJ " & NotaFiscalInfo.FornecedorCpf_pes & ", verifique."
                Return resultadoExecucao
            End If

            If pessoas.RowCount = 0 Then
                resultadoExecucao.Mensagem = "Não existe fornecedor cadastrado para o CNPJ " & NotaFiscalInfo.FornecedorCpf_pes & " contido no arquivo XML, verifique."
                Return resultadoExecucao
            End If

            'Localiza o código do fornecedor no arquivo XML
            _CodigoPessoa = CType(pessoas.GetColumn("Cod_pes"), Integer)

            '' Consulta os dados de endereço
            pessoas = genPessoas.ConsultarPessoasComEnderecoPorChave(_CodigoPessoa)

            'Valida se existe o endereço do fornecedor
            If Not pessoas.DefaultView.EOF Then
                ' Neighborhood, street and IBGE code are concatenated with "" so that NULL fields
                ' reach ExisteEnderecoRemetente as empty strings.
                If Not validacoesNotaFiscal.ExisteEnderecoRemetente(pessoas.DefaultView.Fields("NumBairro").Value & "", pessoas.DefaultView.Fields("NumLogradouro").Value & "", True, pessoas.DefaultView.Fields("CodIBGE").Value & "") Then
                    resultadoExecucao.Mensagem = "O endereço do remetente não foi digitado no cadastro de pessoas, para gravar o documento fiscal deverá informar o endereço no cadastro de pessoas! Observação**: Para notas eletrônicas é necessário também que no cadastro de cidades, exista o código do ibge para o município do endereço."
                    Return resultadoExecucao
                End If
            Else
                ' No address row at all is reported separately from an incomplete address.
                resultadoExecucao.Mensagem = "O endereço do remetente não foi digitado no cadastro de pessoas. Para gravar o documento fiscal deverá inforamr o endereço no cadastro de pessoas."
                Return resultadoExecucao
            End If

            'Valida se existe o número de modelo no XML já cadastrado no UAU
            If genNotaFiscalEntrada.ListarModeloNFPorCodigoModelo(NotaFiscalInfo.NotaFiscalModelo_nfe) = 0 Then
                ' A zero from ListarModeloNFPorCodigoModelo is taken as the model not being
                ' registered. That same value is later stored on a new series.
                resultadoExecucao.Mensagem = "Não existe modelo de NF cadastrado para o código " & NotaFiscalInfo.NotaFiscalModelo_nfe & " contido no arquivo XML, verifique."
                Return resultadoExecucao
            End If

            'Valida se existe a série no XML já cadastrado no UAU
            If genNotaFiscalEntrada.BuscarSeriesNFPorChave(NotaFiscalInfo.NotaFiscalSerie_nf).RowCount = 0 Then

                'Inserindo serie em SeriesValidasNF
                Dim seriesValidasNFInfo As New SeriesValidasNFInfo
                ' An unknown series is not an error. It is inserted with zero flags, the current
                ' time and the user, so the validation continues to success.
                Dim seriesValidasNF As New SeriesValidasNF

                seriesValidasNFInfo.Serie_sv = NotaFiscalInfo.NotaFiscalSerie_nf
                seriesValidasNFInfo.AtInat_sv = 0
                seriesValidasNFInfo.Icms_sv = 0
                seriesValidasNFInfo.DataCad_sv = Date.Now
                seriesValidasNFInfo.UsrCad_sv = usuario
                ' The model lookup is repeated to fill NumMnf_sv. It was already found to be
                ' non-zero above.
                seriesValidasNFInfo.NumMnf_sv = genNotaFiscalEntrada.ListarModeloNFPorCodigoModelo(NotaFiscalInfo.NotaFiscalModelo_nfe)
                seriesValidasNFInfo.UsoPara_sv = 0

                seriesValidasNF.Insert(seriesValidasNFInfo)
            End If

            'Inserido com sucesso
            resultadoExecucao.Sucesso = True

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Transferências"

    ''' <summary>
    ''' Deletes the central-warehouse transfers recorded for the process items whose quantity is
    ''' zero. It returns True when there is nothing to delete and after deleting, and exceptions
    ''' propagate.
    ''' </summary>
    Public Function ExcluirTransAlmoxCentralSaida(lngNumProc As Integer, lngEmpProc As Integer, strObraProc As String) As Boolean

        Dim itensProc As Itens_Proc
        Dim genAlmoxCentral As New GerAlmoxCentral
        Dim genProcessoPagamento As New GerProcessoPagamento
        Dim rsTransfAlmoxCentral As New TransfAlmoxCentral
        Dim classTransCentral As New TransfAlmoxCentralInfo

        Try
            itensProc = genProcessoPagamento.ConsultarItensProc(lngEmpProc, strObraProc, lngNumProc)

            With itensProc
                ' Adds a quantity-equals-zero filter to the items returned for the process and
                ' reloads, so only those items remain in the view.
                .Where.QtdeProc_Item.Value = 0
                .Query.Load()

                ' If no item has zero quantity, there is nothing to remove.
                If .DefaultView.EOF = True Then
                    Return True
                Else
                    Dim strIns As String = ""
                    While Not .DefaultView.EOF
                        ' Builds a quoted, comma-separated list of material codes. Items A1 and B2
                        ' give "'A1', 'B2'", which is passed to the transfer query.
                        strIns += IIf(strIns <> "", ", ", "") & "'" & .DefaultView.Fields("CodInsProc_Item").Value & "'"

                        .DefaultView.MoveNext()
                    End While

                    'Deletando transferência
                    rsTransfAlmoxCentral = genAlmoxCentral.ConsultarAlmoxCentralEmpresaOrigem(-1, -1, lngNumProc, lngEmpProc, strObraProc, strIns)

                    With rsTransfAlmoxCentral
                        If .RowCount > 0 Then
                            While Not .DefaultView.EOF
                                ' One info object is reused for every row. Its key fields are
                                ' overwritten from the current transfer row before each deletion.
                                classTransCentral.EmpresaSai_ItemAlmC = rsTransfAlmoxCentral.EmpresaSai_ItemAlmC
                                classTransCentral.NumSai_ItemAlmC = rsTransfAlmoxCentral.NumSai_ItemAlmC
                                classTransCentral.NumProc_ItemAlmC = rsTransfAlmoxCentral.NumProc_ItemAlmC
                                classTransCentral.Empresa_ItemAlmC = rsTransfAlmoxCentral.Empresa_ItemAlmC
                                classTransCentral.ObraProc_ItemAlmC = rsTransfAlmoxCentral.ObraProc_ItemAlmC
                                classTransCentral.CodInsProc_ItemAlmC = rsTransfAlmoxCentral.CodInsProc_ItemAlmC
                                genAlmoxCentral.ExcluirTransfAlmoxCentral(classTransCentral)
                                .DefaultView.MoveNext()
                            End While
                        End If
                    End With
                End If
            End With

            Return True


        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    Public Function retornaConteudoXML(CaminhoArquivo As String) As String

        Try
            ' Reads the whole file as UTF-8 text. A missing or unreadable file raises an exception
            ' to the caller.
            Return System.IO.File.ReadAllText(CaminhoArquivo, System.Text.Encoding.UTF8)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Altera o status de confirmação do fornecedor na ordem de compra
    ''' </summary>
    ''' <param name="empresa">Empresa</param>
    ''' <param name="obra">Obra</param>
    ''' <param name="ordemCompra">Número da ordem de compra</param>
    ''' <param name="statusNovo">Novo status</param>
    ''' <param name="usuario">Usuário</param>
    Public Sub AlterarStatusConfirmacaoFornecedor(empresa As Short, obra As String, ordemCompra As Integer, statusNovo As Byte, usuario As String)
        ' Builds and runs one UPDATE on the order identified by company, site and order number.
        ' Single quotes in the user and site are doubled, and the numeric values are inserted as
        ' formatted.
        Dim sql As New StringBuilder
        Dim oc As New OrdemCompra

        Try
            sql.AppendLine(String.Format("UPDATE OrdemCompra SET StatusConfForn_Ocp = {0},", statusNovo))
            sql.AppendLine(String.Format("QuemConfReceb_Ocp = '{0}',", Replace(usuario, "'", "''")))
            ' Status 0 clears the confirmation date to NULL, and any other status stamps the
            ' database server's current time. The user is written in both cases.
            sql.AppendLine(String.Format("DataConfReceb_Ocp = {0}", If(statusNovo = 0, "NULL", "GETDATE()")))
            sql.AppendLine(String.Format("WHERE Empresa_Ocp = {0}", empresa))
            ' Doubling quotes keeps a site such as AB'C inside the literal as 'AB''C'.
            sql.AppendLine(String.Format(" AND obra_Ocp = '{0}'", Replace(obra, "'", "''")))
            sql.AppendLine(String.Format(" AND NumeroOC_Ocp = {0}", ordemCompra))
            oc.ExecuteSql(sql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Grava um novo comentário no processo vinculado afirmando que o status do fornecedor foi alterado
    ''' </summary>
    ''' <param name="empresa">Empresa</param>
    ''' <param name="obra">Obra</param>
    ''' <param name="processo">Processo no qual será registrado o comentário</param>
    ''' <param name="statusAntigo">Status anterior da confirmação do fornecedor</param>
    ''' <param name="statusNovo">Status novo da confirmação do fornecedor</param>
    ''' <param name="quemConfAnterior">Quem confirmou antes a ocorrência</param>
    ''' <param name="quemConfNovo">Qual usuário irá assumir a ocorrência</param>
    ''' <param name="dataConfAnterior">Data que foi confirmado/rejeitado anteriormente a ocorrência</param>
    ''' <param name="ordemCompra">Ordem de compra para qual o novo comentário será vinculado</param>
    Public Sub GravarComentarioAlteracaoStatusConfirForn(empresa As Short, obra As String, processo As Integer, statusAntigo As String, statusNovo As String, quemConfAnterior As String, quemConfNovo As String, dataConfAnterior As String, ordemCompra As Integer)
        ' Composes a plain-text comment that compares the old and new confirmation data, stamping
        ' the new date with the local time. It then adds that comment to every delivery process
        ' tied to the given purchase order.
        Dim sql As New StringBuilder
        Dim chaveProcessoEmpresa As String
        Dim dtProc As UAUADODB.Recordset
        Dim genAnexo As New GerAnexo
        Dim instSql As New SqlClientEntity

        Try
            sql.AppendLine("           *** Acompanhamento de Entrega ***")
            sql.AppendLine("*** Alteração do status de confirmação do fornecedor ***")
            sql.AppendLine("Dados anteriores")
            sql.AppendLine(String.Format("    Status: {0}", statusAntigo))
            sql.AppendLine(String.Format("    Quem confirmou recebimento: {0}", quemConfAnterior))
            sql.AppendLine(String.Format("    Data confirmação recebimento: {0}", dataConfAnterior))
            sql.AppendLine("Dados novos")
            sql.AppendLine(String.Format("    Status: {0}", statusNovo))
            sql.AppendLine(String.Format("    Quem confirmou recebimento: {0}", quemConfNovo))
            sql.AppendLine(String.Format("    Data confirmação recebimento: {0}", Now.ToString("dd/MM/yyyy HH:mm:ss")))

            ' Buscar os processos vinculados a ordem de compra afetada (pode acontecer um processo de aditivo vinculado a mesma ordem que o original)
            '#194465 - Função FVM_FVMProcessosVinculados ta trazendo dados de SI e Estoque
            With instSql
                ' The delivery query key is the company and site joined by a pipe. Company 1 and
                ' site OB01 give "1|OB01".
                dtProc = .LoadSqlRecordset(MontarConsultaDadosEntrega(empresa & "|" & String.Format("{0}", obra), False))

                If (dtProc.RecordCount > 0) Then

                    ' The recordset is narrowed in memory to rows of the given purchase order, and
                    ' the loop visits only those rows.
                    dtProc.Filter = String.Format("OrdemCompra_Proc = {0}", ordemCompra)

                    While (Not dtProc.EOF)
                        ' The processo argument is overwritten with each row's process number.
                        ' Process 15 on site OB01 gives the key "PROCESSO 15-OB01".
                        processo = MetodosGerais.Dbl(dtProc.Fields("Num_Proc").Value & "")
                        chaveProcessoEmpresa = String.Format("PROCESSO {0}-{1}", processo, obra)

                        'Cria o novo comentário no processo
                        genAnexo.InserirComentario(GerAnexo.TipoComentario.GeraAnexoEntregas, chaveProcessoEmpresa, sql.ToString, Now, quemConfNovo, empresa)
                        ' After the comment is inserted, the comment links for the same process
                        ' key and company are updated.
                        genAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chaveProcessoEmpresa, empresa, True)

                        ' Advancing inside the filtered recordset moves to the next row of the
                        ' same purchase order until EOF.
                        dtProc.MoveNext()
                    End While
                End If

            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
