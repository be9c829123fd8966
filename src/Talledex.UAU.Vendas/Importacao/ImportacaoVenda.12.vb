' This part of the sales import class checks the import file paths, builds temporary-table DDL for
' each spreadsheet, and assembles one Venda business object from the temporary tables.
' CarregarEstruturaDoArquivoExcelDeImportacaoDeVendas must run first. It fills
' DicionarioTraducaoPlanilhaParaTabelaBD and DicionarioDePlanilhasDeImportacaoDeVendas, which
' RetornarScriptCriacaoTabelaTemporaria and RetornarColunasABuscarNaPlanilhaExcel then read. File
' problems are added to _inconsistencias and sale validation problems to _inconsistenciasVenda, so
' callers read those lists rather than catch exceptions. The remaining helpers turn column letters
' into indexes, read Open XML cell values and look up a dictionary key from an Excel column name.
Imports System.Text
Imports Talledex.UAU.Boleto.Interface
Imports Talledex.UAU.Financeiro
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.Gerenciadores
Imports Talledex.UAU.Vendas.ObjetosDeNegocio
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda
Imports Talledex.UAU.Helpers.Extensoes
Imports Talledex.UAU.Escrita._2007
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.AssistenteParaCriacaoDeVenda
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Boleto

Namespace Importacao

    Partial Public Class ImportacaoVenda

