' Handles two sale-related jobs: sending the receipt-reversal webhook for a sale, and a
' spreadsheet-driven migration of sales tied to duplicated CPF/CNPJ records. The webhook path
' checks that the event is registered, queries the reversed receipt, converts it to a DataTable
' and hands it to the webhook client on a background task. The migration path loads the
' spreadsheet, normalizes each row's document number, looks up the sales of the duplicated people
' with ConsultarVendasDuplicadasPorCpfCnpj and passes them to MontaUpdatesVendas, writing one
' report line per row. The report lines are then sorted and returned as the result's message.
Imports System
Imports Talledex.UAU.Comp.CommandBuilderModel
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Dal.Contracts.Cobrancas
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Injector.Clientes
Imports Talledex.UAU.Interfaces.Infra.Parametros
Imports Talledex.UAU.Interfaces.Infra.Webhook
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Utils.Excel
Imports System.data
Imports System.Runtime.InteropServices.Marshal
Imports System.ServiceModel
Imports System.Text
Imports System.Web.UI.WebControls
Imports System.Windows.Forms
Imports System.Windows.Forms.DataFormats
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports UAU.Interfaces.Infra
Imports UAUADODB

Partial Public Class GerVenda

    ''' <summary>
    ''' Any failure in the lookup or setup is caught and ignored so the caller carries on, and the
    ''' send itself runs on a separate task, so the caller never waits for it.
    ''' </summary>
    Public Sub DispararWebhookEstornoRecebimento(empresa As Integer, obra As String, numVenda As Integer, numReceb As Integer)
        Try
            Dim webhookServiceCore As IWebhookServicesClientCore
            Dim rsWebhook As New Recordset
            Dim webhookUAU As IWebhookUAU = FabricaServicos.CriarInstanciaObjeto(Of IWebhookUAU)()
            Dim eventoWebhook As List(Of DTOWebhookEvento) = webhookUAU.ConsultarWebhookPorNomeEvento(Of DTOWebhookEvento)("estornoreceb_venda")
            ' Only a Nothing result stops here; an empty list still goes on to the receipt query.
            If eventoWebhook Is Nothing Then Exit Sub

            rsWebhook = ConsultarEstornoRecebimentoWebHook(empresa, obra, numVenda, numReceb)

            ' With no reversed receipt rows, no webhook client is created and nothing is sent.
            If rsWebhook.RecordCount > 0 Then
                webhookServiceCore = FabricaServicos.CriarInstanciaObjeto(Of IWebhookServicesClientCore)()
                ' The recordset is turned into a DataTable before the task starts, so the
                ' background send is given the table rather than the recordset.
                Dim dtRecebimentoOriginal As DataTable = RetornaDataTable(rsWebhook, "recebePgtoDivEstorno")
                ' The task is started and not awaited, so exceptions raised inside the send are
                ' not seen by the surrounding Catch.
                Task.Factory.StartNew(Sub() webhookServiceCore.EnviarEstornoRecebimentoVendaAsync(dtRecebimentoOriginal))
            End If
        Catch ex As Exception
            ' evita que a rotina principal caia se o webhook falhar

        End Try
    End Sub

    ''' <summary>
    ''' Sucesso is set True at the end whenever the whole file was walked, even if single rows
    ''' failed, so callers must read the message for each row's outcome. If required columns are
    ''' missing, it returns early with only a column warning.
    ''' </summary>
    Public Function LerCpfCnpjVendasDuplicadas(path As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim gerPlanejamento As New GerPlanejamento
        Dim rsArquivo As Recordset
        Dim sbMsgErro As New Text.StringBuilder
        Dim campos As String = ""
        Dim listaMsgErro As New List(Of String)

        Try
            rsArquivo = gerPlanejamento.CarregarRsExcelSemDriverEx(path, "", "*", "", 1, "", 0, False, False)

            ' campos is handed to the validation and read again below to tell which required
            ' column was missing.
            Dim resultadoValidacaoCampos = ValidarCamposArquivo(rsArquivo, campos)

            If resultadoValidacaoCampos.Sucesso Then
                If rsArquivo.RecordCount > 0 Then

                    rsArquivo.MoveFirst()

                    ' Every branch that skips a row calls MoveNext before Continue Do; without it
                    ' the loop would keep reading the same row.
                    Do While Not rsArquivo.EOF
                        Dim cpfCnpj As String
                        Dim tipoPessoa As String = rsArquivo.Fields("TipoPessoa").Value.ToString.Trim

                        If tipoPessoa.Trim = "" Then
                            sbMsgErro.AppendLine($"coluna TipoPessoa não preenchido na planilha para o CPF/CNPJ {If(rsArquivo.Fields("CpfCnpj").Value.ToString.Trim, "")}!")
                            rsArquivo.MoveNext()
                            Continue Do
                        End If

                        ' Only 0 and 1 are accepted; any other value is reported and the row is
                        ' skipped.
                        If (Dbl(rsArquivo.Fields("TipoPessoa").Value.ToString.Trim) < 0 OrElse Dbl(rsArquivo.Fields("TipoPessoa").Value.ToString.Trim) > 1) Then
                            sbMsgErro.AppendLine($"A coluna [TipoPessoa] só pode ser preenchida com 0 ou 1 na planilha, para o [CpfCnpj] {If(rsArquivo.Fields("CpfCnpj").Value.ToString.Trim, "")}!")
                            rsArquivo.MoveNext()
                            Continue Do
                        End If

                        ' The padding width follows the person type: 0 cuts it to 11 zeros, the
                        ' CPF length, while 1 keeps 14, the CNPJ length.
                        Dim zeros As String = New String("0"c, 14)

                        If tipoPessoa.Trim = "0" Then
                            zeros = zeros.Substring(1, 11)
                        End If

                        Dim valorCpfCnpj As String = rsArquivo.Fields("CpfCnpj").Value.ToString.Trim

                        Dim contemLetra As Boolean = False

                        ' Any non-digit, such as the dots and dash of a formatted number, makes
                        ' the value be used as typed, only uppercased and without padding.
                        For Each c As Char In valorCpfCnpj
                            If Not Char.IsDigit(c) Then
                                contemLetra = True
                                Exit For
                            End If
                        Next

                        If contemLetra Then
                            cpfCnpj = valorCpfCnpj.ToUpper
                        Else
                            ' Left-pads with zeros, then keeps the rightmost width characters. For
                            ' type 0 and the digits 1234567890, the joined text is 21 characters
                            ' and its last 11 are 01234567890; digits longer than the width lose
                            ' their leading ones.
                            cpfCnpj = String.Concat(zeros, CStr(Dbl(valorCpfCnpj)))
                            cpfCnpj = cpfCnpj.Substring(Len(cpfCnpj) - Len(zeros))
                        End If

                        Dim nome As String = String.Empty
                        Dim codigosAntigos As String = String.Empty
                        Dim codigoNovo As String = String.Empty
                        Dim chaveVenda As String = String.Empty

                        ' The optional columns are read only when this validation passes;
                        ' otherwise the locals stay empty.
                        Dim ResultadoValidacaoCamposNaoObrigatorios = ValidarCamposNaoObrigatorios(rsArquivo, campos)

                        If ResultadoValidacaoCamposNaoObrigatorios.Sucesso Then
                            nome = rsArquivo.Fields("Nome").Value
                            codigosAntigos = rsArquivo.Fields("Código(s) antigo(s)").Value
                            codigoNovo = rsArquivo.Fields("Código novo").Value
                            chaveVenda = rsArquivo.Fields("Chave da venda").Value
                        End If

                        If Not String.IsNullOrEmpty(cpfCnpj) AndAlso Not String.IsNullOrEmpty(tipoPessoa) Then

                            ' A message from ValidarPlanilha rejects the row: it is logged,
                            ' cleared so it does not show up in this row's report line, and the
                            ' row is skipped.
                            resultado = ValidarPlanilha(rsArquivo)
                            If resultado.Mensagem <> "" Then
                                sbMsgErro.AppendLine(resultado.Mensagem)
                                resultado.LimparMensagem()
                                rsArquivo.MoveNext()
                                Continue Do
                            Else
                                Dim listaVendasAntigas = ConsultarVendasDuplicadasPorCpfCnpj(cpfCnpj, tipoPessoa)

                                If listaVendasAntigas IsNot Nothing AndAlso listaVendasAntigas.Count > 0 Then
                                    resultado = MontaUpdatesVendas(listaVendasAntigas, False)
                                Else
                                    sbMsgErro.AppendLine($"CPF/CNPJ: {cpfCnpj}. Atenção: não encontrado vendas duplicadas neste CPF/CNPJ, para efetuar migração.")
                                End If
                            End If
                        Else
                            ' AbsolutePosition is the recordset's row position, reported as the
                            ' line number.
                            sbMsgErro.AppendLine($"Atenção: O registro na linha {rsArquivo.AbsolutePosition} não foi corrigido, pois está com o {IIf(String.IsNullOrEmpty(cpfCnpj), "CPF/CNPJ", "TipoPessoa")} vazio!")
                        End If

                        ' resultado holds whatever was assigned last: MontaUpdatesVendas when
                        ' duplicates were found, ValidarPlanilha's result when none were, or the
                        ' previous row's result when the key check failed.
                        If resultado.Sucesso Then
                            sbMsgErro.AppendLine($"CPF/CNPJ: {cpfCnpj}. Sucesso: Migrações realizadas com sucesso!")
                        Else
                            sbMsgErro.AppendLine(resultado.Mensagem)
                        End If

                        rsArquivo.MoveNext()

                    Loop
                End If
            Else
                Dim mensagemValidacao = ""
                resultado.LimparMensagem()

                ' The message names each required column found in campos, one line per column.
                If campos.Contains("CpfCnpj") Then
                    mensagemValidacao = "Atenção: A coluna 'CpfCnpj' não existe na planilha, verifique!" & vbNewLine
                End If
                If campos.Contains("TipoPessoa") Then
                    mensagemValidacao &= "Atenção: A coluna 'TipoPessoa' não existe na planilha, verifique!"
                End If
                resultado.Mensagem = mensagemValidacao
                Return resultado
            End If

            If sbMsgErro.Length > 0 Then
                ' Splitting on NewLine with empty entries removed turns the collected text into
                ' one entry per line; a multi-line message from a called method also becomes
                ' several entries that are sorted separately.
                listaMsgErro.AddRange(sbMsgErro.ToString().Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries))
            End If

            ' Each key puts lines without the word before lines with it, because False
            ' compares below True. The first key sets the main grouping, so "Sucesso" lines end
            ' up at the bottom of the report.
            listaMsgErro = listaMsgErro.OrderBy(Function(x) x.Contains("Sucesso")).ThenBy(Function(x) x.Contains("Atenção")).ThenBy(Function(x) x.Contains("Erro")).ToList()

            sbMsgErro.Clear()

            For Each msg In listaMsgErro
                sbMsgErro.AppendLine(msg)
            Next

            resultado.Sucesso = True
            resultado.LimparMensagem()
            resultado.Mensagem = sbMsgErro.ToString

            Return resultado
        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = ex.Message
            ' Throw rethrows with the original stack trace, so the caller gets the exception
            ' rather than this result.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns every sale linked to a person whose CPF/CNPJ and type pair occurs on more than one
    ''' Pessoas record, limited to the given number and type. The list is empty, not Nothing, when
    ''' there are none.
    ''' </summary>
    Public Function ConsultarVendasDuplicadasPorCpfCnpj(cpfCnpj As String, tipoPessoa As String) As List(Of DadosConsulta)
        Dim sbImportExcel As New Text.StringBuilder
        Dim repVendaClientes As New VendaClientes
        Dim rsVendaClientes As New Recordset
        Dim listaVendasAntigas As New List(Of DadosConsulta)

        Try
            ' Sales are linked to people through three tables, current, receivable and history
            ' clients, merged with UNION, which drops repeated rows; the first SELECT's column
            ' names name the merged columns. PessoasRep keeps only persons whose number and type
            ' pair occurs more than once. NOLOCK reads without waiting for locks, so uncommitted
            ' rows can appear. The number is quoted with single quotes doubled, and the type
            ' passes through CLng(Val(...)), so only a number reaches the SQL and a non-numeric
            ' type becomes 0.
            sbImportExcel.AppendLine($"
SELECT TotVendas.Empresa_cven, TotVendas.Obra_CVen, TotVendas.Num_CVen, TotVendas.Cliente_CVen, PessoasRep.cpf_pes, PessoasRep.tipo_pes
FROM (
      SELECT PesVendas.Empresa_cven, PesVendas.Obra_CVen, PesVendas.Num_CVen, PesVendas.Cliente_CVen, PesVendas.cpf_pes, PesVendas.tipo_pes
      FROM (
        SELECT Pessoas.cpf_pes, Pessoas.tipo_pes, VendaClientes.Empresa_cven, VendaClientes.Obra_CVen, VendaClientes.Num_CVen, VendaClientes.Cliente_CVen
        FROM VendaClientes WITH(NOLOCK)
        INNER JOIN Pessoas WITH(NOLOCK) 
           ON Pessoas.cod_pes = VendaClientes.Cliente_CVen
        UNION
        SELECT Pessoas.cpf_pes, Pessoas.tipo_pes, VendaRecClientes.Empresa_vrc, VendaRecClientes.Obra_Vrc, VendaRecClientes.Num_Vrc, VendaRecClientes.Cliente_Vrc
        FROM VendaRecClientes WITH(NOLOCK)
        INNER JOIN Pessoas WITH(NOLOCK) 
           ON Pessoas.cod_pes = VendaRecClientes.Cliente_Vrc
        UNION
        SELECT Pessoas.cpf_pes, Pessoas.tipo_pes, VendaClienteHist.Empresa_vch, VendaClienteHist.Obra_vch, VendaClienteHist.NumVend_vch, VendaClienteHist.CodPes_vch
        FROM VendaClienteHist WITH(NOLOCK)
        INNER JOIN Pessoas WITH(NOLOCK) 
           ON Pessoas.cod_pes = VendaClienteHist.CodPes_vch
       ) AS PesVendas
     ) AS TotVendas
INNER JOIN (
            SELECT Pessoas.cod_pes, pessoas.cpf_pes, Pessoas.tipo_pes
            FROM Pessoas WITH(NOLOCK)
            INNER JOIN (
                        SELECT Pessoas.cpf_pes, Pessoas.tipo_pes
                        FROM Pessoas WITH(NOLOCK)
                        GROUP BY Pessoas.cpf_pes, Pessoas.tipo_pes 
                        HAVING COUNT(Pessoas.cpf_pes) > 1
                       ) CPFDup
              ON  CPFDup.cpf_pes  = Pessoas.cpf_pes
              AND CPFDup.tipo_pes = Pessoas.tipo_pes
           ) AS PessoasRep
   ON  PessoasRep.cod_pes  = TotVendas.Cliente_CVen
   AND PessoasRep.tipo_pes = TotVendas.tipo_pes
WHERE  TotVendas.cpf_pes  = '{If(cpfCnpj, "").Replace("'", "''")}'
   AND TotVendas.tipo_pes =  {CLng(Val(tipoPessoa))}
ORDER BY PessoasRep.cpf_pes, TotVendas.Cliente_CVen;")

            rsVendaClientes = repVendaClientes.LoadSqlRecordset(sbImportExcel.ToString(), Nothing, CommandTypeEnum.adCmdText)

            If Not rsVendaClientes.EOF Then
                Do While Not rsVendaClientes.EOF

                    ' Each row becomes one DadosConsulta, kept in the query's order of document
                    ' number, then client.
                    Dim infosVenda As New DadosConsulta
                    infosVenda.Empresa = rsVendaClientes.Fields("Empresa_cven").Value
                    infosVenda.Obra = rsVendaClientes.Fields("Obra_CVen").Value
                    infosVenda.NumVenda = rsVendaClientes.Fields("Num_CVen").Value
                    infosVenda.Cliente = rsVendaClientes.Fields("Cliente_CVen").Value
                    infosVenda.CpfCliente = rsVendaClientes.Fields("cpf_pes").Value
                    infosVenda.TipoPessoa = rsVendaClientes.Fields("tipo_pes").Value

                    listaVendasAntigas.Add(infosVenda)

                    rsVendaClientes.MoveNext()

                Loop
            End If

            Return listaVendasAntigas

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
