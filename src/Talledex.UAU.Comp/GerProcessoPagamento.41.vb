' Checks whether an inbound fiscal note is already linked to other payment processes or to site
' cash records, and builds spreadsheet templates for payment and bank-transfer imports.
' NotaFiscalTemVinculo builds SQL text from its arguments and reads each query through UAUADODB
' recordsets loaded by a Notfisc_Proc repository. It returns a Boolean and reports details through
' the ByRef msg. The template methods write either a dictionary-driven column layout, a fixed
' header row through an OfficeOpenXml ExcelPackage, or columns taken from
' RetornarColunasIntProcPagamento, and report results in a ResultadoExecucao. The last of these
' stores its column list in the shared field _campoIntProcPagamento.
Option Strict Off
Option Explicit On

Imports System.Web.HttpUtility
Imports System.IO
Imports System.Linq
Imports System.Text
Imports System.Data.SqlTypes
Imports Talledex.UAU.DAL
Imports System.Runtime.Serialization.Formatters.Binary
Imports Talledex.UAU.Repositorio
Imports System.Data.SqlClient
Imports Talledex.UAU.Comp.Utilitarios.Excel
Imports Talledex.UAU.Repositorio.Helpers
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Interfaces.Infra
Imports MimeKit
Imports Talledex.UAU.Repositorio.Enums
Imports System.Web.UI.WebControls

Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' tipo selects the checks: 1 checks links to payment processes only, 2 checks site cash only,
    ''' and 3 runs both. form selects which existing process links are tolerated. The function
    ''' result starts as False and becomes True only when a blocking link is found, so every early
    ''' Exit Function returns False.
    ''' </summary>
    Public Function NotaFiscalTemVinculo(ByVal tipo As Byte, ByVal empresa As Integer, ByVal numNFE As Integer, ByRef msg As String,
                                         Optional ByVal numProc As Integer = 0, Optional ByVal obraProc As String = "",
                                         Optional ByVal form As Byte = 0, Optional ByVal numContrato As Integer = 0, Optional ByVal numMedicao As Integer = 0) As Boolean

        Dim sql As New StringBuilder
        Dim rsExbNota As New UAUADODB.Recordset
        Dim rsAux As UAUADODB.Recordset
        Dim rsCaixaObra As New UAUADODB.Recordset
        Dim rsDocumento As UAUADODB.Recordset
        Dim repo As New Notfisc_Proc

        Try

            ' msg is cleared first because later steps append to it with msg & ... and it is
            ' ByRef.
            msg = ""

            Dim permiteVinculo As Boolean

            ' Collects every process installment that already carries this note, with the note and
            ' issuer columns needed for the message built at the end.
            If tipo = 1 Or tipo = 3 Then
                sql.AppendLine("SELECT DISTINCT Dados_Proc.Empresa_proc, Dados_Proc.Obra_Proc, Dados_Proc.Num_Proc, ")
                sql.AppendLine("	NotasFiscaisEnt.Num_nfe, Dados_Proc.NumCot_Proc, Dados_Proc.CodMed_Proc, ")
                sql.AppendLine(" 	Dados_Proc.Contrato_Proc, Dados_Proc.CodForn_Proc, NotasFiscaisEnt.*, Pessoas.Nome_pes ")

                sql.AppendLine("FROM Notfisc_Proc WITH (NOLOCK) ")
                sql.AppendLine("INNER JOIN NotasFiscaisEnt WITH (NOLOCK) ")
                sql.AppendLine("	ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe ")
                sql.AppendLine("	AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe ")
                sql.AppendLine("INNER JOIN Pessoas WITH (NOLOCK) ")
                sql.AppendLine("	ON NotasFiscaisEnt.CodPes_nfe = Pessoas.Cod_pes ")
                sql.AppendLine("INNER JOIN Parc_Proc WITH (NOLOCK) ")
                sql.AppendLine("	ON Notfisc_Proc.Empresa_proc = Parc_Proc.Empresa_proc ")
                sql.AppendLine("	AND Notfisc_Proc.Obra_Proc = Parc_Proc.Obra_Proc ")
                sql.AppendLine("	AND Notfisc_Proc.Num_Proc = Parc_Proc.Num_Proc ")
                sql.AppendLine("	AND Notfisc_Proc.NumParc_Proc = Parc_Proc.NumParc_Proc ")
                sql.AppendLine("INNER JOIN Dados_Proc WITH (NOLOCK) ")
                sql.AppendLine("	ON Parc_Proc.Empresa_proc = Dados_Proc.Empresa_proc ")
                sql.AppendLine("	AND Parc_Proc.Obra_Proc = Dados_Proc.Obra_Proc ")
                sql.AppendLine("	AND Parc_Proc.Num_Proc = Dados_Proc.Num_Proc ")
                sql.AppendLine(String.Format("WHERE Dados_proc.Empresa_proc = {0} ", empresa))
                sql.AppendLine(String.Format("	AND NotasFiscaisEnt.Num_nfe = {0} ", numNFE))
                If tipo = 3 Then
                    ' For tipo 3 this excludes the process receiving the link by comparing a
                    ' concatenated key. For example, empresa 1, obraProc "OB01" and numProc 25
                    ' give '1-OB01-25'. Processes with TipoDoc_Proc 3 are also excluded. Single
                    ' quotes in obraProc are doubled so they stay inside the SQL literal.
                    sql.AppendLine(String.Format("AND CAST(Dados_Proc.Empresa_proc AS VARCHAR) + '-' + Dados_Proc.Obra_Proc + '-' + CAST(Dados_Proc.Num_Proc AS VARCHAR) <> '{0}-{1}-{2}' ", empresa, Replace(obraProc, "'", "''"), numProc))
                    sql.AppendLine("	AND Dados_Proc.TipoDoc_Proc <> 3")
                End If

                rsExbNota = repo.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                If Not rsExbNota.EOF Then

                    ' Any existing link blocks by default. The branches below only ever switch
                    ' this to True when a tolerated link is found.
                    permiteVinculo = False

                    ' With tipo 1 and form 0, no existing link is tolerated.
                    If tipo = 1 And form = 0 Then
                        permiteVinculo = False
                    ElseIf form = 2 Then
                        ' form 2 tolerates the link when some existing process has the same
                        ' contract and measurement as the arguments and both are nonzero. For
                        ' example, numContrato 10 and numMedicao 3 match a row with Contrato_proc
                        ' 10 and CodMed_Proc 3, but never a row where either value is 0.
                        Do While Not rsExbNota.EOF
                            If numContrato = rsExbNota.Fields("Contrato_proc").Value And numMedicao = rsExbNota.Fields("CodMed_Proc").Value And (rsExbNota.Fields("CodMed_Proc").Value <> 0 And rsExbNota.Fields("Contrato_proc").Value <> 0) Then
                                permiteVinculo = True
                                ' MoveLast followed by the MoveNext below leaves the recordset at
                                ' EOF, which ends the loop after the first match.
                                rsExbNota.MoveLast()
                            End If
                            If rsExbNota.EOF = False Then
                                rsExbNota.MoveNext()
                            End If
                        Loop
                    Else
                        sql.Clear()
                        ' Looks up the receiving process in both open processes (Dados_Proc) and
                        ' paid accounts (ContasPagas), so the comparison works whichever table
                        ' holds it. Only the current, first row of the result is compared below.
                        sql.Append(String.Format("SELECT Empresa_proc, Obra_Proc, Num_Proc, NumCot_Proc, CodMed_Proc, Contrato_proc, CodForn_Proc 
                                          FROM Dados_Proc WITH (NOLOCK) 
                                          WHERE Empresa_proc = {0}
                                              AND Obra_proc = '{1}'
                                              AND Num_proc =  {2}
                                          UNION 
                                          SELECT Empresa_pag, ObraProc_pag, NumProc_pag, NumCot_pag, CodMed_pag, Contrato_Pag, CodForn_Pag 
                                          FROM ContasPagas WITH (NOLOCK) 
                                          WHERE Empresa_pag =  {3}
                                              AND ObraProc_pag = '{4}'
                                              AND NumProc_pag =  {5} ", empresa, Replace(obraProc, "'", "''"), numProc, empresa, Replace(obraProc, "'", "''"), numProc))

                        rsAux = repo.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                        ' When the receiving process is not found, msg is set but the function
                        ' still returns False, so callers must also inspect msg.
                        If rsAux.EOF Then
                            msg = "O processo que está recebendo o vínculo não foi encontrado na base de dados. Favor verificar!"
                            Exit Function
                        Else
                            permiteVinculo = False
                            Do While Not rsExbNota.EOF
                                ' form 1 tolerates any existing link from the same supplier.
                                ' Otherwise a link is tolerated when it shares the company and a
                                ' nonzero quotation, or the company plus a nonzero contract and
                                ' measurement pair.
                                If form = 1 Then
                                    If rsExbNota.Fields("CodForn_Proc").Value = rsAux.Fields("CodForn_Proc").Value Then
                                        permiteVinculo = True
                                        rsExbNota.MoveLast()
                                    End If
                                Else
                                    If rsExbNota.Fields("Empresa_nfe").Value = rsAux.Fields("Empresa_proc").Value And rsExbNota.Fields("NumCot_Proc").Value = rsAux.Fields("NumCot_Proc").Value And rsExbNota.Fields("NumCot_Proc").Value <> 0 Then
                                        permiteVinculo = True
                                        rsExbNota.MoveLast()
                                    Else
                                        If rsExbNota.Fields("Empresa_nfe").Value = rsAux.Fields("Empresa_proc").Value And rsExbNota.Fields("CodMed_Proc").Value = rsAux.Fields("CodMed_Proc").Value And rsExbNota.Fields("Contrato_proc").Value = rsAux.Fields("Contrato_proc").Value And (rsExbNota.Fields("CodMed_Proc").Value <> 0 And rsExbNota.Fields("Contrato_proc").Value <> 0) Then
                                            permiteVinculo = True
                                            rsExbNota.MoveLast()
                                        End If
                                    End If
                                End If
                                If rsExbNota.EOF = False Then
                                    rsExbNota.MoveNext()
                                End If
                            Loop
                        End If
                    End If
                    ' Reached whenever rsExbNota had rows, so any existing link that no branch
                    ' tolerated marks the note as linked.
                    If Not permiteVinculo Then
                        NotaFiscalTemVinculo = True
                        msg = " * Já tem vínculo com outro PROCESSO." & vbCrLf
                    End If

                    ' Rewinds the recordset that the loops left at EOF, so the EOF test and field
                    ' reads in the final message use its first row.
                    rsExbNota.MoveFirst()
                Else
                    ' tipo 1 has nothing more to check when no process holds the note, so it
                    ' returns False here.
                    If tipo = 1 Then
                        Exit Function
                    End If
                End If
            End If

            If tipo = 2 Or tipo = 3 Then
                sql.Clear()
                ' Site cash entries (CaixaObra) carrying the same company and note number count as
                ' a link. No form-based tolerance applies to them.
                sql.Append(String.Format("SELECT *, Pessoas.Nome_pes 
                   FROM CaixaObra WITH (NOLOCK) 
                   INNER JOIN NotasFiscaisEnt WITH (NOLOCK) 
                      ON CaixaObra.Empresa_cx = NotasFiscaisEnt.Empresa_nfe 
                      AND CaixaObra.NumNfe_cx = NotasFiscaisEnt.Num_nfe 
                   INNER JOIN Pessoas WITH (NOLOCK) 
                      ON NotasFiscaisEnt.CodPes_nfe = Pessoas.Cod_pes
                   WHERE CaixaObra.Empresa_cx = {0} 
                      And CaixaObra.NumNfe_cx = {1} ", empresa, numNFE))

                rsCaixaObra = repo.LoadSqlRecordset(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
                If Not rsCaixaObra.EOF Then
                    NotaFiscalTemVinculo = True
                    msg = msg & " * Já tem vínculo com CAIXA DE OBRA." & vbCrLf
                Else
                    ' tipo 2 with no cash entry returns False. tipo 3 falls through to the message
                    ' step, which runs only if a process link was already found.
                    If tipo = 2 Then
                        Exit Function
                    End If
                End If
            End If

            ' The detailed description replaces the earlier msg lines rather than adding to them.
            ' Process data is used when rsExbNota has a row, and cash data otherwise.
            If NotaFiscalTemVinculo Then
                If Not rsExbNota.EOF Then
                    rsDocumento = rsExbNota
                Else
                    rsDocumento = rsCaixaObra
                End If
                ' Choose is 1-based, so Tipo_nfe is shifted by one. For example, Tipo_nfe 1 picks
                ' "1 - Municipal".
                msg = "O documento fiscal: " & rsDocumento.Fields("NumNfAux_nfe").Value & vbCrLf & " Empresa escrituração: " & rsDocumento.Fields("EmpresaEscr_nfe").Value & vbCrLf & " Contr. de NF: " & rsDocumento.Fields("Num_nfe").Value & vbCrLf & " Espécie: " &
                        rsDocumento.Fields("Especie_nfe").Value & vbCrLf & " Série: " & rsDocumento.Fields("Serie_nfe").Value & vbCrLf & " Remetente: " & rsDocumento.Fields("CodPes_nfe").Value & "  " &
                        rsDocumento.Fields("Nome_pes").Value & vbCrLf & " NF. Eletrônica: " & IIf(rsDocumento.Fields("NfEletronica_nfe").Value = True, "1 - Sim", "0 - Não") & vbCrLf & " Tipo NF: " & Choose(rsDocumento.Fields("Tipo_nfe").Value + 1, "0 - Estadual", "1 - Municipal", "2 - Mista") & vbCrLf & vbCrLf
                msg = msg & vbCrLf & "De acordo com as configurações da visão Fiscal, no Cadastro de Empresa, não é permitido vincular um documento fiscal em processos diferentes."
            End If

        Catch ex As Exception
            ' Rethrows with the original stack trace intact.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the payment-integration import template. Each dictionary key is a column header, and
    ''' its value holds the column letter, a width and a description.
    ''' </summary>
    Public Function GerarModeloLayoutIntPagamento(ByVal caminhoArquivo As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim helperExcel As New ArquivoExcel
            Dim helperNovoExcel As New UAU.Comp.Utilitarios.Excel.ArquivoExcel
            Dim dicionarioCelulas As New Dictionary(Of String, String())
            Dim nomePlanilha As String = "Planilha1"
            Dim nomeColunas As New StringBuilder
            Dim tamanhoColunas As New List(Of String)
            Dim extensao As String = Path.GetExtension(caminhoArquivo)

            With dicionarioCelulas
                .Add("NUMERO", {"A", "15", "Número do processo de pagamento a ser gerado"})
                .Add("EMPRESA", {"B", "15", "Código da empresa"})
                .Add("OBRA", {"C", "15", "Código da obra"})
                .Add("CODIGOFORNECEDOR", {"D", "15", "Código do fornecedor"})
                .Add("VENCIMENTO", {"E", "15", "Data de pagamento"})
                .Add("NOMINALCHEQUE", {"F", "15", "Nominal do processo de pagamento"})
                .Add("ITEMPROCESSO", {"G", "15", "Código do insumo que será o item do processo"})
                .Add("VALOR", {"H", "15", "Valor do item do processo de pagamento (valor do processo será o somatório dos itens)"})
                .Add("ITEMPL", {"I", "15", "Item do planejamento"})
                .Add("MESPL", {"J", "15", "Mês do planejamento"})
                .Add("PRODUTO", {"K", "15", "Código do produto"})
                .Add("CONTRATO", {"L", "15", "Código do contrato"})
                .Add("INSUMO", {"M", "15", "Código do insumo planejado que será feito vínculo"})
                .Add("SERVICO", {"N", "15", "Código do serviço planejado que será feito vínculo"})
                .Add("HISTORICOPAGAMENTO", {"O", "15", "Histórico do lançamento contábil a pagar"})
                .Add("HISTORICOCONTABIL", {"P", "15", "Histórico do lançamento contábil pago"})
                .Add("OBSERVPAGAMENTO", {"Q", "15", "Observação do processo de pagamento"})
                .Add("GERARDOCFISCAL", {"R", "15", "Permite que o UAU gere automaticamente documento fiscal de acordo com o preenchimento da espécie do documento fiscal"})
                .Add("GRUPORATEIORECIBO", {"S", "15", "Permite a geração de documento fiscal  para um determinado grupo de rateio"})
                .Add("BANCO", {"T", "15", "Número do banco cadastrado na empresa do processo de pagamento"})
                .Add("CONTA", {"U", "15", "Número da conta na empresa do processo de pagamento"})
                .Add("CONVENIO", {"V", "15", "Convênio da conta"})
                .Add("TIPOEMISSAO", {"W", "15", "Tipo de emissão do processo de pagamento"})
                .Add("ESPECIEDOC", {"X", "15", "O tipo do documento fiscal que será gerado, pode ser RE - Recibo ou OU - Outros"})
                .Add("FORMAPAGAMENTO", {"Y", "15", "Informação da forma de pagamento da parcela"})
                .Add("TIPOPAGAMENTO", {"Z", "15", "Informação do tipo de pagamento da parcela"})
                .Add("CODIGOBARRAS", {"AA", "15", "Código de barras para o pagamento"})
                .Add("DTDOCFISCAL", {"AB", "15", "Data do documento fiscal (se não informado será assumido a data de geração do processo)"})
                .Add("COMENTARIOPUBLICO", {"AC", "15", "Comentário a ser gerado e vinculado ao processo gerado"})
                .Add("CODIGOBENEFICIARIO", {"AD", "15", "Código do novo beneficiário do pagamento"})
                .Add("CATEGORIAMOVIMENTACAOFINANCEIRA", {"AE", "15", "Categoria de movimentação financeira"})
                .Add("DEPARTAMENTO", {"AF", "15", "Código do departamento"})
                .Add("REPLANEJAR_AUTOMATICAMENTE", {"AG", "15", "Indica que a importação será realizada mesmo não havendo saldo de planejamento disponível, o UAU ajustará o custo utilizado no final do processo de importação"})
                .Add("TIPOPROCESSO", {"AH", "15", "Tipo de origem do processo de pagamento (1 - Processo de pagamento ou 6 - Folha)"})
                .Add("QUANTIDADE", {"AI", "15", "Quantidade do processo (deverá ser informada somente se for apropriar o custo por quantidade)"})
            End With

            ' The extension test ignores case, so ".XLSX" also takes this path. Any other
            ' extension, including none, goes to GerarModeloExcel with the dictionary itself.
            If extensao.ToLower = ".xlsx".ToLower Then
                For Each kv In dicionarioCelulas
                    ' Produces a comma-separated header list that ends with a trailing comma, such
                    ' as "NUMERO,EMPRESA,...,QUANTIDADE,". Each column's settings are flattened to
                    ' one string such as "A, 15, Código da empresa".
                    nomeColunas.Append(kv.Key + ",")
                    tamanhoColunas.Add(String.Join(", ", kv.Value))
                Next
                resultado = helperNovoExcel.GerarModeloSemDependenciaExcel(caminhoArquivo, nomePlanilha, nomeColunas.ToString(), tamanhoColunas, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Else
                resultado = helperExcel.GerarModeloExcel(caminhoArquivo, dicionarioCelulas)
            End If

            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Writes only a header row for the bank-transfer import. Failures are reported through the
    ''' ResultadoExecucao rather than thrown.
    ''' </summary>
    Public Function GerarModeloLayoutTransferenciaBancaria(ByVal caminhoArquivo As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao

        Try

            ' Checked before building the workbook so that a file locked by another program gives
            ' a clear message instead of an error from SaveAs.
            If IsFileOpen(caminhoArquivo) Then
                resultado.Sucesso = False
                resultado.Mensagem = "O arquivo está aberto em outro processo. Feche o arquivo e tente novamente."
                Return resultado
            End If

            ' The array order fixes the column order: header index 0 goes to column 1 (A) of row
            ' 1.
            Dim colunas() As String = {
        "TIPO_EMISSAO",
        "EXTERNA", ' Sempre será considerado como externa, interna não será considerada
        "EMPRESA_DEBITO",
        "BANCO_DEBITO",
        "CONTA_DEBITO",
        "CONVENIO",
        "CAP_DEBITO",
        "HIST_LANC_CONTABIL_DEBITO",
        "OBRA_DEBITO",
        "EMPRESA_CREDITO",
        "BANCO_CREDITO",
        "CONTA_CREDITO",
        "CAP_CREDITO",
        "HIST_LANC_CONTABIL_CREDITO",
        "OBRA_CREDITO",
        "NUMERO_DOC",
        "VALOR",
        "DATA",
        "DESCRICAO",
        "TIPO_TRANSF", ' O sistema não irá validar conteúdo deste campo
        "CATEG_MOV_FIN",
        "FORMA_PGTO",
        "TIPO_PGTO",
        "CATEG_MOV_FIN_DEBITO",
        "ENVIAR_REINF",
        "NATUREZA_RENDIMENTO_EFD_REINF"
    }

            Using package As New OfficeOpenXml.ExcelPackage()

                Dim worksheet = package.Workbook.Worksheets.Add("Plan1")

                For index As Integer = 0 To colunas.Length - 1
                    worksheet.Cells(1, index + 1).Value = colunas(index)
                Next

                Dim fileInfo As New FileInfo(caminhoArquivo)
                ' SaveAs writes the package to the given path. The Using block disposes the
                ' package afterward.
                package.SaveAs(fileInfo)

            End Using

            resultado.Sucesso = True

        Catch ex As IOException
            ' Captura o erro de acesso ao arquivo (ex: arquivo aberto em outro processo)
            resultado.Sucesso = False
            ' IOException is caught before the general handler so write failures get their own
            ' message prefix.
            resultado.Mensagem = "Erro ao salvar o arquivo: " & ex.Message
        Catch ex As Exception
            ' Captura o erro geral
            resultado.Sucesso = False
            resultado.Mensagem = "Ocorreu um erro: " & ex.Message
        End Try

        Return resultado

    End Function

    ''' <summary>
    ''' A missing file returns False because there is nothing to be locked. An existing file is
    ''' opened for read-write with FileShare.None, which raises IOException when another handle
    ''' already holds it.
    ''' </summary>
    Private Function IsFileOpen(ByVal filePath As String) As Boolean
        ' Verifica se o arquivo existe
        If Not File.Exists(filePath) Then
            Return False
        End If

        Try
            ' Tenta abrir o arquivo para garantir que não está em uso
            Using stream As FileStream = File.Open(filePath, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
                stream.Close()
            End Using
            Return False ' O arquivo não está aberto em outro processo
        Catch ex As IOException
            ' Se uma IOException for capturada, o arquivo está aberto
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Builds the payment-integration template from the field list returned by
    ''' RetornarColunasIntProcPagamento instead of a fixed dictionary.
    ''' </summary>
    Public Function GerarModeloLayoutIntPagamento2(ByVal caminhoArquivo As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Dim helperNovoExcel As New UAU.Comp.Utilitarios.Excel.ArquivoExcel
        Dim dsModelo As New DataSet
        Dim dtModelo As DataTable
        Dim comentariosCabecalho As New List(Of String)

        Try
            ' Stores the list in the shared class field, so other members that read
            ' _campoIntProcPagamento see this list after the call.
            _campoIntProcPagamento = RetornarColunasIntProcPagamento()

            dtModelo = New DataTable()

            ' Columns and header comments are filled in the same loop, so comment i always belongs
            ' to column i. The table has no rows, so only the headers are written.
            For index As Integer = 0 To _campoIntProcPagamento.Count - 1
                dtModelo.Columns.Add(_campoIntProcPagamento(index).NomeNormalizado)
                comentariosCabecalho.Add(_campoIntProcPagamento(index).Comentario)
            Next

            dsModelo.Tables.Add(dtModelo)

            resultado = helperNovoExcel.DataSetToExcel(dsModelo, caminhoArquivo, Nothing, comentariosCabecalho.ToList(), True, Nothing, Nothing, Nothing, Nothing, Nothing)

            Return resultado
        Catch ex As Exception
            ' Rethrows any failure instead of returning it in the result.
            Throw
        End Try
    End Function

End Class