#Region "Métodos para validar arquivo de importação"

        ''' <summary>
        ''' An empty or null path counts as valid because that file is optional. A path that does
        ''' not exist, or whose extension is not in the list, adds a message and returns False. For
        ''' example "C:\Vendas.XLSX" passes once lowercased to ".xlsx", while "vendas.csv" fails.
        ''' </summary>
        Private Function ValidarArquivoImportacaoVendas(ByVal CaminhoArquivoImportacao As String) As Boolean
            Dim extensaoArquivo As String = String.Empty
            ' The entries are lowercase with the leading dot, because Path.GetExtension returns
            ' the dot and the extension is lowercased before the lookup.
            Dim listaExtensoesOficiaisArquivos As String() = New String() {".xls", ".xlsx", ".xml"}
            ' A missing path means no sales file was chosen, so later checks are skipped and the
            ' result is True.
            If String.IsNullOrEmpty(CaminhoArquivoImportacao) Then
                Return True
            End If
            If Not IO.File.Exists(CaminhoArquivoImportacao) Then
                _inconsistencias.Add("Não foi possível localizar o arquivo de importação de vendas. Verifique o caminho informado.")
                Return False
            End If
            ' A file with no extension gives an empty string, which is not in the list and is
            ' rejected below.
            extensaoArquivo = IO.Path.GetExtension(CaminhoArquivoImportacao).CustomToLower()
            If Not listaExtensoesOficiaisArquivos.Contains(extensaoArquivo) Then
                ' The message repeats the three extensions by hand, so it must be kept in line
                ' with the array above.
                _inconsistencias.Add(String.Concat("O formato do arquivo de Vendas é inválido. Deve ser informado arquivo do tipo ", ".xls", ", ", ".xlsx", " ou ", ".xml"))
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Same pattern as the sales check, but only ".xml" is accepted for boletos. An empty path
        ''' is still True and a missing file is False with a message.
        ''' </summary>
        Private Function ValidarArquivoXMLImportacaoBoletos(ByVal CaminhoArquivoImportacao As String) As Boolean
            Dim extensaoArquivo As String = String.Empty
            If String.IsNullOrEmpty(CaminhoArquivoImportacao) Then
                Return True
            End If
            If Not IO.File.Exists(CaminhoArquivoImportacao) Then
                _inconsistencias.Add("Não foi possível localizar o arquivo de importação de boletos. Verifique o caminho informado.")
                Return False
            End If
            ' The lowercased extension is compared with Equals, so ".XML" is accepted and ".xlsx"
            ' is rejected.
            extensaoArquivo = IO.Path.GetExtension(CaminhoArquivoImportacao).CustomToLower()
            If Not extensaoArquivo.Equals(".xml") Then
                _inconsistencias.Add(String.Concat("O formato do arquivo de Boletos é inválido. Deve ser informado arquivo do tipo ", ".xml"))
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Same check as for boletos, with its own message for the pessoas file. An empty path
        ''' means no file and returns True.
        ''' </summary>
        Private Function ValidarArquivoXMLImportacaoPessoas(ByVal CaminhoArquivoImportacao As String) As Boolean
            Dim extensaoArquivo As String = String.Empty
            If String.IsNullOrEmpty(CaminhoArquivoImportacao) Then
                Return True
            End If
            If Not IO.File.Exists(CaminhoArquivoImportacao) Then
                _inconsistencias.Add("Não foi possível localizar o arquivo de importação de pessoas. Verifique o caminho informado.")
                Return False
            End If
            extensaoArquivo = IO.Path.GetExtension(CaminhoArquivoImportacao).CustomToLower()
            If Not extensaoArquivo.Equals(".xml") Then
                _inconsistencias.Add(String.Concat("O formato do arquivo de Pessoas é inválido. Deve ser informado arquivo do tipo ", ".xml"))
                Return False
            End If
            Return True
        End Function

#End Region

#Region "Métodos para criação tabela temporária importação"

        ''' <summary>
        ''' Rotina que faz a leitura da estrutura do dicionário existente para as planilhas
        ''' e recupera as colunas e respectivos tipos do Banco, e para aquelha colunas que compõe 
        ''' a chave única monta a script para criação do índice.
        ''' OBS: Note que no dicionário é montado programaticamente para cada coluna da planilha 
        ''' uma instância da class DTOExcel onde validamos se a coluna compõe a chave única estabelecida
        ''' para associar a coluna no banco de destino com os os valores encontrados no arquivo importado
        ''' </summary>
        ''' <param name="NomePlanilha"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function RetornarScriptCriacaoTabelaTemporaria(ByVal NomePlanilha As String) As String
            ' The column list is built from the sheet's DTO dictionary. Each DTO's type and size
            ' come from the real table when the column exists there, and from the DTO's preset
            ' values when it does not. Along the way the DTO is updated with the database metadata
            ' as a side effect.
            Dim NomeTabelaTemporaria As String
            Dim sql As New StringBuilder
            Dim sqlBusca As String = ""
            Dim rsTabela As UAUADODB.Recordset = New UAUADODB.RecordsetClass
            Dim tamanhoBD As String = String.Empty
            Dim listaChavesUnicas As New List(Of String)
            Dim complementoScriptIndice As String = ""

            ' The temporary table name is looked up by the uppercased sheet name. Any "#" in it is
            ' removed later only when naming the index.
            NomeTabelaTemporaria = TabelaImportacao(NomePlanilha.CustomToUpper())
            Try

                ' Columns are written in the order the dictionary yields its values. A sheet name
                ' that was never loaded raises a key lookup error here.
                For Each item In DicionarioDePlanilhasDeImportacaoDeVendas(NomePlanilha).Values
                    ' ISNULL turns missing lengths, precisions and scales into 0, so the CShort
                    ' and CByte conversions below always receive a number. The table name comes
                    ' from the translation dictionary, so for example the recebimentos sheet is
                    ' checked against RecebePgtoDiv.
                    sqlBusca = "SELECT DATA_TYPE        " &
                                    ",ISNULL(CHARACTER_MAXIMUM_LENGTH,0) AS CHARACTER_MAXIMUM_LENGTH        " &
                                    ",ISNULL(NUMERIC_PRECISION,0) AS NUMERIC_PRECISION        " &
                                    ",ISNULL(NUMERIC_SCALE,0) AS NUMERIC_SCALE        " &
                                    ",IS_NULLABLE  " &
                                    "FROM   INFORMATION_SCHEMA.columns  " &
                                    "WHERE  TABLE_NAME = '" & DicionarioTraducaoPlanilhaParaTabelaBD(NomePlanilha).ToString() & "' AND COLUMN_NAME = '" & item.NomeColunaBD & "'"

                    ' One recordset object is reused for every column. It must be closed at the
                    ' end of each pass before the next Open.
                    rsTabela.Open(sqlBusca, DAL.UAUADODBUtil.Cnuau, UAUADODB.CursorTypeEnum.adOpenStatic, UAUADODB.LockTypeEnum.adLockReadOnly)
                    ' Only varchar, nvarchar and char get a length from the real table. Any other
                    ' type found there, including numeric, is handled by the branch below and
                    ' written either with (precision,scale) or with no size.
                    If Not rsTabela.EOF Then
                        ' Worked example: varchar with length 50 gives "(50)", numeric with
                        ' precision 18 and scale 2 gives "(18,2)", and int gives an empty size.
                        Select Case rsTabela.Fields("DATA_TYPE").Value.ToString().CustomToLower()
                            Case TIPO_DADOS_BD_VARCHAR, TIPO_DADOS_BD_NVARCHAR, TIPO_DADOS_BD_CHAR
                                tamanhoBD = "(" & rsTabela.Fields("CHARACTER_MAXIMUM_LENGTH").Value & ")"
                            Case TIPO_DADOS_BD_NUMERIC
                                tamanhoBD = "(" & rsTabela.Fields("NUMERIC_PRECISION").Value & "," & rsTabela.Fields("NUMERIC_SCALE").Value & ")"
                            Case Else
                                tamanhoBD = ""
                        End Select

                        ' Only key columns take nullability from the database. Every other column
                        ' is marked nullable on the DTO. The DDL below still decides NOT NULL only
                        ' from ChaveDeBusca.
                        If item.ChaveDeBusca = True Then
                            item.AceitaNulo = (rsTabela.Fields("IS_NULLABLE").Value.ToString().CustomToUpper() = "YES")
                        Else
                            item.AceitaNulo = True
                        End If
                        ' The DTO now holds the real column metadata, so later steps that read
                        ' TipoDados, TamanhoMax or the numeric fields see the database values
                        ' instead of the presets.
                        item.TipoDados = rsTabela.Fields("DATA_TYPE").Value.ToString().CustomToLower()
                        item.TamanhoMax = CShort(rsTabela.Fields("CHARACTER_MAXIMUM_LENGTH").Value)
                        item.PrecisaoNumerica = CByte(rsTabela.Fields("NUMERIC_PRECISION").Value)
                        item.EscalaNumerica = CByte(rsTabela.Fields("NUMERIC_SCALE").Value)

                        ' Key columns are collected in column order, and that order becomes the
                        ' column order of the clustered index.
                        If item.ChaveDeBusca Then
                            listaChavesUnicas.Add(item.NomeColunaBD)
                        End If

                        ' Each column is emitted as name, bracketed type, size and nullability
                        ' with a trailing comma, for example " [Col] [varchar](50) NULL,".
                        sql.Append(" [" & item.NomeColunaBD & "] " & "" & "[" & rsTabela.Fields("DATA_TYPE").Value & "]" & tamanhoBD & " " & If(item.ChaveDeBusca, "NOT NULL", "NULL") & ",")
                    Else
                        ' The column is not in the real table, so the DTO's preset type and sizes
                        ' are used. The same size rules apply: a char type gets its length,
                        ' numeric gets precision and scale, and other types get no size.
                        Select Case item.TipoDados
                            Case TIPO_DADOS_BD_VARCHAR, TIPO_DADOS_BD_NVARCHAR, TIPO_DADOS_BD_CHAR
                                tamanhoBD = "(" & CStr(item.TamanhoMax) & ")"
                            Case TIPO_DADOS_BD_NUMERIC
                                tamanhoBD = "(" & CStr(item.PrecisaoNumerica) & "," & CStr(item.EscalaNumerica) & ")"
                            Case Else
                                tamanhoBD = ""
                        End Select
                        sql.Append(" [" & item.NomeColunaBD & "]" & " " & "[" & item.TipoDados & "]" & tamanhoBD & " " & If(item.ChaveDeBusca, "NOT NULL", "NULL") & ",")
                    End If
                    rsTabela.Close()
                Next

                ' With key columns A and B and table "#T", this produces "CREATE CLUSTERED INDEX
                ' IDX_C_T  ON #T(A,B)". With no key columns, no index is created.
                If (listaChavesUnicas.Count > 0) Then
                    complementoScriptIndice = "CREATE CLUSTERED INDEX IDX_C_" & NomeTabelaTemporaria.Replace("#", "") & "  ON " & NomeTabelaTemporaria & "(" & String.Join(",", listaChavesUnicas.ToArray()) & ")"
                Else
                    complementoScriptIndice = ""
                End If


                rsTabela = Nothing

                ' The last trailing comma is trimmed and the index statement follows the ";", so
                ' both statements run as one batch.
                Return "CREATE TABLE " & NomeTabelaTemporaria & " (" &
                        sql.ToString().TrimEnd(",") & ");" &
                       complementoScriptIndice

            Catch ex As Exception
                Throw
            End Try

        End Function

