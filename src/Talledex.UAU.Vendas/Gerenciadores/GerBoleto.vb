Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Schema
Imports System.Data.SqlClient
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Boleto
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports UAUADODB
Imports RecebAuto = Talledex.UAU.Repositorio.RecebAuto
Imports RecebAutoConfirmado = Talledex.UAU.Repositorio.RecebAutoConfirmado
Imports Pessoas = Talledex.UAU.Repositorio.Pessoas

Namespace Gerenciadores

    <ComClass()>
    Partial Public Class GerBoleto

#Region "Contexto do COM"

        ''' <summary>
        ''' Messages pile up across calls on the same instance. Nothing shown here clears the list.
        ''' </summary>
        Private _inconsistencias As New List(Of String)


        Sub New()

        End Sub

#End Region
        Private AbrirTransacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        ''' <summary>
        ''' Porporiedade do gerenciador que será retornada com todas inconsistencias encontradas durante
        ''' o processamento de boletos
        ''' </summary>
        ''' <returns></returns>
        Public ReadOnly Property Inconsistencias As List(Of String)
            Get
                Return _inconsistencias
            End Get

        End Property

        ''' <summary>
        ''' Método que ira serializar um objeto do tipo boleto em XML 
        ''' </summary>
        ''' <param name="Boleto"></param>
        ''' <returns></returns>
        Public Function SerializarBoletoEmXml(ByVal Boleto As UAU.Vendas.ObjetosDeNegocio.Boleto.Boleto) As XmlDocument
            Dim xmlDocument As New XmlDocument()
            Dim xmlSerializador As New XMLSerializador

            Try
                Dim xmlDados As New MemoryStream(xmlSerializador.Serializar(Boleto, System.Text.Encoding.UTF8, True).ToArray)
                ' This must be set before Load, or whitespace nodes from the serialized text are
                ' dropped.
                xmlDocument.PreserveWhitespace = True
                xmlDocument.Load(xmlDados)

                Return xmlDocument
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Metodo que alterara os dados do cliente (CodigoCliente, NomeCliente e CNPJ) caso já exista o codigo na
        ''' tabela pessoas
        ''' </summary>
        ''' <param name="boleto"></param>
        Public Sub AlteraDadosClienteBoleto(ByRef boleto As Boleto)
            Dim Pessoas As New Pessoas
            Dim GerPessoas As New GerPessoas
            Try
                Pessoas = GerPessoas.BuscarPessoaDaVenda(boleto.CpfCnpjCliente, boleto.CodigoCliente)
                ' The customer is looked up by CPF/CNPJ and code. If none is found, the code is
                ' cleared, so the slip keeps no customer code that is missing from the people
                ' table.
                If (Pessoas Is Nothing) Then
                    boleto.CodigoCliente = Nothing
                Else
                    boleto.CodigoCliente = Pessoas.Cod_pes
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Metodo que valida o nó xml com base no xsd do boleto
        ''' </summary>
        ''' <param name="xmlBoletos"></param>
        ''' <returns></returns>
        Public Function ValitarEstuturaXMLdoBoleto(ByVal xmlBoletos As XmlDocument) As String
            Dim strRetorno As String = String.Empty
            Try
                ' The schema text comes from the VendaResource.Boleto resource.
                strRetorno = ValideXmlComXsd(xmlBoletos, {My.Resources.VendaResource.Boleto})
                Return strRetorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Metodo que ira deserializar um documento de boleto XML
        ''' </summary>
        ''' <param name="xmlBoleto"></param>
        ''' <returns></returns>
        Public Function DeserializarXml(ByVal xmlBoleto As XmlDocument) As Boleto
            Dim xmlSerializador As New XMLSerializador
            Dim Boleto As New Boleto
            Dim erro As Exception = Nothing
            Try
                xmlSerializador.Deserializar(xmlBoleto.OuterXml, Boleto, erro)
                If erro IsNot Nothing Then
                    ' The serializer reports failure through the out parameter rather than
                    ' throwing, so it is raised here with the original error as the inner
                    ' exception.
                    Throw New Exception("Erro na deserialização do XML do boleto", erro)
                End If
                Return Boleto
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>Método que validar o conteudo do XML Passando o XSD
        ''' </summary>
        ''' <param name="xmlBoleto">documento XML </param>
        ''' <param name="arquivoXSD">Nome do arquivo XSD para validação</param>
        ''' <returns> STRING : DESCRIÇÃO do erro encontrado</returns>
        Public Function ValideXmlComXsd(ByVal xmlBoleto As XmlDocument, ByVal arquivoXSD() As String) As String
            Dim xmlValidador As New XMLValidador
            Dim erros As New StringBuilder

            Try
                xmlValidador.ValidarXML(xmlBoleto.OuterXml, arquivoXSD, {String.Empty})
                For Each erro As String In xmlValidador.Erros
                    erros.AppendLine(erro)
                    ' A blank line separates messages. An empty return means the schema reported
                    ' no errors.
                    erros.AppendLine()
                Next

                Return erros.ToString
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>Método que ira identificar boletos duplicados na lista de boletos a serem importados
        ''' </summary>
        ''' <param name="listaDeBoletos"> Lista de objetos de negócio boleto que poderão conter duplicidade </param>
        ''' <returns> Lista de Strings Descrevendo quais boletos estão duplicados </returns>
        Public Function ExisteBoletosDuplicado(ByVal listaDeBoletos As List(Of Boleto)) As List(Of String)
            Dim boletosDuplicados As New List(Of String)
            Try
                'Verificando quantidade de itens, caso a quantidade seja 1 não existe a chance de ter boleto duplicado
                If (listaDeBoletos.Count.Equals(1)) Then
                    Return boletosDuplicados
                End If

                ' The result is held as Object, so Banco, SeuNumero and quantidade are resolved by
                ' late binding in the loop below. Renaming them here breaks the message at run
                ' time, not at compile time. For example, three slips with the same bank and
                ' number give one entry with quantidade 3.
                Dim dadosBoletoMensagemErro As Object = (From boletoDuplicado In listaDeBoletos
                                                         Group boletoDuplicado By boletoDuplicado.SeuNumero,
                                                         boletoDuplicado.Banco Into quantidade = Count()
                                                         Where quantidade > 1).ToList

                For indice As Integer = 0 To dadosBoletoMensagemErro.Count - 1
                    boletosDuplicados.Add("    - [" & dadosBoletoMensagemErro(indice).Banco & "]-[" & dadosBoletoMensagemErro(indice).SeuNumero & "]. O boleto chave [Banco]-[SeuNumero], possui " & dadosBoletoMensagemErro(indice).quantidade & " registros idênticos.".ToString)
                Next

                Return boletosDuplicados
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Método que será executado afim de validar se existe vínculo entre as parcelas existentes nos boletos, com as parcelas 
        ''' a receber provenientes das vendas.
        ''' </summary>
        ''' <param name="vendas">listas de vendas a serem importadas</param>
        ''' <param name="boletos">listas de boletos a serem importados</param>
        ''' <returns></returns>
        Public Function ValideBoletosDasVendas(ByVal vendas As List(Of Venda), ByVal boletos As List(Of Boleto)) As Boolean
            Dim ChavesParcelasAReceberDaVenda As New List(Of DTOChaveParcela)
            Dim boletosValidos As Boolean = True
            Try
                ' The sales check comes first, so with no sales the result is False even when
                ' there are no slips. With sales but no slips, the result is True.
                If (vendas.Count <= 0) Then
                    Return False
                End If

                If (boletos.Count <= 0) Then
                    Return True
                End If

                'Carregando as parcelas a receber das vendas, em um objeto DTO, para uma lista unica
                For Each venda As Venda In vendas
                    ChavesParcelasAReceberDaVenda.AddRange(PreencherParcelasAReceberDasVenda(venda.Empresa, venda.Obra, venda.Numero, venda.Parcelas))
                Next

                'Verificando se as parcelas constantes no boleto, estão de acordo com as parcelas das vendas
                boletosValidos = ValideBoletosComParcelasAReceberDasVendas(boletos, ChavesParcelasAReceberDaVenda)

                Return boletosValidos
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Every slip is checked, not just up to the first failure, so all unlinked instalments are
        ''' reported. It returns False if any slip has at least one.
        ''' </summary>
        Public Function ValideBoletosComParcelasAReceberDasVendas(ByVal boletos As List(Of Boleto), ByVal parcelasAReceberDasVendas As List(Of DTOChaveParcela)) As Boolean
            Dim boletosValidos As Boolean = True
            Dim parcelasSemVinculoComParcelasAReceberDoBoleto As New List(Of DTOChaveParcela)

            For Each boleto As Boleto In boletos

                'Iremos instanciar um objeto DTOChaveParcela para cada parcela do boleto, para validar se existe paralela a receber da venda
                parcelasSemVinculoComParcelasAReceberDoBoleto = ParcelasDeBoletosQueNaoExistemNasVendas(boleto.Empresa,
                                                                                                       boleto.ParcelasBoleto,
                                                                                                       parcelasAReceberDasVendas)

                If parcelasSemVinculoComParcelasAReceberDoBoleto.Count > 0 Then
                    boletosValidos = False
                    ' One header line per failing slip, followed by one line per unlinked
                    ' instalment.
                    Me._inconsistencias.Add("- [" & boleto.Banco & "]-[" & boleto.SeuNumero & "]. No boleto [Banco]-[SeuNumero] existem parcelas sem vínculos" &
                                                     " com as parcelas a receber das vendas no arquivo de importação.")
                    For Each parcela As DTOChaveParcela In parcelasSemVinculoComParcelasAReceberDoBoleto
                        Me._inconsistencias.Add("- [" & parcela.Empresa & "]-[" & parcela.Obra & "]-[" & parcela.Venda & "]-[" & parcela.NumeroParcela & "]" &
                                                "-[" & parcela.NumeroParcelaGeral & "]-[" & parcela.TipoParcela & "]. Parcela do boleto [Empresa]-[Obra]-[NumeroDaVenda]-[NumeroDaParcela]" &
                                                "-[NumeroDaParcelaGeral]-[TipoDaParcela] sem vínculo.")
                    Next
                End If
            Next

            Return boletosValidos

        End Function

        ''' <summary>
        ''' Função que irá preencher o objeto do tipo DTOChaveParcela para retorna uma lista de objetos contendo as informações
        ''' das parcelas a receber da venda
        ''' </summary>
        ''' <param name="parcelas">Parâmetro que irá conter todas as parcelas de uma venda</param>
        ''' <returns></returns>
        Public Function PreencherParcelasAReceberDasVenda(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal parcelas As List(Of Parcela)) As List(Of DTOChaveParcela)
            Dim listaParcelasAReceberDaVenda As New List(Of DTOChaveParcela)

            'Instanciando uma list de New object com as parcelas não recebidas da venda
            Dim NumeroDasParcelasAReceberDaVenda = (From parcela In parcelas
                                                    Where parcela.ParcelaRecebida = SimNao.Nao
                                                    Select New With {
                                                                        .NumeroParcela = parcela.NumeroParcela,
                                                                        .NumeroParcelaGeral = parcela.NumeroParcelaGeral,
                                                                        .TipoParcela = parcela.TipoParcela
                                                                    }).ToList

            'Instanciando um objeto DTO e populando para cada parcela que não recebidas, afim de gerar uma lista de objetos
            For Each parcela As Object In NumeroDasParcelasAReceberDaVenda
                Dim ParcelaDaVenda As New DTOChaveParcela
                ParcelaDaVenda.Empresa = empresa
                ParcelaDaVenda.Obra = obra
                ParcelaDaVenda.Venda = venda
                ParcelaDaVenda.NumeroParcela = parcela.NumeroParcela
                ParcelaDaVenda.NumeroParcelaGeral = parcela.NumeroParcelaGeral
                ParcelaDaVenda.TipoParcela = parcela.TipoParcela
                listaParcelasAReceberDaVenda.Add(ParcelaDaVenda)
            Next

            Return listaParcelasAReceberDaVenda
        End Function

        ''' <summary>
        ''' Função que irá comparar se as parcelas existentes no boleto estão ou não de acordo com as parcelas a receber das vendas
        ''' </summary>
        ''' <param name="empresa"></param>
        ''' <param name="parcelasBoleto">Lista de parcelas do boleto</param>
        ''' <param name="parcelasVenda">lista de parcelas da venda</param>
        ''' <returns></returns>
        Private Function ParcelasDeBoletosQueNaoExistemNasVendas(empresa As Integer, parcelasBoleto As List(Of ParcelaBoleto), parcelasVenda As List(Of DTOChaveParcela)) As List(Of DTOChaveParcela)
            Dim retorno As New List(Of DTOChaveParcela)
            Dim parcelaValidada As DTOChaveParcela

            For Each parcelaNoBoleto As ParcelaBoleto In parcelasBoleto
                parcelaValidada = New DTOChaveParcela()
                parcelaValidada.Empresa = empresa
                parcelaValidada.Obra = parcelaNoBoleto.Obra
                parcelaValidada.Venda = parcelaNoBoleto.NumeroDaVenda
                parcelaValidada.NumeroParcela = parcelaNoBoleto.NumeroDaParcela
                parcelaValidada.NumeroParcelaGeral = parcelaNoBoleto.NumeroDaParcelaGeral
                parcelaValidada.TipoParcela = parcelaNoBoleto.TipoDaParcela
                ' Contains relies on DTOChaveParcela's own equality, so a slip instalment counts
                ' as matched only as far as that type's Equals compares these six fields. Company
                ' comes from the slip here and from the sale on the other side.
                If (Not parcelasVenda.Contains(parcelaValidada)) Then
                    retorno.Add(parcelaValidada)
                End If
            Next

            Return retorno
        End Function

        ''' <summary>
        ''' Método que verificará se as chaves do(s) boleto(s) estão livres para realizar o Upload
        ''' </summary>
        ''' <param name="boletos"> Parâmetro que irá conter os boletos para verificar se já existem parcelas atreladas como RecebAuto e RecebAutoConfirmado</param>
        ''' <returns></returns>
        Public Function ChavesDosBoletoEstaoLivres(ByVal boletos As List(Of Boleto)) As List(Of String)
            Dim retorno As New List(Of String)
            Dim recebAuto As New RecebAuto
            Dim boleto As New Repositorio.Boleto
            Dim recebAutoConfirmado As New RecebAutoConfirmado
            Dim query As New StringBuilder
            Dim rs As New UAUrecordset
            Dim vlrBancoeSeuNumero As String = String.Empty
            Try
                ' An empty list returns before the query is built, so an empty key list never
                ' reaches the database.
                If boletos.Count = 0 Then
                    Return retorno
                End If

                'Preenchendo a variável com todos os bancos e seus números, para validar o conteúdo nas views.
                For Each itemBoleto As Boleto In boletos
                    ' Builds "Banco|SeuNumero," for each slip, with a trailing comma. For example,
                    ' bank 1 number 100 and bank 2 number 200 give "1|100,2|200,". The list is
                    ' passed to fn_ListBancoSeuNumero with ',' as the separator.
                    vlrBancoeSeuNumero += $"{itemBoleto.Banco}" & "|" & $"{itemBoleto.SeuNumero}" & ","
                Next

                '''Comparação de Chaves Boleto x RecebAuto
                boleto.Query.AddResultColumn("Banco_Bol")
                boleto.Query.AddResultColumn("SeuNum_Bol")

                '''Comparação de chaves RecebAuto x Boleto
                recebAuto.Query.AddResultColumn("Banco_Rea")
                recebAuto.Query.AddResultColumn("SeuNum_Rea")
                ' UNION already removes duplicate rows. Distinct only trims each part before the
                ' union.
                recebAuto.Query.Distinct = True

                '''Comparação de Chaves RecebAutoConfirmado X Boleto
                recebAutoConfirmado.Query.AddResultColumn("Banco_Rea")
                recebAutoConfirmado.Query.AddResultColumn("SeuNum_Rea")
                recebAutoConfirmado.Query.Distinct = True

                ' UNION matches columns by position and takes the names of the first SELECT, so
                ' each of the three queries must list bank before number. Rows from RecebAuto and
                ' RecebAutoConfirmado come back under Banco_Bol and SeuNum_Bol.
                query.AppendFormat($" SELECT DISTINCT Boletos.Banco_Bol, Boletos.SeuNum_Bol " &
                                   " FROM (" &
                                   "       {0} " &
                                   "       UNION " &
                                   "       {1} " &
                                   "       UNION " &
                                   "       {2} " &
                                   "      ) As Boletos " &
                                   " INNER JOIN fn_ListBancoSeuNumero('{3}', ',') AS BancoSeuNum" &
                                   "    ON  Boletos.Banco_Bol  = BancoSeuNum.Banco" &
                                   "    AND Boletos.SeuNum_Bol = BancoSeuNum.SeuNumero",
                                   boleto.Query.GenerateSQL("AND"),
                                   recebAuto.Query.GenerateSQL("AND"),
                                   recebAutoConfirmado.Query.GenerateSQL("AND"),
                                   vlrBancoeSeuNumero.Replace("'", "''"))

                ' Each returned row is an imported key that already exists in Boleto, RecebAuto or
                ' RecebAutoConfirmado.
                rs = boleto.LoadSqlRecordset(query.ToString)

                Do While Not rs.EOF
                    retorno.Add($"    - [{rs.Fields("Banco_Bol").Value}]-[{rs.Fields("SeuNum_Bol").Value}]. [Banco]-[Seu número] já está cadastrado no UAU e não pode se repetir.")
                    rs.MoveNext()
                Loop

                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Inicio and Fim bound the slip numbers allowed for one bank in offline ranges.
        ''' </summary>
        Public Class FaixaDeBoletosOffLine
            Public Banco As Int16
            Public Inicio As Int64
            Public Fim As Int64
        End Class

        Public Function PreencherDominioFaixasOffLine(ByVal dados As DataTable) As List(Of FaixaDeBoletosOffLine)
            Dim faixas As New List(Of FaixaDeBoletosOffLine)
            Dim faixaDeBoletoOffLine As FaixaDeBoletosOffLine

            For Each LinhaDados As DataRow In dados.AsEnumerable
                faixaDeBoletoOffLine = New FaixaDeBoletosOffLine
                ' Column values are converted implicitly to Int16 and Int64. A null or
                ' out-of-range value raises an exception.
                faixaDeBoletoOffLine.Banco = LinhaDados("Banco_fbod")
                faixaDeBoletoOffLine.Inicio = LinhaDados("SeuNumIni_fbod")
                faixaDeBoletoOffLine.Fim = LinhaDados("SeuNumFim_fbod")
                faixas.Add(faixaDeBoletoOffLine)
            Next
            Return faixas
        End Function

        Public Function ObterDadosFaixaBoletoOffDetalhe() As DataTable
            Dim Dados As New DataSet
            Dim FaixaBoletoOffDetalhe As New Repositorio.FaixaBoletoOffDetalhe
            Dim Tabela As DataTable

            Try
                FaixaBoletoOffDetalhe.Query.AddResultColumn("Banco_fbod")
                FaixaBoletoOffDetalhe.Query.AddResultColumn("SeuNumIni_fbod")
                FaixaBoletoOffDetalhe.Query.AddResultColumn("SeuNumFim_fbod")
                ' The descending order by bank does not affect the range check, which counts
                ' matches across the whole list.
                FaixaBoletoOffDetalhe.Query.AddOrderBy("Banco_fbod", WhereParameter.Dir.DESC)
                FaixaBoletoOffDetalhe.Query.Distinct = True
                FaixaBoletoOffDetalhe.Query.Load("AND")


                Tabela = Utilitarios.Funcoes.RetornaDataSet(FaixaBoletoOffDetalhe.DefaultView, FaixaBoletoOffDetalhe.QuerySource.ToString).Tables(FaixaBoletoOffDetalhe.QuerySource.ToString)


                Return Tabela
            Catch ex As Exception
                Throw

            End Try
        End Function

        Public Function TodosBoletosPertencemAUmaFaixaOffLine(ByVal boletos As List(Of Boleto), ByVal faixasBoletoOff As List(Of FaixaDeBoletosOffLine)) As List(Of String)
            Dim retorno As New List(Of String)
            Try

                For Each bol As Boleto In boletos
                    ' Bounds are inclusive, and only ranges of the slip's own bank count. A slip
                    ' is reported when no such range holds its number, so an empty range list
                    ' reports every slip.
                    If Enumerable.Count(From fbof In faixasBoletoOff Where fbof.Banco = bol.Banco _
                        Where bol.SeuNumero >= fbof.Inicio _
                        And bol.SeuNumero <= fbof.Fim) = 0 Then
                        ' The company appears only in the message. Range matching uses the bank
                        ' and number alone.
                        retorno.Add("    - [" & bol.Banco & "]-[" & bol.SeuNumero & "]. [Banco]-[SeuNumero] da empresa [" & bol.Empresa & "] .")
                    End If
                Next
                Return retorno
            Catch ex As Exception
                Throw
            End Try

        End Function

    End Class

End Namespace
