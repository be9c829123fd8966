' Builds a spreadsheet template for merging customers who share a CPF/CNPJ across several person
' records, then checks the headers of a filled-in sheet and checks a date against a sale's
' received payments. GerarPlanilhaVaziaSemExcel drives the flow. ConsultarVendasDuplicadas lists
' every sale tied to a repeated document, and the two per-sale queries set aside sales where one
' document already appears twice in the same sale. The remaining rows are grouped by document, the
' highest code becomes the new code, and ConverterListaParaRecordset turns the groups into a
' disconnected recordset for the sheet writer. ValidarCamposArquivo and
' ValidarCamposNaoObrigatorios look for the headers that the orientation text lists.
Imports System.Text
Imports Talledex.UAU.BoletoRegistroOnLine
Imports Talledex.UAU.Cobranca.Services
Imports Talledex.UAU.Dal.Contracts
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.EmprestimoFolha
Imports Talledex.UAU.Infra.WcfHelpers
Imports Talledex.UAU.Pagamentos.Services
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.TeldeLin
Imports Talledex.UAU.Utilitarios.Excel
Imports UAUADODB

Partial Public Class GerVenda

#Region "Migracao vendas pormeio da planilha CPF CNPJ."

    ''' <summary>
    ''' Returns the sheet writer's result. msgCpfDupNaMesmaVenda is appended to, not reset, so any
    ''' value the caller passes in stays ahead of the sale keys this call adds.
    ''' </summary>
    Public Function GerarPlanilhaVaziaSemExcel(nomeArquivo As String, ByRef msgCpfDupNaMesmaVenda As String) As ResultadoExecucao

        Dim planilha As New Utilitarios.Excel.ArquivoExcel
        Dim pasta As String = "ImportaCpfCnpjVendasDuplicadas"

        Dim orientacaoPreenchimento As New System.Text.StringBuilder
        Dim listaCamposOrientacao As New List(Of String)
        Dim rsDados As Recordset = New RecordsetClass
        Dim retorno As ResultadoExecucao

        Dim rsDadosConversao As Recordset = New RecordsetClass

        Dim cpfCnpjDupMesmaVenda As New List(Of String)

        Try

            listaCamposOrientacao.Add("Item 'TipoPessoa' - '0' pessoa física; '1' pessoa jurídica")
            ' Comma-separated header names shown as filling guidance; the two validation methods
            ' below look for these same names in the uploaded sheet.
            orientacaoPreenchimento.Append("CpfCnpj, TipoPessoa, Nome, Código(s) antigo(s), Código novo, Chave da venda")

            rsDados = ConsultarVendasDuplicadas()

            Dim listaDadosConsulta As New List(Of DadosConsulta)

            While Not rsDados.EOF
                Dim cpfCliente As String = rsDados.Fields("cpf_pes").Value
                Dim nomeCliente As String = rsDados.Fields("nome_pes").Value
                Dim tipoPessoa As Byte = rsDados.Fields("tipo_pes").Value

                Dim empresa As String = rsDados.Fields("Empresa_cven").Value
                Dim obra As String = rsDados.Fields("Obra_Cven").Value
                Dim numeroVenda As String = rsDados.Fields("Num_CVen").Value
                Dim codigoAntigo As String = rsDados.Fields("Cliente_CVen").Value
                ' Sale key in the form empresa-obra/venda, e.g. company 1, project "A01", sale 15
                ' gives "1-A01/15". It is what appears in the duplicate message and in the
                ' ChavesVenda column.
                Dim chaveVenda As String = $"{empresa}-{obra}/{numeroVenda}"


                ' A sale where one CPF/CNPJ is already linked twice, in VendaClientes or in
                ' VendaRecClientes, is set aside. Its key goes to the message list and its rows
                ' never join the grouping.
                If Not ConsultarCpfDupVendaClientes(empresa, obra, numeroVenda).EOF Or Not ConsultarCpfDupVendaRecClientes(empresa, obra, numeroVenda).EOF Then

                    cpfCnpjDupMesmaVenda.Add($"{chaveVenda}")
                    rsDados.MoveNext()
                    Continue While
                End If

                ' Groups rows by CPF/CNPJ alone. The first row seen for a document supplies the
                ' name, type and sale fields kept for the whole group.
                Dim objSalvo As Object = listaDadosConsulta.FirstOrDefault(Function(obj) obj.CpfCliente = cpfCliente)

                If objSalvo IsNot Nothing Then

                    'Os códigos serão salvos para garantir que as determinada linha será removida.
                    If Not objSalvo.CodigosAntigos.Contains(codigoAntigo) Then
                        objSalvo.CodigosAntigos.Add(codigoAntigo)
                    End If

                    ' Unlike codes, sale keys are added without a duplicate check.
                    objSalvo.ChavesVenda.Add(chaveVenda)

                Else

                    Dim objDados As New DadosConsulta

                    objDados.CpfCliente = cpfCliente
                    objDados.NomeCliente = nomeCliente
                    objDados.TipoPessoa = tipoPessoa
                    objDados.Empresa = empresa
                    objDados.Obra = obra
                    objDados.NumVenda = numeroVenda
                    objDados.Cliente = codigoAntigo
                    objDados.ChavesVenda = New List(Of String) From {(chaveVenda)}
                    objDados.CodigosAntigos = New List(Of String) From {codigoAntigo}

                    listaDadosConsulta.Add(objDados)
                End If

                rsDados.MoveNext()
            End While

            'Se ja existe o cpf na mesma venda, então o sistema não habilita a migração/inserção do(s) registro(s).

            If cpfCnpjDupMesmaVenda IsNot Nothing And cpfCnpjDupMesmaVenda.Count > 0 Then

                ' Distinct is needed because a skipped sale adds one entry for each row the main
                ' query returned for it.
                For Each cpf In cpfCnpjDupMesmaVenda.Distinct()
                    msgCpfDupNaMesmaVenda = msgCpfDupNaMesmaVenda & cpf & ", "
                Next

                If msgCpfDupNaMesmaVenda IsNot Nothing AndAlso (Not String.IsNullOrEmpty(msgCpfDupNaMesmaVenda) And msgCpfDupNaMesmaVenda.Length > 0) Then
                    ' Drops the trailing ", " left by the loop, e.g. "1-A01/15, 2-B02/7, " becomes
                    ' "1-A01/15, 2-B02/7".
                    msgCpfDupNaMesmaVenda = msgCpfDupNaMesmaVenda.Substring(0, msgCpfDupNaMesmaVenda.Length - 2)

                End If
            End If

            'Aqui o sistema escolhera o código mais alto e esse será o novo código.

            For Each item In listaDadosConsulta

                ' Codes are compared as integers, so 30 ranks above 7 even though "7" sorts after
                ' "30" as text. A non-numeric code makes Convert.ToInt32 throw, and the Catch
                ' rethrows it.
                Dim maiorNumero As Integer = (From c In item.CodigosAntigos Select Convert.ToInt32(c)).ToList().Max()

                ' The highest code leaves the old-code list and becomes CodigoNovo. With codes
                ' "12", "7" and "30", the old codes become "12", "7" and the new code is "30".
                item.CodigosAntigos.Remove(maiorNumero.ToString())

                item.CodigoNovo = maiorNumero.ToString()
            Next

            ' A document that had only one code ends with no old codes and is dropped, since
            ' nothing remains to merge into the new code.
            listaDadosConsulta.RemoveAll(Function(d) d.CodigosAntigos.Count = 0)

            rsDadosConversao = ConverterListaParaRecordset(listaDadosConsulta)

            ' The grouped rows become the sheet data; the trailing Nothing arguments are passed to
            ' the writer as they stand.
            retorno = planilha.GerarModeloSemDependenciaExcel(nomeArquivo, pasta, orientacaoPreenchimento.ToString, listaCamposOrientacao, rsDadosConversao, Nothing, Nothing, Nothing, Nothing, Nothing)

        Catch ex As Exception
            Throw
        End Try

        Return retorno

    End Function

    ''' <summary>
    ''' Builds an in-memory ADO recordset with no connection, so fields must be appended before
    ''' Open. One row is added and saved per item. List columns are joined with commas, e.g. old
    ''' codes 12 and 7 give "12,7", and each is sized at 5000 characters.
    ''' </summary>
    Public Function ConverterListaParaRecordset(lista As List(Of DadosConsulta)) As Recordset

        Dim rsDadosConversao As Recordset = New RecordsetClass

        rsDadosConversao.Fields.Append("CpfCnpj", DataTypeEnum.adVarChar, 20)
        rsDadosConversao.Fields.Append("TipoPessoa", DataTypeEnum.adTinyInt)
        rsDadosConversao.Fields.Append("Nome", DataTypeEnum.adVarChar, 255)
        rsDadosConversao.Fields.Append("CodigosAntigos", DataTypeEnum.adVarChar, 5000) ' Alterado para VarChar
        rsDadosConversao.Fields.Append("CodigoNovo", DataTypeEnum.adVarChar, 20) ' Alterado para VarChar
        rsDadosConversao.Fields.Append("ChavesVenda", DataTypeEnum.adVarChar, 5000) ' Alterado para VarChar

        rsDadosConversao.Open()

        For Each item In lista
            rsDadosConversao.AddNew()
            rsDadosConversao.Fields("CpfCnpj").Value = item.CpfCliente
            rsDadosConversao.Fields("TipoPessoa").Value = item.TipoPessoa
            rsDadosConversao.Fields("Nome").Value = item.NomeCliente
            rsDadosConversao.Fields("CodigosAntigos").Value = String.Join(",", item.CodigosAntigos) ' Concatenar valores da lista
            rsDadosConversao.Fields("CodigoNovo").Value = item.CodigoNovo
            rsDadosConversao.Fields("ChavesVenda").Value = String.Join(",", item.ChavesVenda) ' Concatenar valores da lista
            rsDadosConversao.Update()
        Next

        ' Returns the cursor to the first row so the reader starts at the top. An empty list
        ' leaves the recordset at EOF, and then MoveFirst is skipped.
        If Not rsDadosConversao.EOF Then
            rsDadosConversao.MoveFirst()
        End If

        Return rsDadosConversao

    End Function

    ''' <summary>
    ''' Lists every sale row whose customer shares CPF/CNPJ and person type with at least one other
    ''' person record.
    ''' </summary>
    Public Function ConsultarVendasDuplicadas() As Recordset

        Dim strSQL As New StringBuilder
        Dim mobj As New Repositorio.VendaClientes
        Dim rs As New RecordsetClass

        Try

            With strSQL
                .AppendLine("SELECT TotVendas.Empresa_cven, TotVendas.Obra_CVen, TotVendas.Num_CVen, TotVendas.Cliente_CVen, PessoasRep.cpf_pes, PessoasRep.nome_pes, PessoasRep.tipo_pes ")
                .AppendLine("FROM (")
                .AppendLine("     SELECT PesVendas.Empresa_cven, PesVendas.Obra_CVen, PesVendas.Num_CVen, PesVendas.Cliente_CVen, PesVendas.cpf_pes, PesVendas.tipo_pes")
                .AppendLine("     FROM (")
                ' The UNION gathers document, type, sale and customer code from current customers,
                ' receivable customers and customer history. It also removes rows repeated across
                ' the three tables.
                .AppendLine("           SELECT Pessoas.cpf_pes, Pessoas.tipo_pes, VendaClientes.Empresa_cven, VendaClientes.Obra_CVen, VendaClientes.Num_CVen, VendaClientes.Cliente_CVen")
                .AppendLine("           FROM VendaClientes WITH(NOLOCK)")
                .AppendLine("           INNER JOIN Pessoas WITH(NOLOCK) ")
                .AppendLine("              ON Pessoas.cod_pes = VendaClientes.Cliente_CVen")
                .AppendLine("           UNION")
                .AppendLine("           SELECT Pessoas.cpf_pes, Pessoas.tipo_pes, VendaRecClientes.Empresa_vrc, VendaRecClientes.Obra_Vrc, VendaRecClientes.Num_Vrc, VendaRecClientes.Cliente_Vrc")
                .AppendLine("           FROM VendaRecClientes WITH(NOLOCK)")
                .AppendLine("           INNER JOIN Pessoas WITH(NOLOCK) ")
                .AppendLine("              ON Pessoas.cod_pes = VendaRecClientes.Cliente_Vrc")
                .AppendLine("           UNION")
                .AppendLine("           SELECT Pessoas.cpf_pes, Pessoas.tipo_pes, VendaClienteHist.Empresa_vch, VendaClienteHist.Obra_vch, VendaClienteHist.NumVend_vch, VendaClienteHist.CodPes_vch")
                .AppendLine("           FROM VendaClienteHist WITH(NOLOCK)")
                .AppendLine("           INNER JOIN Pessoas WITH(NOLOCK) ")
                .AppendLine("              ON Pessoas.cod_pes = VendaClienteHist.CodPes_vch")
                .AppendLine("          ) AS PesVendas")
                .AppendLine(") AS TotVendas")
                ' PessoasRep holds each person record whose CPF/CNPJ and type occur more than once
                ' in Pessoas. Joining on code and type keeps only sales of those people and
                ' supplies the name.
                .AppendLine("INNER JOIN (")
                .AppendLine("            SELECT Pessoas.cod_pes, pessoas.cpf_pes, Pessoas.nome_pes, Pessoas.tipo_pes")
                .AppendLine("            FROM Pessoas WITH(NOLOCK)")
                .AppendLine("            INNER JOIN (")
                .AppendLine("                        SELECT Pessoas.cpf_pes, Pessoas.tipo_pes")
                .AppendLine("                        FROM Pessoas WITH(NOLOCK)")
                .AppendLine("                        GROUP BY Pessoas.cpf_pes, Pessoas.tipo_pes ")
                .AppendLine("                        HAVING COUNT(Pessoas.cpf_pes) > 1")
                .AppendLine("                       ) CPFDup")
                .AppendLine("  ON  CPFDup.cpf_pes  = Pessoas.cpf_pes    ")
                .AppendLine("  AND CPFDup.tipo_pes = Pessoas.tipo_pes ")
                .AppendLine(") AS PessoasRep")
                .AppendLine("ON  PessoasRep.cod_pes = TotVendas.Cliente_CVen ")
                .AppendLine("AND PessoasRep.tipo_pes = TotVendas.tipo_pes   ")
                ' Ordering by document, then customer code, keeps each document's rows together.
                .AppendLine("ORDER BY PessoasRep.cpf_pes, TotVendas.Cliente_CVen")

            End With

            ' Runs through the VendaClientes repository; any failure propagates to the caller
            ' unchanged.
            rs = mobj.LoadSqlRecordset(strSQL.ToString)

        Catch ex As Exception
            Throw
        End Try

        Return rs

    End Function


    ''' <summary>
    ''' Checks the two required headers. Sucesso is True only when both exist; otherwise msg lists
    ''' each missing name followed by ";" and a line break, e.g. "TipoPessoa;" plus CRLF.
    ''' </summary>
    Public Function ValidarCamposArquivo(rsCamposExcel As Recordset, ByRef msg As String) As ResultadoExecucao

        Dim retorno As New ResultadoExecucao
        retorno.Sucesso = False
        msg = String.Empty

        Dim hasCpfCnpj As Boolean = False
        Dim hasPesTipo As Boolean = False

        Try

            ' A sheet with no rows fails here, before any header is checked, and gets its own
            ' message.
            If rsCamposExcel.EOF Then
                msg = "A planilha está vazia. Não há dados para migração."
                retorno.Sucesso = False
                Return retorno
            End If

            For Each f As Field In rsCamposExcel.Fields
                If f.Name = "CpfCnpj" Then
                    hasCpfCnpj = True
                ElseIf f.Name = "TipoPessoa" Then
                    hasPesTipo = True
                End If
            Next

            If Not hasCpfCnpj Then
                msg &= "CpfCnpj;" & vbCrLf
            End If

            If Not hasPesTipo Then
                msg &= "TipoPessoa;" & vbCrLf
            End If

            If String.IsNullOrWhiteSpace(msg) Then
                retorno.Sucesso = True
            End If

            Return retorno
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same header check for the optional columns, but with no empty-sheet test. Names must match
    ''' exactly, including accents and parentheses, as written in the orientation text.
    ''' </summary>
    Public Function ValidarCamposNaoObrigatorios(rsCamposExcel As Recordset, ByRef msg As String) As ResultadoExecucao

        Dim retorno As New ResultadoExecucao
        retorno.Sucesso = False
        msg = String.Empty

        Dim hasPesNome As Boolean = False

        Dim hasPesCodAntAllClientes As Boolean = False

        Dim hasPesCodNovo As Boolean = False

        Dim hasChaveVenda As Boolean = False

        Try

            For Each f As Field In rsCamposExcel.Fields
                If f.Name = "Nome" Then
                    hasPesNome = True
                ElseIf f.Name = "Código(s) antigo(s)" Then
                    hasPesCodAntAllClientes = True
                ElseIf f.Name = "Código novo" Then
                    hasPesCodNovo = True
                ElseIf f.Name = "Chave da venda" Then
                    hasChaveVenda = True
                End If
            Next

            If Not hasPesNome Then
                msg &= "Nome;" & vbCrLf
            End If

            If Not hasPesCodAntAllClientes Then
                msg &= "Código(s) antigo(s);" & vbCrLf
            End If

            If Not hasPesCodNovo Then
                msg &= "Código novo;" & vbCrLf
            End If

            If Not hasChaveVenda Then
                msg &= "Chave da venda;" & vbCrLf
            End If

            If String.IsNullOrWhiteSpace(msg) Then
                retorno.Sucesso = True
            End If

            Return retorno
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns one row per CPF linked more than once to the given sale in VendaClientes. An empty
    ''' result (EOF) means no document repeats in that sale.
    ''' </summary>
    Public Function ConsultarCpfDupVendaClientes(empresa As Integer, obra As String, venda As Integer) As Recordset

        Dim strSQL As New StringBuilder
        Dim mobj As New Repositorio.VendaClientes
        Dim rs As New RecordsetClass

        Try

            With strSQL
                .AppendLine("SELECT Pessoas.cpf_pes, VendaClientes.Empresa_cven, VendaClientes.Obra_CVen, VendaClientes.Num_CVen")
                .AppendLine("FROM VendaClientes WITH(NOLOCK)")
                .AppendLine("INNER JOIN Pessoas")
                .AppendLine("   ON Pessoas.cod_pes = VendaClientes.Cliente_CVen")
                ' Single quotes in the project code are doubled before it goes into the SQL
                ' literal; company and sale are numeric and interpolated directly.
                .AppendLine($"WHERE Empresa_cven = {empresa} AND Obra_CVen = '{Replace(obra, "'", "''")}' AND Num_CVen = {venda}")
                .AppendLine("GROUP BY Pessoas.cpf_pes, VendaClientes.Empresa_cven, VendaClientes.Obra_CVen, VendaClientes.Num_CVen")
                .AppendLine("HAVING COUNT(Pessoas.cpf_pes) > 1")
            End With

            rs = mobj.LoadSqlRecordset(strSQL.ToString)

        Catch ex As Exception
            Throw
        End Try

        Return rs

    End Function

    ''' <summary>
    ''' Same check as ConsultarCpfDupVendaClientes, run against VendaRecClientes.
    ''' </summary>
    Public Function ConsultarCpfDupVendaRecClientes(empresa As Integer, obra As String, venda As Integer) As Recordset

        Dim strSQL As New StringBuilder
        Dim mobj As New Repositorio.VendaRecClientes
        Dim rs As New RecordsetClass

        Try

            With strSQL
                .AppendLine("SELECT Pessoas.cpf_pes, VendaRecClientes.Empresa_vrc, VendaRecClientes.Obra_vrc, VendaRecClientes.Num_vrc")
                .AppendLine("FROM VendaRecClientes WITH(NOLOCK)")
                .AppendLine("INNER JOIN Pessoas")
                .AppendLine("   ON Pessoas.cod_pes = VendaRecClientes.Cliente_vrc")
                .AppendLine($"WHERE Empresa_vrc = {empresa} AND Obra_vrc = '{Replace(obra, "'", "''")}' AND Num_vrc = {venda}")
                .AppendLine("GROUP BY Pessoas.cpf_pes, VendaRecClientes.Empresa_vrc, VendaRecClientes.Obra_vrc, VendaRecClientes.Num_vrc")
                .AppendLine("HAVING COUNT(Pessoas.cpf_pes) > 1")
            End With

            rs = mobj.LoadSqlRecordset(strSQL.ToString)

        Catch ex As Exception
            Throw
        End Try

        Return rs

    End Function

    ''' <summary>
    ''' Returns False only when the date parses and no Recebidas row of the sale is dated after it.
    ''' An unparseable date skips the query and yields True.
    ''' </summary>
    Public Function ValidarDataManutencaoCessao(empresa As Short, obra As String, numeroVenda As Integer, dataManutencaoCessao As String) As Boolean

        Dim strSQL As New StringBuilder
        Dim mobj As New Repositorio.Recebidas
        Dim rs As New RecordsetClass
        Dim data As Date

        Try

            If (DateTime.TryParse(dataManutencaoCessao, data)) Then

                ' Any received payment of this sale dated after the given date makes the query
                ' return a row, which leads to True.
                strSQL.AppendLine($"Select 1 from Recebidas where Empresa_rec = {empresa} and Obra_Rec = '{Replace(obra, "'", "''")}' and NumVend_Rec = {numeroVenda} and Data_Rec > {FormatarDataBD(data, False)} ")

                rs = mobj.LoadSqlRecordset(strSQL.ToString)

                'Se a data for maior retorna true
                If rs.EOF Then
                    Return False 'Inválido
                End If

            End If

            Return True 'Retorna True as datas sao diferentes
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