#End Region

        ''' <summary>
        ''' The sale is filled in a fixed order. Open parcels come first, then received parcels,
        ''' then receipt data, items, indexer plans, clients, billing client, commissions,
        ''' guarantees, insurance, taxes, linked sales and comments, followed by the optional CAP
        ''' and historical replacement and the optional validation. Clients must be loaded before
        ''' the billing-client loop, because that loop builds its input from umaVenda.Clientes.
        ''' </summary>
        Private Sub TraduzirDoExcelEPopularObjetosNegocioDeUmaVenda(ByRef umaVenda As Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Venda, dto As Talledex.UAU.Vendas.DTOs.DTOImportacaoVenda, clientePrincipal As Integer, dtVendasTemp As Data.DataTable, ByRef listaBoletos As List(Of Talledex.UAU.Vendas.ObjetosDeNegocio.Boleto.Boleto), ByRef listaVpsNegativas As List(Of Talledex.UAU.Repositorio.PlanVenInfo), realizarValidacao As Boolean)
            Dim gerenciadorDeVenda As New GerVenda
            Dim listaDeParcelas As New List(Of Parcela)
            Dim listaVendas As New List(Of Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Venda)
            Dim gerenciadorDeBoleto As New GerBoleto
            Try

                gerenciadorDeVenda.AlteraDadosVendedor(umaVenda)

                ' Each row of the receivables temporary table for this company, obra and sale
                ' becomes one parcel. A row that yields Nothing is skipped, but the cursor still
                ' advances.
                Dim rsTemp As UAUADODB.Recordset = ConsultaTabelaTemporariaContasReceber(umaVenda.Empresa, umaVenda.Obra, umaVenda.Numero)


                While Not rsTemp.EOF
                    Dim parcelaAtual As Parcela = PreencherParcelasDeUmaVenda(umaVenda.Empresa, umaVenda.Obra, umaVenda.Numero, rsTemp)
                    If Not parcelaAtual Is Nothing Then
                        ' The three discount lookups are keyed by the sale plus the parcel number,
                        ' general parcel number and parcel type, so each parcel gets only its own
                        ' discounts.
                        Dim rsDescontoCondicional As UAUADODB.Recordset = ConsultaTabelaTemporariaDescontoCondicional(umaVenda.Empresa, umaVenda.Obra, umaVenda.Numero, parcelaAtual.NumeroParcela, parcelaAtual.NumeroParcelaGeral, parcelaAtual.TipoParcela)
                        Dim rsDescontoDeCustas As UAUADODB.Recordset = ConsultaTabelaTemporariaDescontoDeCustas(umaVenda.Empresa, umaVenda.Obra, umaVenda.Numero, parcelaAtual.NumeroParcela, parcelaAtual.NumeroParcelaGeral, parcelaAtual.TipoParcela)
                        Dim rsDescontoDeImposto As UAUADODB.Recordset = ConsultaTabelaTemporariaDescontoDeImposto(umaVenda.Empresa, umaVenda.Obra, umaVenda.Numero, parcelaAtual.NumeroParcela, parcelaAtual.NumeroParcelaGeral, parcelaAtual.TipoParcela)
                        parcelaAtual = PreencheDadosItensDaParcela(parcelaAtual, rsDescontoCondicional, rsDescontoDeCustas, rsDescontoDeImposto)

                        ' A preferred payment method of 0 is treated as unset and defaults to 1,
                        ' labeled Boleto.
                        If (parcelaAtual.MeioRecebimentoPreferencial = 0) Then
                            parcelaAtual.MeioRecebimentoPreferencial = 1 'Boleto
                        End If

                        umaVenda.Parcelas.Add(parcelaAtual)
                    End If

                    rsTemp.MoveNext()
                End While

                ' Received parcels are appended to the same Parcelas list after the open ones.
                ' Unlike open parcels, they also load their receipts through the five-argument
                ' overload.
                rsTemp = ConsultaTabelaTemporariaRecebidas(umaVenda.Empresa, umaVenda.Obra, umaVenda.Numero)

                While Not rsTemp.EOF
                    Dim parcelaAtual As Parcela = PreencherParcelasRecebidasDeUmaVenda(umaVenda.Empresa, umaVenda.Obra, umaVenda.Numero, rsTemp)
                    Dim rsDescontoCondicional As UAUADODB.Recordset
                    Dim rsDescontoDeCustas As UAUADODB.Recordset
                    Dim rsDescontoDeImposto As UAUADODB.Recordset
                    Dim rsRecebimentos As UAUADODB.Recordset

                    If Not parcelaAtual Is Nothing Then
                        rsDescontoCondicional = ConsultaTabelaTemporariaDescontoCondicional(umaVenda.Empresa, umaVenda.Obra, umaVenda.Numero, parcelaAtual.NumeroParcela, parcelaAtual.NumeroParcelaGeral, parcelaAtual.TipoParcela)
                        rsDescontoDeCustas = ConsultaTabelaTemporariaDescontoDeCustas(umaVenda.Empresa, umaVenda.Obra, umaVenda.Numero, parcelaAtual.NumeroParcela, parcelaAtual.NumeroParcelaGeral, parcelaAtual.TipoParcela)
                        rsDescontoDeImposto = ConsultaTabelaTemporariaDescontoDeImposto(umaVenda.Empresa, umaVenda.Obra, umaVenda.Numero, parcelaAtual.NumeroParcela, parcelaAtual.NumeroParcelaGeral, parcelaAtual.TipoParcela)
                        rsRecebimentos = ConsultaTabelaTemporariaRecebimentos(umaVenda.Empresa, umaVenda.Obra, umaVenda.Numero, parcelaAtual.NumeroParcela, parcelaAtual.NumeroParcelaGeral, parcelaAtual.TipoParcela)

                        parcelaAtual = PreencheDadosItensDaParcela(parcelaAtual, rsDescontoCondicional, rsDescontoDeCustas, rsDescontoDeImposto, rsRecebimentos)

                        If (parcelaAtual.MeioRecebimentoPreferencial = 0) Then
                            parcelaAtual.MeioRecebimentoPreferencial = 1 'Boleto
                        End If

                        umaVenda.Parcelas.Add(parcelaAtual)

                    End If

                    rsTemp.MoveNext()
                End While

                ' This runs only after both loops, so every open and received parcel gets the
                ' sale's date as its registration date before the receipt data is filled.
                umaVenda.SetarDataDaVendaNaDataCadastroParcela()
                If (Not umaVenda.Parcelas Is Nothing) Then
                    gerenciadorDeVenda.PreencheDadosDeRecebimentoDaParcela(umaVenda.Parcelas, dto.UsuarioDaImportacao)
                End If

                ' rsTemp is reassigned for each child table. Each Preencher method consumes the
                ' recordset it receives.
                rsTemp = ConsultaTabelaTemporariaItensVenda(umaVenda.Empresa, umaVenda.Obra, umaVenda.Numero)
                umaVenda.Itens = PreencherItensDeUmaVenda(rsTemp, umaVenda.Empresa, umaVenda.Obra)

                rsTemp = ConsultaTabelaTemporariaPlanoIndexador(umaVenda.Empresa, umaVenda.Obra, umaVenda.Numero)
                umaVenda.PlanosIndexadores = PreencherPlanosIndexadoresDeUmaVenda(rsTemp)

                rsTemp = ConsultaTabelaTemporariaClientes(umaVenda.Empresa, umaVenda.Obra, umaVenda.Numero)
                ' clientePrincipal is passed through so the client list can be built around that
                ' client.
                umaVenda.Clientes = PreencherClientesDasVendas(rsTemp, clientePrincipal)

                If ((umaVenda.Clientes IsNot Nothing) AndAlso (umaVenda.Clientes.Count > 0)) Then
                    For Each cliente As ClienteDaVenda In umaVenda.Clientes
                        gerenciadorDeVenda.AlteraClienteDaVenda(cliente)
                    Next
                End If

                ' Only parcels whose billing client is still 0 get one. The value is recomputed
                ' for each such parcel from the sale's client list.
                For Each parcelaAtual As Parcela In umaVenda.Parcelas
                    If (parcelaAtual.ClienteCobrancaNum = 0) Then
                        parcelaAtual.ClienteCobrancaNum = gerenciadorDeVenda.PreencherClienteCobranca(PreencherDTOAssistenteVendaCliente(umaVenda.Clientes))
                    End If
                Next

                ' Commissions are loaded and then each is adjusted one by one through the sale
                ' manager, the same way the clients were adjusted above.
                rsTemp = ConsultaTabelaTemporariaComissoes(umaVenda.Empresa, umaVenda.Obra, umaVenda.Numero)
                umaVenda.Comissoes = PreencherComissoesDasVendas(rsTemp)

                If ((umaVenda.Comissoes IsNot Nothing) AndAlso (umaVenda.Comissoes.Count > 0)) Then
                    For Each controleComissao As ControleDeComissaoDaVenda In umaVenda.Comissoes
                        gerenciadorDeVenda.AlteraPessoaComissao(controleComissao)
                    Next
                End If


                rsTemp = ConsultaTabelaTemporariaFiancas(umaVenda.Empresa, umaVenda.Obra, umaVenda.Numero)
                umaVenda.Fiancas = PreencherFiancasDasVendas(rsTemp)

                rsTemp = ConsultaTabelaTemporariaSeguro(umaVenda.Empresa, umaVenda.Obra, umaVenda.Numero)
                umaVenda.Seguros = PreencherSegurosDasVendas(rsTemp)

                rsTemp = ConsultaTabelaTemporariaImposto(umaVenda.Empresa, umaVenda.Obra, umaVenda.Numero)
                umaVenda.Impostos = PreencherImpostosDasVendas(rsTemp)

                ' This reads DataDaVenda.Value, so the sale must already have a date. dtVendasTemp
                ' supplies the other imported sales that linked sales are resolved against.
                umaVenda.VendaVinculada = PreencherVendasVinculadas(umaVenda.Empresa, umaVenda.Obra, umaVenda.Numero, umaVenda.DataDaVenda.Value, clientePrincipal, dtVendasTemp)

                rsTemp = ConsultaTabelaTemporariaComentarios(umaVenda.Empresa, umaVenda.Obra, umaVenda.Numero)
                umaVenda.Comentarios = PreencherComentariosDasVendas(rsTemp)

                ' A one-item list is used because the replacement and validation methods work on
                ' lists of sales.
                listaVendas.Clear()
                listaVendas.Add(umaVenda)

                ' When the file's CAPs are not to be used, the CAPs are replaced according to the
                ' dto. The same rule applies to the historical codes below.
                If dto.UtilizarCapsDoArquivo = False Then
                    SubstituiCapsDaVenda(listaVendas, dto)
                End If

                If dto.UtilizarHistoricoContabilDoArquivo = False Then
                    SubstituiHistoricosDaVenda(listaVendas, dto)
                End If

                ' Validation is optional. A failure adds the manager's messages to
                ' _inconsistenciasVenda and does not throw, so processing of other sales can
                ' continue.
                If realizarValidacao Then
                    If Not gerenciadorDeVenda.ValidarListaDeVendas(listaVendas, dto.AlterarNumeracaoDasVendas, listaVpsNegativas, False, 0) Then
                        _inconsistenciasVenda.AddRange(gerenciadorDeVenda.Inconsistencias)
                    End If
                End If

                ' Only the temporary list is discarded. umaVenda is ByRef and keeps everything
                ' that was filled in.
                listaVendas.Clear()
                listaVendas = Nothing

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' The conditional discount is assigned, replacing any earlier value, while cost and tax
        ''' discounts are appended. Calling this twice on the same parcel would therefore duplicate
        ''' those two lists.
        ''' </summary>
        Public Function PreencheDadosItensDaParcela(ByVal parcela As Parcela, ByVal rsDescontoCondicional As UAUADODB.Recordset, ByVal rsDescontoDeCustas As UAUADODB.Recordset, ByVal rsDescontoDeImposto As UAUADODB.Recordset) As Parcela
            Try

                parcela.DadosDescontoCondicional = PreencherDescontoCondicionalDaParcela(rsDescontoCondicional)
                parcela.DescontosDeCusta.AddRange(PreencherDescontosDeCustasDaParcela(rsDescontoDeCustas))
                parcela.DescontosDeImposto.AddRange(PreencherDescontosDeImpostosDaParcela(rsDescontoDeImposto))

                Return parcela

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' This reuses the four-argument overload and then appends receipts. It reads
        ''' DataRecebimento.Value, so the parcel must have a receipt date, which holds for parcels
        ''' from the received sheet.
        ''' </summary>
        Public Function PreencheDadosItensDaParcela(ByVal parcela As Parcela, ByVal rsDescontoCondicional As UAUADODB.Recordset, ByVal rsDescontoDeCustas As UAUADODB.Recordset, ByVal rsDescontoDeImposto As UAUADODB.Recordset, ByVal rsRecebimentos As UAUADODB.Recordset) As Parcela
            Try

                parcela = PreencheDadosItensDaParcela(parcela, rsDescontoCondicional, rsDescontoDeCustas, rsDescontoDeImposto)
                parcela.Recebimentos.AddRange(PreencherRecebimentos(rsRecebimentos, parcela.DataRecebimento.Value))

                Return parcela

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Rotina que instancia as planilhas existentes na importação, informando para cada planilha
        ''' as colunas do excel que devem se tornar colunas nas tabelas temporárias e também as 
        ''' colunas que devem buscar os dados em cada tabela e que devem ser bases para a criação 
        ''' do histórico.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub CarregarEstruturaDoArquivoExcelDeImportacaoDeVendas(ByVal UtilizarCapsDoArquivo As Boolean)
            ' Sixteen sheets are registered in each dictionary, and the keys must match between
            ' them because the DDL builder reads both with the same sheet name.
            Try
                ' Most sheets map to a table with the same name. Recebimentos maps to
                ' RecebePgtoDiv and comentarios maps to Comentario. This dictionary is not cleared
                ' before adding, unlike the sheet dictionary below.
                DicionarioTraducaoPlanilhaParaTabelaBD.Add(PLAN_VENDAS, PLAN_VENDAS)
                DicionarioTraducaoPlanilhaParaTabelaBD.Add(PLAN_CONTASRECEBER, PLAN_CONTASRECEBER)
                DicionarioTraducaoPlanilhaParaTabelaBD.Add(PLAN_ITENSVENDA, PLAN_ITENSVENDA)
                DicionarioTraducaoPlanilhaParaTabelaBD.Add(PLAN_PLANOINDEXADOR, PLAN_PLANOINDEXADOR)
                DicionarioTraducaoPlanilhaParaTabelaBD.Add(PLAN_VENDACLIENTES, PLAN_VENDACLIENTES)
                DicionarioTraducaoPlanilhaParaTabelaBD.Add(PLAN_RECEBIDAS, PLAN_RECEBIDAS)
                DicionarioTraducaoPlanilhaParaTabelaBD.Add(PLAN_RECEBIMENTOS, "RecebePgtoDiv")
                DicionarioTraducaoPlanilhaParaTabelaBD.Add(PLAN_COMENTARIOS, "Comentario")
                DicionarioTraducaoPlanilhaParaTabelaBD.Add(PLAN_CONTROLECOMISSAO, PLAN_CONTROLECOMISSAO)
                DicionarioTraducaoPlanilhaParaTabelaBD.Add(PLAN_VENDASSEGURO, PLAN_VENDASSEGURO)
                DicionarioTraducaoPlanilhaParaTabelaBD.Add(PLAN_VENDAIMPOSTO, PLAN_VENDAIMPOSTO)
                DicionarioTraducaoPlanilhaParaTabelaBD.Add(PLAN_DESCONTOCONDICIONALVINCULADO, PLAN_DESCONTOCONDICIONALVINCULADO)
                DicionarioTraducaoPlanilhaParaTabelaBD.Add(PLAN_DESCONTOCUSTAS, PLAN_DESCONTOCUSTAS)
                DicionarioTraducaoPlanilhaParaTabelaBD.Add(PLAN_VENDADESCONTOIMPOSTO, PLAN_VENDADESCONTOIMPOSTO)
                DicionarioTraducaoPlanilhaParaTabelaBD.Add(PLAN_VENDASVINCULO, PLAN_VENDASVINCULO)
                DicionarioTraducaoPlanilhaParaTabelaBD.Add(PLAN_VENDASFIANCAS, PLAN_VENDASFIANCAS)

                ' The sheet dictionary is cleared and rebuilt. UtilizarCapsDoArquivo is passed
                ' only to the builders for sales, receivables, received parcels, insurance, taxes,
                ' cost discounts and tax discounts.
                DicionarioDePlanilhasDeImportacaoDeVendas.Clear()
                DicionarioDePlanilhasDeImportacaoDeVendas.Add(PLAN_VENDAS, RetornarDicionarioTraducaoExcelParaVenda(UtilizarCapsDoArquivo))
                DicionarioDePlanilhasDeImportacaoDeVendas.Add(PLAN_CONTASRECEBER, RetornarDicionarioTraducaoExcelParaParcelasAReceber(UtilizarCapsDoArquivo))
                DicionarioDePlanilhasDeImportacaoDeVendas.Add(PLAN_ITENSVENDA, RetornarDicionarioTraducaoExcelParaItensDaVenda())
                DicionarioDePlanilhasDeImportacaoDeVendas.Add(PLAN_PLANOINDEXADOR, RetornarDicionarioTraducaoExcelParaPlanosIndexadoresDaVenda())
                DicionarioDePlanilhasDeImportacaoDeVendas.Add(PLAN_VENDACLIENTES, RetornarDicionarioTraducaoExcelParaClientesDaVenda())
                DicionarioDePlanilhasDeImportacaoDeVendas.Add(PLAN_RECEBIDAS, RetornarDicionarioTraducaoExcelParaParcelasRecebidas(UtilizarCapsDoArquivo))
                DicionarioDePlanilhasDeImportacaoDeVendas.Add(PLAN_RECEBIMENTOS, RetornarDicionarioTraducaoExcelRecebimentosDaParcela())
                DicionarioDePlanilhasDeImportacaoDeVendas.Add(PLAN_COMENTARIOS, RetornarDicionarioTraducaoExcelParaComentariosDaVenda())
                DicionarioDePlanilhasDeImportacaoDeVendas.Add(PLAN_CONTROLECOMISSAO, RetornarDicionarioTraducaoExcelParaComissoesDaVenda())
                DicionarioDePlanilhasDeImportacaoDeVendas.Add(PLAN_VENDASSEGURO, RetornarDicionarioTraducaoExcelParaSegurosDaVenda(UtilizarCapsDoArquivo))
                DicionarioDePlanilhasDeImportacaoDeVendas.Add(PLAN_VENDAIMPOSTO, RetornarDicionarioTraducaoExcelParaImpostosDaVenda(UtilizarCapsDoArquivo))
                DicionarioDePlanilhasDeImportacaoDeVendas.Add(PLAN_DESCONTOCONDICIONALVINCULADO, RetornarDicionarioTraducaoExcelDescontoCondicionalDaParcela())
                DicionarioDePlanilhasDeImportacaoDeVendas.Add(PLAN_DESCONTOCUSTAS, RetornarDicionarioTraducaoExcelDescontosDeCustasDaParcela(UtilizarCapsDoArquivo))
                DicionarioDePlanilhasDeImportacaoDeVendas.Add(PLAN_VENDADESCONTOIMPOSTO, RetornarDicionarioTraducaoExcelDescontoDeImpostosDaParcela(UtilizarCapsDoArquivo))
                DicionarioDePlanilhasDeImportacaoDeVendas.Add(PLAN_VENDASVINCULO, RetornarDicionarioTraducaoExcelParaVendasVinculadas())
                DicionarioDePlanilhasDeImportacaoDeVendas.Add(PLAN_VENDASFIANCAS, RetornarDicionarioTraducaoExcelParaFiancasDaVenda())
            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Returns the sheet's Excel column names joined with commas in dictionary order. For
        ''' example, columns X, Y and Z give "X,Y,Z", and a sheet with no columns gives "".
        ''' </summary>
        Private Function RetornarColunasABuscarNaPlanilhaExcel(ByVal NomePlanilha As String) As String
            Dim colunasABuscar As String = String.Empty
            For Each item In DicionarioDePlanilhasDeImportacaoDeVendas(NomePlanilha).Values
                colunasABuscar = colunasABuscar & item.NomeColunaExcel & ","
            Next
            Return colunasABuscar.TrimEnd(",")
        End Function

        ''' <summary>
        ''' Column letters are read as base 26 with A=1, after uppercasing. For "AB": after A,
        ''' 0*26+1=1. After B, 1*26+2=28. Lowercase "ab" gives the same 28 and an empty name gives
        ''' 0. Every character is folded in, so only the letter part of a cell reference should be
        ''' passed.
        ''' </summary>
        Private Function RetornarIndiceColunaPlanilhaPeloNome(ByVal columnName As String) As Integer?
            Dim columnIndex As Integer? = Nothing
            columnName = columnName.CustomToUpper()

            Dim multiplier As Integer?
            Dim parsedColumnLetter As Integer
            columnIndex = 0

            For pos As Byte = 1 To columnName.Length
                multiplier = columnIndex * 26
                parsedColumnLetter = (Asc(Mid(columnName, pos, 1)) - 64)
                columnIndex = multiplier + parsedColumnLetter
            Next

            Return columnIndex
        End Function

        ''' <summary>
        ''' A cell with no CellValue returns "". A shared-string cell stores an index into the
        ''' workbook's shared string table; for example a value of "3" returns the text of the
        ''' fourth entry. Any other cell returns its stored text unchanged, so numbers and dates
        ''' come back as they are stored in the file.
        ''' </summary>
        Private Function RetornarValorCelulaPlanilha(ByVal cell As DocumentFormat.OpenXml.Spreadsheet.Cell, ByVal stringTablePart As DocumentFormat.OpenXml.Packaging.SharedStringTablePart) As Object
            Dim value As String = String.Empty

            If cell.CellValue Is Nothing Then
                Return ""
            Else
                value = cell.CellValue.InnerXml
            End If

            If Not cell.DataType Is Nothing Then
                If (cell.DataType.Value = DocumentFormat.OpenXml.Spreadsheet.CellValues.SharedString) Then
                    Return stringTablePart.SharedStringTable.ChildElements.Item(Integer.Parse(value)).InnerText
                End If
            End If

            Return value
        End Function

        ''' <summary>
        ''' Reverse lookup over the dictionary that returns the key of the first DTO whose Excel
        ''' column name matches, ignoring case. For example, "colA" matches a DTO with "COLA". If
        ''' nothing matches, "" is returned.
        ''' </summary>
        Private Function RetornarKeyPeloCampoExcelDTO(ByVal colunaExcel As String, ByVal Dicionario As Dictionary(Of String, Talledex.UAU.Vendas.DTOs.DTOColunaExcelImportacaoVenda)) As String
            Dim chave As String = String.Empty
            For Each item As KeyValuePair(Of String, Talledex.UAU.Vendas.DTOs.DTOColunaExcelImportacaoVenda) In Dicionario
                If String.Compare(item.Value.NomeColunaExcel, colunaExcel, True) = 0 Then
                    chave = item.Key
                    Exit For
                End If
            Next
            Return chave
        End Function

    End Class

End Namespace
