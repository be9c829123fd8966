' Exports selected sales to disk as an Excel workbook or an XML document, optionally followed by
' an XML file of bank slips, and also builds template and report workbooks. Exportar checks the
' folder and file name, gets a positional list of ADO recordsets from GerVenda, and chooses a
' writer from the file extension. The list positions line up with the sheet order built by
' GerarPlanilhaVazia and GerarPlanilhaVaziaSemExcel, and TraduzListaRecordSetVendasEmObjeto relies
' on that order when it filters each child table by sale key. Validation messages collect in the
' shared _inconsistencias list, which Exportar replaces on each call and the other entry points
' only append to.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports UAUADODB
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.DAL
Imports Talledex.UAU.Comp.Utilitarios.Excel
Imports Talledex.UAU.Vendas.Gerenciadores
Imports Talledex.UAU.Vendas.Importacao
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Boleto
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda
Imports Talledex.UAU.Vendas.Utilitarios
Imports Talledex.UAU.Comp.Utilitarios
Imports System.Data

Namespace Exportacao
''' <summary>
''' The ComClass attribute makes the compiler expose the public members to COM clients through
''' generated interfaces, so renaming a public method or changing its parameters also changes that
''' COM surface. Results reach those callers through Boolean and String returns and through the
''' Inconsistencias list.
''' </summary>
<ComClass()>
Public Class ExportacaoVenda

#Region "Propriedades"

    ''' <summary>
    ''' Holds the messages explaining why an export was refused. Exportar swaps in a brand new list
    ''' at the start of every call. ExportarPlanilhaDemostracaoValores, ExportarPlanilhaModelo and
    ''' ValidaCaminhoENomeDoArquivo only append to whatever list is current, so their messages pile
    ''' up across calls until the next Exportar runs.
    ''' </summary>
    Private _inconsistencias As New List(Of String)

    Private _mensagem As String

#End Region

    ''' <summary>
    ''' Returns the live list, not a copy. A caller that keeps this reference across an Exportar
    ''' call keeps the old list, because Exportar assigns a new list to the field instead of
    ''' clearing the existing one.
    ''' </summary>
    Public ReadOnly Property Inconsistencias As List(Of String)
        Get
            Return _inconsistencias
        End Get
    End Property

    Public ReadOnly Property Mensagem As String
        Get
            Return _mensagem
        End Get
    End Property

#Region "Metodos Publicos"

    ''' <summary>
    ''' Exporta vendas selecionadas
    ''' </summary>
    ''' <param name="CaminhoDoArquivo"></param>
    ''' <param name="NomeDoArquivo"></param>
    ''' <param name="chavesDasVendas"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Exportar(ByVal CaminhoDoArquivo As String, ByVal NomeDoArquivo As String, ByVal chavesDasVendas As String, Optional ByVal informarVendasCessao As Boolean = False) As Boolean
        ' The sale manager is used once, below, to fetch the recordsets. Declaring it before the
        ' Try changes nothing here, because every exception is rethrown unchanged anyway.
        Dim gerven As New Gerenciadores.GerVenda
        Dim vendas As New List(Of Recordset)

        Try
            ' Starting from an empty list means a caller reading Inconsistencias after this call
            ' sees only this run's messages. Both checks below run before the count test, so a
            ' missing folder and an empty name are reported together in one pass.
            _inconsistencias = New List(Of String)
            ' The folder is tested exactly as given, before the trailing backslash is trimmed
            ' further down. Directory.Exists accepts a path with or without a trailing separator,
            ' so "C:\exp" and "C:\exp\" give the same answer.
            If Not Directory.Exists(CaminhoDoArquivo) Then _inconsistencias.Add("Caminho para salvar o arquivo não encontrado.")
            ' Only an exactly empty name is caught here. A name made only of spaces passes this
            ' check, is trimmed to an empty string a few lines down, fails every extension test
            ' and ends in the unsupported-format branch instead.
            If (NomeDoArquivo = String.Empty) Then _inconsistencias.Add("Nome do arquivo não foi informado.")
            If Me.Inconsistencias.Count > 0 Then
                Return False
            End If
            ' The query runs before the extension is checked, so a name with an unsupported
            ' extension still causes the query and only then returns False. Index 0 of the
            ' returned list is the sales table and indexes 1 to 15 are its child tables, in the
            ' same order as the sheets from GerarPlanilhaVazia.
            vendas = gerven.ConsultarVendas(chavesDasVendas, informarVendasCessao)

            ' Trimming trailing backslashes lets every later step join folder and name with
            ' exactly one "\". For example, "C:\exp\" becomes "C:\exp", and a name of
            ' "vendas.xlsx" is then written to "C:\exp\vendas.xlsx" rather than to a path with a
            ' doubled separator.
            CaminhoDoArquivo = CaminhoDoArquivo.TrimEnd("\"c)
            NomeDoArquivo = NomeDoArquivo.Trim

            'Exporta Planilha Excel
            If Right(NomeDoArquivo, ".xls".Length).ToLower.Equals(".xls") OrElse Right(NomeDoArquivo, ".xlsx".Length).ToLower.Equals(".xlsx") Then
                ' The extension test is case-insensitive and looks only at the tail of the name.
                ' "Vendas.XLSX" fails the four-character ".xls" test, because its last four
                ' characters are "xlsx", but passes the five-character ".xlsx" test. Right returns
                ' the whole string when it is shorter than the length asked for, so a very short
                ' name fails both tests. The list of Venda returned by the writer is not kept
                ' here.
                ExportarVendasEmExcel_DataSetToExcel(CaminhoDoArquivo, NomeDoArquivo, vendas)

                'Exporta Planilha XML
            ElseIf Right(NomeDoArquivo, ".xml".Length).ToLower.Equals(".xml") Then
                ' The XML branch translates the recordsets into Venda objects before writing. Both
                ' writers end inside TraduzListaRecordSetVendasEmObjeto, which closes every
                ' recordset in the list, so nothing more needs closing after either call.
                ExportarVendasEmXml(CaminhoDoArquivo, NomeDoArquivo, vendas)
            Else
                ' Neither writer ran, so no translation step has closed the recordsets yet. They
                ' are closed here before returning False, and the boleto step below is skipped, so
                ' no file at all is produced for an unsupported extension.
                _inconsistencias.Add("O formato de arquivo escolhido para exportação não é suportado.")
                For Each rec In vendas
                    rec.Close()
                Next
                Return False
            End If

            ' Boletos are exported only after the sales file has been written. They use the same
            ' folder, the trimmed name and the original key string. ExportarBoletos derives its
            ' own "_Boletos.xml" name from that name, so the boleto file sits next to the sales
            ' file without replacing it.
            ExportarBoletos(CaminhoDoArquivo, NomeDoArquivo, chavesDasVendas)

            ' True only means both writers and the boleto step returned. Any exception from the
            ' query, the writers or the boleto step leaves through the bare Throw below with its
            ' original stack trace, so False is returned only for validation failures and
            ' unsupported extensions.
            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Escreve o arquivo em disco
    ''' </summary>
    ''' <param name="caminhoDoArquivo"></param>
    ''' <param name="nomeDoArquivo"></param>
    ''' <param name="xml"></param>
    ''' <remarks></remarks>
    Private Sub EscreverArquivoXML(ByVal caminhoDoArquivo As String, ByVal nomeDoArquivo As String, ByVal xml As XmlDocument)

        ' The file is written as UTF-8 to the folder, a backslash and the name, replacing any
        ' existing file of that name. OuterXml gives the document with no added indentation, and
        ' File.WriteAllText with Encoding.UTF8 starts the file with a byte-order mark. Callers
        ' must pass a folder without a trailing backslash to avoid a doubled separator.
        IO.File.WriteAllText(caminhoDoArquivo & "\" & nomeDoArquivo, xml.OuterXml, System.Text.Encoding.UTF8)

    End Sub

    ''' <summary>
    ''' Verifica se as vendas vinculada foram exportadas
    ''' </summary>
    ''' <param name="ListaDeVendas"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function VerificaSeExportouVendasVinculadas(ByVal ListaDeVendas As List(Of Venda)) As String

        Dim txt As New Text.StringBuilder
        Dim ven As Venda

        Try
            ' A sale counts as linked only when all three parts of its VendaVinculada key are
            ' filled in: a nonzero company, a nonempty obra and a nonzero number. A link with
            ' company 3, obra "" and number 10 is ignored, and so produces no message even if that
            ' sale is absent from the list.
            Dim vendasComVinculo As List(Of Venda) = ListaDeVendas.Where(Function(vendas As Venda) vendas.VendaVinculada.Empresa <> 0 AndAlso vendas.VendaVinculada.Obra <> "" AndAlso vendas.VendaVinculada.Numero <> 0).ToList()

            For Each vendas In vendasComVinculo
                ' A new Venda carrying only the linked sale's company, obra and number is built so
                ' that Contains can look for it in the exported list. Whether a match is found
                ' depends entirely on how Venda defines equality, because the other fields of this
                ' object are left at their defaults.
                ven = New Venda()

                ven.Empresa = vendas.VendaVinculada.Empresa
                ven.Obra = vendas.VendaVinculada.Obra
                ven.Numero = vendas.VendaVinculada.Numero

                ' Each linked sale missing from the list adds one message followed by a blank
                ' line. Two exported sales linked to the same missing sale therefore produce two
                ' separate messages, one for each exported sale.
                If (Not ListaDeVendas.Contains(ven)) Then

                    txt.AppendLine("A venda exportada" & " [Número: " & vendas.Numero & " Empresa: " & vendas.Empresa & " Obra: " & vendas.Obra & "]" & " possui vínculo com a venda" & " [Número: " & vendas.VendaVinculada.Numero & " Empresa: " & vendas.VendaVinculada.Empresa & " Obra: " & vendas.VendaVinculada.Obra & "]" & ", cuja exportação não foi realizada!")
                    txt.AppendLine()

                End If

            Next

            ' An empty string means every linked sale was found in the list, or that no sale
            ' carried a complete link key. Callers can test the result for emptiness instead of
            ' counting messages.
            Return txt.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Irá buscar na lista _inconsistencias que foi populada no processo de importação as inconsistências apresentadas
    ''' </summary>
    ''' <returns>String com as inconsistencias.</returns>
    ''' <remarks></remarks>
    Public Function BuscarInconsistenciasExportacao() As String

        Dim texto As Text.StringBuilder = New Text.StringBuilder

        Try
            ' Each message is followed by an extra empty line. With messages "A" and "B" the
            ' result is "A", a blank line, "B", a blank line, ending in a line break. With no
            ' messages the result is an empty string, and the list itself is neither cleared nor
            ' changed.
            For Each inconsistencia In Me._inconsistencias
                texto.AppendLine(inconsistencia)
                texto.AppendLine()
            Next

            Return texto.ToString
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Procura e exporta os boletos do sistema
    ''' </summary>
    ''' <param name="diretorio"></param>
    ''' <param name="nomeArquivo"></param>
    ''' <remarks></remarks>
    Public Sub ExportarBoletos(ByVal diretorio As String, ByVal nomeArquivo As String, ByVal chavesDasVendas As String)
        Dim documento As New XmlDocument
        Dim confUau As New GerConfiguracoesUAU

        Try
            ' When the UAU configuration does not allow boleto export, the method returns without
            ' writing anything. That is why Exportar can call it after every successful sales
            ' export without checking the setting itself.
            If confUau.PermiteExportarBoletos() Then

                Dim boletos As New List(Of Boleto)
                Dim gerbol As New GerBoleto
                documento = New XmlDocument
                ' The same key string that Exportar passed to ConsultarVendas selects the slips,
                ' so the boleto file covers the same sales as the sales file written just before.
                boletos = gerbol.ConsultarBoletos(chavesDasVendas)
                documento = gerbol.GerarXMLBoletos(boletos)

                ' The slip file name comes from RetornaNomeDoArquivoParaBoleto, so "vendas.xlsx"
                ' becomes "vendas_Boletos.xml" in the same folder. The folder must not end in a
                ' backslash, because EscreverArquivoXML inserts one between folder and name.
                EscreverArquivoXML(diretorio, RetornaNomeDoArquivoParaBoleto(nomeArquivo), documento)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Exporta vendas selecionadas para o xml
    ''' </summary>
    ''' <param name="diretorio"></param>
    ''' <param name="nomeArquivo"></param>
    ''' <param name="VendasExportadas"></param>
    ''' <remarks></remarks>
    Public Function ExportarVendasEmXml(ByVal diretorio As String, ByVal nomeArquivo As String, ByVal VendasExportadas As List(Of Recordset)) As List(Of Venda)
        Dim vendas As New List(Of Venda)
        Dim tradutor As New Tradutora
        Dim objXml As New XmlDocument
        Dim Gerven As New Gerenciadores.GerVenda

        Try

            ' Translation closes every recordset and empties the caller's list before it returns,
            ' so after this call the list passed in holds nothing and cannot be exported a second
            ' time.
            vendas = TraduzListaRecordSetVendasEmObjeto(VendasExportadas)

            ' GerVenda turns the translated objects into a single XML document. From this point
            ' the recordsets are no longer needed, because all data now lives in the Venda
            ' objects.
            objXml = Gerven.GerarXmlVendas(vendas)

            EscreverArquivoXML(diretorio, nomeArquivo, objXml)

            ' The translated objects are returned to the caller, for example for
            ' VerificaSeExportouVendasVinculadas, so the file does not need to be read back.
            ' Exportar itself does not keep them.
            Return vendas

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Monta objeto ObjVenda com as informações recebidas no dataset vendas
    ''' </summary>
    ''' <param name="listaVendasExportadas"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function TraduzListaRecordSetVendasEmObjeto(ByVal listaVendasExportadas As List(Of Recordset)) As List(Of Venda)

        ' Builds one Venda for each usable row of the sales table at index 0. Child rows come from
        ' the other recordsets by filtering clones on the sale's company, obra and number.
        ' Positions used: 1 open parcels, 2 items, 3 index plans, 4 clients, 5 received parcels, 6
        ' partial receipts, 7 comments, 8 commissions, 9 insurance, 10 taxes, 11 conditional
        ' discounts, 12 cost discounts, 13 tax discounts, 14 links and 15 guarantees.
        Dim listaVendas As New List(Of ObjetosDeNegocio.Venda.Venda)
        Dim objVenda As New ObjetosDeNegocio.Venda.Venda
        Dim objParcela As New Parcela
        Dim RecordVenda, RecordAux As Recordset
        Dim importador As New ImportacaoVenda
        Dim strFiltro As String = String.Empty

        Try
            'carrega a estrutura da planilha de exportação
            importador.CarregarEstruturaDoArquivoExcelDeImportacaoDeVendas(False)

            ' The importer's structure is loaded once, before any of its Preencher methods is
            ' called in the loop. The sales table is read through a clone, whose cursor moves on
            ' its own, so the list's own recordset keeps its position. An empty list throws at
            ' index 0, and the Finally block still runs.
            RecordVenda = listaVendasExportadas(0).Clone(LockTypeEnum.adLockUnspecified)

            'Carrega as vendas do recordset
            While Not RecordVenda.EOF
                ' Rows for which the importer returns Nothing are skipped completely. No child
                ' table is read for them and they are not added to the result, although the cursor
                ' still advances at the bottom of the loop.
                objVenda = importador.PreencherUmRegistroDaVenda(RecordVenda)

                If objVenda IsNot Nothing Then
                    Dim clienteTitular As Integer
                    ' The titular client number comes from Cliente_Ven, column 6 of the Vendas
                    ' sheet. A value that does not parse as an integer becomes 0 before it is
                    ' handed to the client loader together with the filtered client rows.
                    If Not Integer.TryParse(RecordVenda.Fields("Cliente_Ven").Value, clienteTitular) Then
                        clienteTitular = 0
                    End If

                    ' Every child filter has the same shape, with the obra quoted as text and the
                    ' company and number left bare. Company 1, obra OB01 and number 25 give
                    ' "Empresa_CVen = 1 AND Obra_CVen = 'OB01' AND Num_CVen = 25", which keeps
                    ' only that sale's client rows.
                    strFiltro = String.Format("Empresa_CVen = {0} AND Obra_CVen = '{1}' AND Num_CVen = {2}", objVenda.Empresa, objVenda.Obra, objVenda.Numero)
                    ' Each child table is cloned before filtering, because an ADO Filter set on a
                    ' clone narrows only that clone. The recordset held in the list stays
                    ' unfiltered and can be cloned again for the next sale.
                    RecordAux = listaVendasExportadas(4).Clone(LockTypeEnum.adLockUnspecified)
                    'alimenta lista de associacao contrato e cliente
                    RecordAux.Filter = strFiltro
                    objVenda.Clientes = importador.PreencherClientesDasVendas(RecordAux, clienteTitular)

                    strFiltro = String.Format("Empresa_itv = {0} AND Obra_itv = '{1}' AND NumVend_itv = {2}", objVenda.Empresa, objVenda.Obra, objVenda.Numero)
                    RecordAux = listaVendasExportadas(2).Clone(LockTypeEnum.adLockUnspecified)
                    'Pega uma lista de itens por Numero de Venda, Empresa e Obra
                    RecordAux.Filter = strFiltro
                    objVenda.Itens = importador.PreencherItensDeUmaVenda(RecordAux, objVenda.Empresa, objVenda.Obra)

                    strFiltro = String.Format("EmpresaLink_Vvc = {0} AND ObraLink_Vvc = '{1}' AND NumVendLink_Vvc = {2}", objVenda.Empresa, objVenda.Obra, objVenda.Numero)
                    ' The links table is matched on its Link columns, the first three columns of
                    ' the VendasVinculo sheet, against the current sale's key. The importer then
                    ' fills VendaVinculada from the filtered rows.
                    RecordAux = listaVendasExportadas(14).Clone(LockTypeEnum.adLockUnspecified)
                    'Pega a venda vinculada 
                    RecordAux.Filter = strFiltro
                    objVenda.VendaVinculada = importador.PreencherVendaVinculada(RecordAux)

                    strFiltro = String.Format("Empresa_Pidx = {0} AND ObraVen_Pidx = '{1}' AND NumVen_Pidx = {2}", objVenda.Empresa, objVenda.Obra, objVenda.Numero)
                    RecordAux = listaVendasExportadas(3).Clone(LockTypeEnum.adLockUnspecified)
                    'Pega uma lista de Planos Indexadores por Numero de Venda, Empresa e Obra
                    RecordAux.Filter = strFiltro
                    objVenda.PlanosIndexadores = importador.PreencherPlanosIndexadoresDeUmaVenda(RecordAux)

                    strFiltro = String.Format("Empresa = {0} AND Obra = '{1}' AND NumeroVenda = {2}", objVenda.Empresa, objVenda.Obra, objVenda.Numero)
                    RecordAux = listaVendasExportadas(7).Clone(LockTypeEnum.adLockUnspecified)
                    'Pega uma lista de Comentarios por Numero de Venda, Empresa e Obra
                    RecordAux.Filter = strFiltro
                    objVenda.Comentarios = importador.PreencherComentariosDasVendas(RecordAux)

                    strFiltro = String.Format("Empresa_Ctrc = {0} AND Obra_Ctrc = '{1}' AND NumVend_Ctrc = {2}", objVenda.Empresa, objVenda.Obra, objVenda.Numero)
                    RecordAux = listaVendasExportadas(8).Clone(LockTypeEnum.adLockUnspecified)
                    'Pega uma lista de Comissao por Numero de Venda, Empresa e Obra
                    RecordAux.Filter = strFiltro
                    objVenda.Comissoes = importador.PreencherComissoesDasVendas(RecordAux)

                    strFiltro = String.Format("Empresa_vf = {0} AND Obra_vf = '{1}' AND NumVen_vf = {2}", objVenda.Empresa, objVenda.Obra, objVenda.Numero)
                    RecordAux = listaVendasExportadas(15).Clone(LockTypeEnum.adLockUnspecified)
                    'Pega uma lista de Fiancas por Numero de Venda, Empresa e Obra
                    RecordAux.Filter = strFiltro
                    objVenda.Fiancas = importador.PreencherFiancasDasVendas(RecordAux)

                    strFiltro = String.Format("Empresa_Vseg = {0} AND Obra_Vseg = '{1}' AND NumVend_Vseg = {2}", objVenda.Empresa, objVenda.Obra, objVenda.Numero)
                    RecordAux = listaVendasExportadas(9).Clone(LockTypeEnum.adLockUnspecified)
                    'Pega uma lista de Seguros por Numero de Venda, Empresa e Obra
                    RecordAux.Filter = strFiltro
                    objVenda.Seguros = importador.PreencherSegurosDasVendas(RecordAux)

                    strFiltro = String.Format("Empresa_Vimp = {0} AND Obra_Vimp = '{1}' AND NumVend_Vimp = {2}", objVenda.Empresa, objVenda.Obra, objVenda.Numero)
                    RecordAux = listaVendasExportadas(10).Clone(LockTypeEnum.adLockUnspecified)
                    'Pega uma lista de Impostos por Numero de Venda, Empresa e Obra
                    RecordAux.Filter = strFiltro
                    objVenda.Impostos = importador.PreencherImpostosDasVendas(RecordAux)

                    strFiltro = String.Format("Empresa_prc = {0} AND Obra_prc = '{1}' AND NumVend_prc = {2}", objVenda.Empresa, objVenda.Obra, objVenda.Numero)
                    ' Open parcels come from index 1 and are walked row by row, because each
                    ' parcel needs its own discount lookups keyed on parcel number and type rather
                    ' than only on the sale.
                    RecordAux = listaVendasExportadas(1).Clone(LockTypeEnum.adLockUnspecified)
                    'Pega uma lista de Parcelas por Numero de Venda, Empresa e Obra
                    RecordAux.Filter = strFiltro

                    Dim recDesCon, recDesCus, recDesImp As Recordset
                    Dim strFiltroAux As String

                    'Consulta as parcelas
                    While Not RecordAux.EOF
                        ' The importer builds one Parcela from the current row and the sale key. A
                        ' Nothing result skips the discount lookups for that row, but the loop
                        ' still advances.
                        objParcela = importador.PreencherParcelasDeUmaVenda(objVenda.Empresa, objVenda.Obra, objVenda.Numero, RecordAux)

                        If objParcela IsNot Nothing Then
                            'consulta desconto condicional
                            strFiltro = String.Format("Empresa_Dcv = {0} AND " & _
                                                      " Obra_Dcv = '{1}' AND " & _
                                                      "NumVend_Dcv = {2} AND " & _
                                                      "NumParc_Dcv = {3} AND " & _
                                                      "NumParcGer_Dcv = {4} AND " & _
                                                      "Tipo_Dcv = '{5}'", objVenda.Empresa, objVenda.Obra, objVenda.Numero, objParcela.NumeroParcela, objParcela.NumeroParcelaGeral, objParcela.TipoParcela)
                            ' Discount rows are keyed on six parts: the sale key plus the parcel
                            ' number, the general parcel number and the parcel type, with the type
                            ' quoted as text. Parcel 3, general parcel 15 and type P add
                            ' "NumParc_Dcv = 3 AND NumParcGer_Dcv = 15 AND Tipo_Dcv = 'P'" to the
                            ' sale key.
                            recDesCon = listaVendasExportadas(11).Clone(LockTypeEnum.adLockUnspecified)
                            recDesCon.Filter = strFiltro

                            'consulta desconto de custas
                            strFiltro = String.Format("Empresa_Dct = {0} AND " & _
                                                     " Obra_Dct = '{1}' AND " & _
                                                     "NumVend_Dct = {2} AND " & _
                                                     "NumParc_Dct = {3} AND " & _
                                                     "NumParcGer_Dct = {4} AND " & _
                                                     "Tipo_Dct = '{5}'", objVenda.Empresa, objVenda.Obra, objVenda.Numero, objParcela.NumeroParcela, objParcela.NumeroParcelaGeral, objParcela.TipoParcela)
                            recDesCus = listaVendasExportadas(12).Clone(LockTypeEnum.adLockUnspecified)
                            recDesCus.Filter = strFiltro

                            'consulta desconto imposto
                            strFiltro = String.Format("Empresa_Vdi = {0} AND " & _
                                                    " Obra_Vdi = '{1}' AND " & _
                                                    "NumVend_Vdi = {2} AND " & _
                                                    "NumParc_Vdi = {3} AND " & _
                                                    "NumParcGer_Vdi = {4} AND " & _
                                                    "TipoParc_Vdi = '{5}'", objVenda.Empresa, objVenda.Obra, objVenda.Numero, objParcela.NumeroParcela, objParcela.NumeroParcelaGeral, objParcela.TipoParcela)

                            ' Tax discounts are matched on TipoParc_Vdi rather than on a Tipo
                            ' column, matching the column name in the VendaDescontoImposto sheet
                            ' definition.
                            recDesImp = listaVendasExportadas(13).Clone(LockTypeEnum.adLockUnspecified)
                            recDesImp.Filter = strFiltro

                            ' The three filtered clones are handed over together, and the Parcela
                            ' returned by the importer, not the one built above, is the one added.
                            ' Open parcels pass no partial-receipt recordset.
                            objParcela = importador.PreencheDadosItensDaParcela(objParcela, recDesCon, recDesCus, recDesImp)
                            objVenda.Parcelas.Add(objParcela)
                        End If
                        ' MoveNext sits outside the Nothing check, so a row the importer skips
                        ' cannot stop the loop from advancing.
                        RecordAux.MoveNext()
                    End While

                    ' The open-parcel clone is closed before the variable is reused for the
                    ' received-parcel table, so each clone opened for parcels is released once per
                    ' sale.
                    RecordAux.Close()
                    strFiltro = String.Format("Empresa_rec = {0} AND Obra_rec = '{1}' AND NumVend_rec = {2}", objVenda.Empresa, objVenda.Obra, objVenda.Numero)
                    ' Received parcels come from index 5 and go into the same Parcelas list after
                    ' the open ones, so each sale lists its open parcels first and its received
                    ' parcels after them. This table is used without Clone, so the filter below is
                    ' set on the list's own recordset and is replaced for each sale.
                    RecordAux = listaVendasExportadas(5)
                    'Pega uma lista de recebimentos da parcela pela Empresa,Obra e número de venda
                    RecordAux.Filter = strFiltro

                    While Not RecordAux.EOF
                        ' Received parcels are built by a separate importer method, but they get
                        ' the same three discount lookups as open parcels, keyed the same way.
                        objParcela = importador.PreencherParcelasRecebidasDeUmaVenda(objVenda.Empresa, objVenda.Obra, objVenda.Numero, RecordAux)

                        If objParcela IsNot Nothing Then

                            'consulta o desconto condicional
                            strFiltro = String.Format("Empresa_Dcv = {0} AND " & _
                                                     " Obra_Dcv = '{1}' AND " & _
                                                     "NumVend_Dcv = {2} AND " & _
                                                     "NumParc_Dcv = {3} AND " & _
                                                     "NumParcGer_Dcv = {4} AND " & _
                                                     "Tipo_Dcv = '{5}'", objVenda.Empresa, objVenda.Obra, objVenda.Numero, objParcela.NumeroParcela, objParcela.NumeroParcelaGeral, objParcela.TipoParcela)
                            recDesCon = listaVendasExportadas(11).Clone(LockTypeEnum.adLockUnspecified)
                            recDesCon.Filter = strFiltro

                            'consulta o desconto de custas
                            strFiltro = String.Format("Empresa_Dct = {0} AND " & _
                                                     " Obra_Dct = '{1}' AND " & _
                                                     "NumVend_Dct = {2} AND " & _
                                                     "NumParc_Dct = {3} AND " & _
                                                     "NumParcGer_Dct = {4} AND " & _
                                                     "Tipo_Dct = '{5}'", objVenda.Empresa, objVenda.Obra, objVenda.Numero, objParcela.NumeroParcela, objParcela.NumeroParcelaGeral, objParcela.TipoParcela)
                            recDesCus = listaVendasExportadas(12).Clone(LockTypeEnum.adLockUnspecified)
                            recDesCus.Filter = strFiltro

                            'consulta o desconto imposto
                            strFiltro = String.Format("Empresa_Vdi = {0} AND " & _
                                                    " Obra_Vdi = '{1}' AND " & _
                                                    "NumVend_Vdi = {2} AND " & _
                                                    "NumParc_Vdi = {3} AND " & _
                                                    "NumParcGer_Vdi = {4} AND " & _
                                                    "TipoParc_Vdi = '{5}'", objVenda.Empresa, objVenda.Obra, objVenda.Numero, objParcela.NumeroParcela, objParcela.NumeroParcelaGeral, objParcela.TipoParcela)
                            recDesImp = listaVendasExportadas(13).Clone(LockTypeEnum.adLockUnspecified)
                            recDesImp.Filter = strFiltro


                            'consolta os recebimentos parciais
                            strFiltro = String.Format("Empresa_Rpd = {0} AND " & _
                                                    " Obra_Rpd = '{1}' AND " & _
                                                    "NumVend_Rpd = {2} AND " & _
                                                    "NumParc_Rpd = {3} AND " & _
                                                    "NumParcGer_Rpd = {4} AND " & _
                                                    "Tipo_Rpd = '{5}'", objVenda.Empresa, objVenda.Obra, objVenda.Numero, objParcela.NumeroParcela, objParcela.NumeroParcelaGeral, objParcela.TipoParcela)
                            ' Partial receipts from index 6 use the same six-part key with the
                            ' _Rpd columns. They are passed as a fifth recordset, which is the
                            ' only difference from the open-parcel path.
                            Dim recRecebimentoParcial As Recordset = listaVendasExportadas(6).Clone(LockTypeEnum.adLockUnspecified)
                            recRecebimentoParcial.Filter = strFiltro

                            objParcela = importador.PreencheDadosItensDaParcela(objParcela, recDesCon, recDesCus, recDesImp, recRecebimentoParcial)
                            objVenda.Parcelas.Add(objParcela)
                        End If
                        RecordAux.MoveNext()
                    End While

                    Dim NumNovaVend_int As Integer = 0
                    ' Concatenating the field with "" turns a database null into an empty string,
                    ' so null and empty values both skip the number. A value that is not an
                    ' integer leaves NumNovaVenda as it was. The field is column 106 of the Vendas
                    ' sheet.
                    If Not String.IsNullOrEmpty(RecordVenda.Fields("NumNovaVend_vhist").Value & "") Then
                        If Integer.TryParse(RecordVenda.Fields("NumNovaVend_vhist").Value, NumNovaVend_int) Then
                            objVenda.Historico.NumNovaVenda = NumNovaVend_int
                        End If
                    End If

                    ' The cession signing date can arrive either as a DateTime or as text. Text is
                    ' parsed with the current culture, and a null or unparsable value leaves
                    ' DataAssinatura as it was. The field is column 105 of the Vendas sheet.
                    Dim sAux As Object = RecordVenda.Fields("DataAssinaturaCessao_vhist").Value
                    If Not IsDBNull(sAux) Then
                        If TypeOf sAux Is DateTime Then
                            objVenda.Historico.DataAssinatura = CDate(sAux)
                        Else
                            Dim dtAssinatura As DateTime
                            If DateTime.TryParse(sAux.ToString, dtAssinatura) Then
                                objVenda.Historico.DataAssinatura = dtAssinatura
                            End If
                        End If
                    End If


                    ' Only sales the importer could build reach the result, in the order of the
                    ' sales table, each with all of its child collections already attached.
                    listaVendas.Add(objVenda)
                End If

                RecordVenda.MoveNext()
            End While

            Return listaVendas

        Catch
            Throw
        Finally
            ' The Finally block closes every recordset and clears the caller's list whether
            ' translation succeeded or threw. Any other use of the recordsets, such as saving a
            ' workbook, must therefore happen before this method is called.
            For Each rec In listaVendasExportadas
                rec.Close()
            Next
            listaVendasExportadas.Clear()
            listaVendasExportadas = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Exporta planilha de entrada
    ''' </summary>
    ''' <param name="diretorio"></param>
    ''' <param name="nomeArquivo"></param>
    ''' <remarks></remarks>
    Public Function ExportarVendasEmExcel(ByVal diretorio As String, ByVal nomeArquivo As String, ByVal listaVendasExportadas As List(Of Recordset)) As List(Of Venda)
        Try

            ' GerarPlanilhaVazia defines sixteen sheets in the same order as the recordset list,
            ' so recordset n fills sheet n. The list must therefore hold at least sixteen entries,
            ' or the assignments below throw.
            Dim arquivoExcel As ArquivoExcel = GerarPlanilhaVazia(diretorio, nomeArquivo)

            arquivoExcel.planilhas(0).Dados = listaVendasExportadas(0)
            arquivoExcel.planilhas(1).Dados = listaVendasExportadas(1)
            arquivoExcel.planilhas(2).Dados = listaVendasExportadas(2)
            arquivoExcel.planilhas(3).Dados = listaVendasExportadas(3)
            arquivoExcel.planilhas(4).Dados = listaVendasExportadas(4)
            arquivoExcel.planilhas(5).Dados = listaVendasExportadas(5)
            arquivoExcel.planilhas(6).Dados = listaVendasExportadas(6)
            arquivoExcel.planilhas(7).Dados = listaVendasExportadas(7)
            arquivoExcel.planilhas(8).Dados = listaVendasExportadas(8)
            arquivoExcel.planilhas(9).Dados = listaVendasExportadas(9)
            arquivoExcel.planilhas(10).Dados = listaVendasExportadas(10)
            arquivoExcel.planilhas(11).Dados = listaVendasExportadas(11)
            arquivoExcel.planilhas(12).Dados = listaVendasExportadas(12)
            arquivoExcel.planilhas(13).Dados = listaVendasExportadas(13)
            arquivoExcel.planilhas(14).Dados = listaVendasExportadas(14)
            arquivoExcel.planilhas(15).Dados = listaVendasExportadas(15)
            ' The workbook is saved before translation, because translation closes the recordsets
            ' the sheets were just given.
            arquivoExcel.Salvar()

            ' The translated sales are returned. By the time this returns, the caller's list has
            ' been emptied by the translation step.
            Return TraduzListaRecordSetVendasEmObjeto(listaVendasExportadas)

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exporta arquivo de saída utilizando dataset
    ''' </summary>
    ''' <param name="diretorio"></param>
    ''' <param name="nomeArquivo"></param>
    ''' <param name="listaVendasExportadas"></param>
    ''' <remarks></remarks>
    Public Function ExportarVendasEmExcel_DataSetToExcel(ByVal diretorio As String, ByVal nomeArquivo As String, ByVal listaVendasExportadas As List(Of Recordset)) As List(Of Venda)
        Try

            Dim arquivoExcel As New ArquivoExcel
            Dim dsResultado As New DataSet
            Dim dtResultado As New DataTable
            Dim listPlanilhas As List(Of Planilha)

            ' Besides returning the sixteen sheet definitions, this call writes an empty template
            ' to the target path. DataSetToExcel then writes the data to that same path.
            listPlanilhas = GerarPlanilhaVaziaSemExcel(diretorio & "\" & nomeArquivo)
            ' The loop count comes from the sheet list, sixteen entries, so the recordset list
            ' must have at least as many entries or the index lookup throws.
            For index As Integer = 0 To listPlanilhas.Count - 1
                dtResultado = MetodosGerais.ConverterRecordSetToDataSet(listaVendasExportadas(index)).Tables(0)
                ' Each table takes the name of the sheet at the same position, so index 5 becomes
                ' "Recebidas" and index 15 becomes "VendasFiancas".
                dtResultado.TableName = listPlanilhas(index).Nome
                ' A DataTable can belong to only one DataSet, so it is removed from the DataSet
                ' the converter created before being added to dsResultado. Without this,
                ' Tables.Add would throw because the table already has an owner.
                dtResultado.DataSet.Tables.Remove(dtResultado.TableName)
                dsResultado.Tables.Add(dtResultado)
            Next

            ' The workbook path is built the same way as the template path above, so the template
            ' and the data go to one file.
            arquivoExcel.DataSetToExcel(dsResultado, diretorio & "\" & nomeArquivo)

            ' Translation runs last because it closes and clears the recordsets the tables were
            ' converted from.
            Return TraduzListaRecordSetVendasEmObjeto(listaVendasExportadas)

        Catch
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Exporta arquivo de resumo e carteira utilizando dataset
    ''' </summary>
    ''' <param name="diretorio"></param>
    ''' <param name="nomeArquivo"></param>
    ''' <param name="listaVendasExportadas"></param>
    ''' <remarks></remarks>
    Public Sub ExportarVendasEmExcel_DataSetToExcel_ResumoCarteira(ByVal diretorio As String, ByVal nomeArquivo As String, ByVal listaVendasExportadas As Dictionary(Of String, Recordset))
        Dim arquivoExcel As New ArquivoExcel
        Dim dsResultado As New DataSet

        Try
            Dim dtResultado As New DataTable
            Dim index As Integer
            ' The Keys and Values of a Dictionary are enumerated in matching order, so reading
            ' both at the same position names each table after its own key. Each key becomes the
            ' name of one sheet in the workbook.
            For index = 0 To listaVendasExportadas.Count - 1
                dtResultado = MetodosGerais.ConverterRecordSetToDataSet(listaVendasExportadas.Values(index)).Tables(0)
                dtResultado.TableName = listaVendasExportadas.Keys(index)
                ' The table is detached from the converter's DataSet for the same ownership rule
                ' as in ExportarVendasEmExcel_DataSetToExcel; a key already used as a table name
                ' in dsResultado would make Tables.Add throw.
                dtResultado.DataSet.Tables.Remove(dtResultado.TableName)
                dsResultado.Tables.Add(dtResultado)
            Next

            arquivoExcel.DataSetToExcel(dsResultado, diretorio & "\" & nomeArquivo, listaVendasExportadas.Values(index))

        Catch
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' Exporta arquivo de resumo e carteira utilizando dataset
    ''' </summary>
    ''' <param name="diretorio"></param>
    ''' <param name="nomeArquivo"></param>
    ''' <param name="dicPlanilhasModelo"></param>
    ''' <remarks></remarks>
    Public Sub ExportarDadosEmExcel_DataSetToExcel_PlanilhasModelo(ByVal diretorio As String, ByVal nomeArquivo As String, ByVal dicPlanilhasModelo As Dictionary(Of String, Recordset))
        Dim arquivoExcel As New ArquivoExcel
        Dim dsResultado As New DataSet

        Try
            Dim dtResultado As New DataTable
            Dim index As Integer
            ' Same conversion as the summary export: each dictionary key names its table and
            ' becomes a sheet. The dictionary arrives from ExportarPlanilhaModelo, built by
            ' GerVenda.MontarPlanilhasModelo from the requested model list.
            For index = 0 To dicPlanilhasModelo.Count - 1
                dtResultado = MetodosGerais.ConverterRecordSetToDataSet(dicPlanilhasModelo.Values(index)).Tables(0)
                dtResultado.TableName = dicPlanilhasModelo.Keys(index)
                dtResultado.DataSet.Tables.Remove(dtResultado.TableName)
                dsResultado.Tables.Add(dtResultado)
            Next

            arquivoExcel.DataSetToExcel(dsResultado, diretorio & "\" & nomeArquivo, dicPlanilhasModelo.Values(index))

        Catch
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' Gera Planilhas vazia para preenchimento
    ''' </summary>
    ''' <param name="diretorio"></param>
    ''' <param name="nomeArquivo"></param>
    ''' <remarks></remarks>
    Public Sub GerarPlanilhaDeModelo(ByVal diretorio As String, ByVal nomeArquivo As String)
        Try
            ' Both steps target the folder, a backslash and the name. The template is first
            ' written without Excel, then the same sixteen sheets are built again as an
            ' ArquivoExcel and saved through it.
            GerarPlanilhaVaziaSemExcel(diretorio & "\" & nomeArquivo)
            GerarPlanilhaVazia(diretorio, nomeArquivo).Salvar()
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Gera Planilhas vazia para preenchimento
    ''' </summary>
    ''' <param name="diretorio"></param>
    ''' <param name="nomeArquivo"></param>
    ''' <remarks></remarks>
    Public Sub GerarPlanilhaDeModeloSemExcel(ByVal diretorio As String, ByVal nomeArquivo As String)
        Try
            ' The name is appended to diretorio with no separator added, so the caller's diretorio
            ' must already end with a backslash for the file to land inside that folder.
            GerarPlanilhaVaziaSemExcel(diretorio & nomeArquivo)
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Cria a planilha de venda vazia
    ''' </summary>
    ''' <returns>ArquivoExcel</returns>
    ''' <remarks></remarks>
    Private Function GerarPlanilhaVazia(ByVal diretorio As String, ByVal nomeArquivo As String) As ArquivoExcel
        ' The sheet order here is the contract for the recordset list: Vendas, ContasReceber,
        ' ItensVenda, PlanoIndexador, VendaClientes, Recebidas, Recebimentos, Comentarios,
        ' ControleComissao, VendasSeguro, VendaImposto, the three discount sheets, VendasVinculo
        ' and VendasFiancas. GerarPlanilhaVaziaSemExcel repeats the same order, so the two lists
        ' must change together.
        Dim arquivoExcel As New ArquivoExcel(diretorio, nomeArquivo)
        Try

            arquivoExcel.AdicionarPlanilha(CriarPlanilhaVendas)
            arquivoExcel.AdicionarPlanilha(CriarPlanilhaContasReceber)
            arquivoExcel.AdicionarPlanilha(CriarPlanilhaItens)
            arquivoExcel.AdicionarPlanilha(CriarPlanilhaPlanoIndexador)
            arquivoExcel.AdicionarPlanilha(CriarPlanilhaCliente)
            arquivoExcel.AdicionarPlanilha(CriarPlanilhaRecebidas)
            arquivoExcel.AdicionarPlanilha(CriarPlanilhaRecebimentos)
            arquivoExcel.AdicionarPlanilha(CriarPlanilhaComentario)
            arquivoExcel.AdicionarPlanilha(CriarPlanilhaComissao)
            arquivoExcel.AdicionarPlanilha(CriarPlanilhaSeguro)
            arquivoExcel.AdicionarPlanilha(CriarPlanilhaImposto)
            arquivoExcel.AdicionarPlanilha(CriarPlanilhaDescontoCondicional)
            arquivoExcel.AdicionarPlanilha(CriarPlanilhaDescontoCustas)
            arquivoExcel.AdicionarPlanilha(CriarPlanilhaDescontoImposto)
            arquivoExcel.AdicionarPlanilha(CriarPlanilhaVinculo)
            arquivoExcel.AdicionarPlanilha(CriarPlanilhaFianca)

            Return arquivoExcel

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cria a planilha de venda vazia
    ''' </summary>
    ''' <returns>ListPlanilhas</returns>
    ''' <remarks></remarks>
    Private Function GerarPlanilhaVaziaSemExcel(ByVal nomeArquivo As String) As List(Of Planilha)
        Dim arquivoExcel As New ArquivoExcel
        Dim stPlanilha As String = ""
        Dim stColunas As New StringBuilder
        Dim index, colIndex As Integer
        Dim ListaPlanilhas As New List(Of Planilha)
        Try

            'Gera Planilhas
            ListaPlanilhas.Add(CriarPlanilhaVendas)
            ' These are the same sixteen sheets in the same order as GerarPlanilhaVazia.
            ' ExportarVendasEmExcel_DataSetToExcel relies on that order when it pairs sheet names
            ' with recordset positions. The Prorrogacoes sheet is not part of this set.
            ListaPlanilhas.Add(CriarPlanilhaContasReceber)
            ListaPlanilhas.Add(CriarPlanilhaItens)
            ListaPlanilhas.Add(CriarPlanilhaPlanoIndexador)
            ListaPlanilhas.Add(CriarPlanilhaCliente)
            ListaPlanilhas.Add(CriarPlanilhaRecebidas)
            ListaPlanilhas.Add(CriarPlanilhaRecebimentos)
            ListaPlanilhas.Add(CriarPlanilhaComentario)
            ListaPlanilhas.Add(CriarPlanilhaComissao)
            ListaPlanilhas.Add(CriarPlanilhaSeguro)
            ListaPlanilhas.Add(CriarPlanilhaImposto)
            ListaPlanilhas.Add(CriarPlanilhaDescontoCondicional)
            ListaPlanilhas.Add(CriarPlanilhaDescontoCustas)
            ListaPlanilhas.Add(CriarPlanilhaDescontoImposto)
            ListaPlanilhas.Add(CriarPlanilhaVinculo)
            ListaPlanilhas.Add(CriarPlanilhaFianca)

            'formata os dados da planilha e coluna em string  | separa as planilhas / separa as colunas
            For index = 0 To ListaPlanilhas.Count - 1
                ' Each sheet name is followed by "|", including the last one, so two sheets give
                ' "Vendas|ContasReceber|"; the sheet string is passed on with that trailing pipe.
                stPlanilha += ListaPlanilhas(index).Nome & "|"

                For colIndex = 0 To ListaPlanilhas(index).Colunas.Count - 1
                    ' Column descriptions are joined with commas. The trailing comma is then cut
                    ' off and a "|" closes the sheet's column group, so each sheet's columns stay
                    ' separate.
                    stColunas.Append(ListaPlanilhas(index).Colunas(colIndex).Descricao & ",")
                Next
                If stColunas.Length > 0 Then
                    stColunas.Length -= 1
                End If
                stColunas.Append("|")
            Next

            ' After the loop only the final "|" is removed. Sheets A with columns x and y and B
            ' with column z give "x,y|z", while the sheet string stays "A|B|".
            If stColunas.Length > 0 Then
                stColunas.Length -= 1
            End If

            'cria as planilha em disco (vazias)
            arquivoExcel.GerarModeloSemDependenciaExcel(nomeArquivo, stPlanilha, stColunas.ToString)

            ' The definitions are returned only after the template is on disk, so one call gives
            ' callers both the file and the sheet list.
            Return ListaPlanilhas

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cria um nome de arquivo voltado para boleto no padrão:
    ''' NomeArquivo_Boletos.xml
    ''' </summary>
    ''' <param name="nomeArquivo"></param>
    ''' <returns></returns>
    ''' <remarks>Todo arquivo exportador de vendas, deverá ter o seu nome padrão concatenado com _Boletos.xml</remarks>
    Private Function RetornaNomeDoArquivoParaBoleto(ByVal nomeArquivo As String) As String
        ' A name with no dot simply gets the suffix, so "vendas" becomes "vendas_Boletos.xml".
        If Not nomeArquivo.Contains(".") Then
            Return nomeArquivo & "_Boletos.xml"
        Else
            Dim nome As String = String.Empty
            Dim listaDeExtencoesPossiveis As New List(Of String)
            listaDeExtencoesPossiveis.Add(".xml")
            listaDeExtencoesPossiveis.Add(".xlsx")
            listaDeExtencoesPossiveis.Add(".xls")

            ' The extension is everything from the last dot to the end, lowercased, so
            ' "Vendas.XLSX" yields ".xlsx" and "a.b.xml" yields ".xml".
            nome = nomeArquivo.Substring(nomeArquivo.LastIndexOf("."), (nomeArquivo.Length - nomeArquivo.LastIndexOf("."))).ToLower
            For Each s In listaDeExtencoesPossiveis
                ' A recognised extension is replaced by the suffix, so "a.b.xml" becomes
                ' "a.b_Boletos.xml". Any other extension is kept and the suffix is appended after
                ' it, so "dados.csv" becomes "dados.csv_Boletos.xml".
                If nome = s Then
                    Return nomeArquivo.Substring(0, nomeArquivo.LastIndexOf(".")) & "_Boletos.xml"
                End If
            Next
            Return nomeArquivo & "_Boletos.xml"
        End If
    End Function

    ''' <summary>
    ''' Exporta a Planilha de Demostração de Valores
    ''' </summary>
    ''' <param name="CaminhoENomeDoArquivo">Caminho completo + Arquivo a ser exportado</param>
    ''' <param name="pastasSelecionadas">Indica as pastas a serem exportadas separadas pelo caracter "|"</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExportarPlanilhaDemostracaoValores(ByVal CaminhoENomeDoArquivo As String, ByVal nomeDaTabela As String, ByVal pastasSelecionadas As String) As String
        Try

            Dim mensagem As String = ""
            ' A null path makes Trim throw, and the exception is rethrown. An empty or blank path
            ' returns a message without adding anything to Inconsistencias.
            If String.IsNullOrWhiteSpace(CaminhoENomeDoArquivo.Trim()) Then
                mensagem = "Caminho inválido: não preenchido."
                Return mensagem
            End If

            ' The path is split at its last backslash. "C:\rel\demo.xlsx" gives the folder
            ' "C:\rel" and the name "demo.xlsx". A path with no backslash, such as "demo.xlsx", is
            ' rejected with "Caminho inválido.".
            Dim index As Integer = CaminhoENomeDoArquivo.LastIndexOf("\")
            If index = -1 OrElse index = CaminhoENomeDoArquivo.Length Then
                mensagem = "Caminho inválido."
                Return mensagem
            End If

            Dim gerven As New Gerenciadores.GerVenda
            Dim dicionarioVenda As New Dictionary(Of String, Recordset)
            Dim xnomeArquivo As String = CaminhoENomeDoArquivo.Substring(index + 1)
            Dim xdiretorio As String = CaminhoENomeDoArquivo.Substring(0, index)

            ' The report data is assembled before the extension is checked, as a dictionary from
            ' sheet name to recordset built from the table name and the selected folders.
            dicionarioVenda = gerven.MontarPlanilhaDemostracaoValores(nomeDaTabela, pastasSelecionadas)

            ' Only .xls and .xlsx names are accepted, tested case-insensitively on the tail of the
            ' name in the same way as in Exportar.
            If Right(xnomeArquivo, ".xls".Length).ToLower.Equals(".xls") OrElse Right(xnomeArquivo, ".xlsx".Length).ToLower.Equals(".xlsx") Then
                ExportarVendasEmExcel_DataSetToExcel_ResumoCarteira(xdiretorio, xnomeArquivo, dicionarioVenda)
            Else
                ' An unsupported format is both recorded in Inconsistencias and returned as the
                ' message, unlike the path checks above, which only return it.
                _inconsistencias.Add("O formato de arquivo escolhido para exportação não é suportado.")
                Return "O formato de arquivo escolhido para exportação não é suportado."
            End If

            ' Success returns the empty message string, so callers treat an empty result as
            ' success and any other text as the reason for failure.
            Return mensagem

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Gera a Planilha Modelo
    ''' </summary>
    ''' <param name="caminhoENomeDoArquivo">Caminho completo + Arquivo a ser exportado</param>
    ''' <param name="listaModelosStr">Indica as planilhas a serem exportadas separadas pelo caracter "|" e, em seguida, as colunas, separadas por vírgula.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExportarPlanilhaModelo(ByVal caminhoENomeDoArquivo As String, ByVal listaModelosStr As String) As String
        Try
            ' The list string is split on "|" before the path is validated, so a null list string
            ' throws here and is turned into a returned message by the Catch below.
            Dim listaModelos() As String = listaModelosStr.Split("|"c)
            Dim msgValidacao As String = ""
            ' Path validation lives in ValidaCaminhoENomeDoArquivo. Any nonempty result is
            ' returned to the caller unchanged, and the dictionary is then never built.
            msgValidacao = ValidaCaminhoENomeDoArquivo(caminhoENomeDoArquivo)
            If msgValidacao <> "" Then Return msgValidacao

            Dim index As Integer = caminhoENomeDoArquivo.LastIndexOf("\")
            Dim xnomeArquivo As String = caminhoENomeDoArquivo.Substring(index + 1)
            ' Validation has ensured the path contains a backslash, so index is at least 0, and
            ' the split into folder and name mirrors ExportarPlanilhaDemostracaoValores.
            Dim xdiretorio As String = caminhoENomeDoArquivo.Substring(0, index)

            Dim gerven As New Gerenciadores.GerVenda
            Dim dicionarioPlanilhasModelo As New Dictionary(Of String, Recordset)

            ' GerVenda returns recordsets keyed by name, and each key becomes a sheet name in the
            ' workbook written below.
            dicionarioPlanilhasModelo = gerven.MontarPlanilhasModelo(listaModelos)

            If Right(xnomeArquivo, ".xls".Length).ToLower.Equals(".xls") OrElse Right(xnomeArquivo, ".xlsx".Length).ToLower.Equals(".xlsx") Then
                ExportarDadosEmExcel_DataSetToExcel_PlanilhasModelo(xdiretorio, xnomeArquivo, dicionarioPlanilhasModelo)
            Else
                _inconsistencias.Add("O formato de arquivo escolhido para exportação não é suportado.")
                Return "O formato de arquivo escolhido para exportação não é suportado."
            End If

            Return ""

        Catch ex As Exception
            ' Unlike the other public methods, this one turns every exception into a returned
            ' message and an Inconsistencias entry instead of rethrowing, so callers always
            ' receive a string: empty on success, otherwise the reason.
            _inconsistencias.Add(ex.Message)
            Return ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Verifica se a implementação do Caminho + Nome do Arquivo a ser exportado é válida.
    ''' </summary>
    ''' <param name="CaminhoENomeDoArquivo">Caminho completo + Arquivo a ser exportado</param>
    ''' <returns>Retorna uma mensagem de erro ou vazia.</returns>
    ''' <remarks></remarks>
    Private Function ValidaCaminhoENomeDoArquivo(ByVal CaminhoENomeDoArquivo As String) As String
        Try
            ' A null argument makes Trim throw. The Catch records the exception message and
            ' returns it, so this method reports a null path as text instead of throwing.
            If String.IsNullOrWhiteSpace(CaminhoENomeDoArquivo.Trim()) Then
                Return "Caminho inválido: não preenchido."
            End If

            ' The result is either a message or an empty string, never Nothing. Any path
            ' containing a backslash passes this check.
            Dim index As Integer = CaminhoENomeDoArquivo.LastIndexOf("\")
            If index = -1 OrElse index = CaminhoENomeDoArquivo.Length Then
                Return "Caminho inválido."
            End If

            Return ""

        Catch ex As Exception
            _inconsistencias.Add(ex.Message)
            Return ex.Message
        End Try

    End Function

#Region "Métodos para manipulação das planilhas"

    ''' <summary>
    ''' Cria objeto que representa a planilha de vendas
    ''' </summary>
    ''' <returns>Planilha</returns>
    Public Function CriarPlanilhaVendas() As Planilha
        Dim planilha As New Planilha
        Try
            planilha.Nome = "Vendas"
            ' Columns are added in key order from 1 to 106, so the bound must equal the highest
            ' key in DicionarioColunasPlanilhaVendas; a missing key would throw
            ' KeyNotFoundException. The dictionary function is called on each pass, so every
            ' column comes from a freshly built dictionary.
            For I As Integer = 1 To 106
                planilha.AdicionarColuna(DicionarioColunasPlanilhaVendas()(I))
            Next
            Return planilha
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cria objeto que representa a planilha de contas a receber
    ''' </summary>
    ''' <returns>Planilha</returns>
    Public Function CriarPlanilhaContasReceber() As Planilha
        Dim planilha As New Planilha
        Try
            planilha.Nome = "ContasReceber"

            ' The bound 58 equals the last key of DicionarioColunasPlanilhaContasReceber. This
            ' sheet sits at position 1 in the workbook and is filled from recordset index 1.
            For I As Integer = 1 To 58
                planilha.AdicionarColuna(DicionarioColunasPlanilhaContasReceber()(I))
            Next

            Return planilha
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cria objeto que representa a planilha de itens
    ''' </summary>
    ''' <returns>Planilha</returns>
    Public Function CriarPlanilhaItens() As Planilha
        Dim planilha As New Planilha
        Try
            planilha.Nome = "ItensVenda"

            ' Ten item columns. This sheet sits at position 2 and is fed by recordset index 2,
            ' which the translation filters on the first three columns.
            For I As Integer = 1 To 10
                planilha.AdicionarColuna(DicionarioColunasPlanilhaItens()(I))
            Next

            Return planilha
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cria objeto que representa a planilha de planos indexadores
    ''' </summary>
    ''' <returns>Planilha</returns>
    Public Function CriarPlanilhaPlanoIndexador() As Planilha
        Dim planilha As New Planilha
        Try
            planilha.Nome = "PlanoIndexador"

            ' Six columns, matching DicionarioColunasPlanilhaPlanoIndexador. This sheet sits at
            ' position 3 and is fed by recordset index 3.
            For I As Integer = 1 To 6
                planilha.AdicionarColuna(DicionarioColunasPlanilhaPlanoIndexador()(I))
            Next

            Return planilha
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cria objeto que representa a planilha de risco de cliente
    ''' </summary>
    ''' <returns>Planilha</returns>
    Public Function CriarPlanilhaCliente() As Planilha
        Dim planilha As New Planilha
        Try
            planilha.Nome = "VendaClientes"

            ' Nine columns. This sheet, VendaClientes, sits at position 4, and its first three
            ' columns are the ones TraduzListaRecordSetVendasEmObjeto filters on.
            For I As Integer = 1 To 9
                planilha.AdicionarColuna(DicionarioColunasPlanilhaCliente()(I))
            Next

            Return planilha
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cria objeto que representa a planilha de recebidas
    ''' </summary>
    ''' <returns>Planilha</returns>
    Public Function CriarPlanilhaRecebidas() As Planilha
        Dim planilha As New Planilha
        Try
            planilha.Nome = "Recebidas"

            ' The bound 85 equals the last key of DicionarioColunasPlanilhaRecebidas. This sheet
            ' sits at position 5 and holds the received parcels the translation reads after the
            ' open ones.
            For I As Integer = 1 To 85
                planilha.AdicionarColuna(DicionarioColunasPlanilhaRecebidas()(I))
            Next

            Return planilha
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cria objeto que representa a planilha de recebimentos
    ''' </summary>
    ''' <returns>Planilha</returns>
    Public Function CriarPlanilhaRecebimentos() As Planilha
        Dim planilha As New Planilha
        Try
            planilha.Nome = "Recebimentos"

            ' Fifty-seven columns. This sheet sits at position 6 and holds the partial receipts
            ' passed as the fifth recordset for received parcels.
            For I As Integer = 1 To 57
                planilha.AdicionarColuna(DicionarioColunasPlanilhaRecebimentos()(I))
            Next

            Return planilha
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cria objeto que representa a planilha de comentarios
    ''' </summary>
    ''' <returns>Planilha</returns>
    Public Function CriarPlanilhaComentario() As Planilha
        Dim planilha As New Planilha
        Try
            planilha.Nome = "Comentarios"

            ' Six columns. This sheet sits at position 7 and is filtered on plain Empresa, Obra
            ' and NumeroVenda.
            For I As Integer = 1 To 6
                planilha.AdicionarColuna(DicionarioColunasPlanilhaComentarios()(I))
            Next

            Return planilha
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cria objeto que representa a planilha de comissao
    ''' </summary>
    ''' <returns>Planilha</returns>
    Public Function CriarPlanilhaComissao() As Planilha
        Dim planilha As New Planilha
        Try
            planilha.Nome = "ControleComissao"

            ' Thirty-four columns. This sheet sits at position 8 and is fed by recordset index 8.
            For I As Integer = 1 To 34
                planilha.AdicionarColuna(DicionarioColunasPlanilhaComissao()(I))
            Next

            Return planilha
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cria objeto que representa a planilha de fiancas
    ''' </summary>
    ''' <returns>Planilha</returns>
    ''' <remarks>Antigo Importa977</remarks>
    Public Function CriarPlanilhaFianca() As Planilha
        Dim planilha As New Planilha
        Try
            planilha.Nome = "VendasFiancas"

            ' Nine columns. Although defined here before the insurance sheet, this one is added
            ' last to the workbook, at position 15.
            For I As Integer = 1 To 9
                planilha.AdicionarColuna(DicionarioColunasPlanilhaFianca()(I))
            Next

            Return planilha
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cria objeto que representa a planilha de seguros
    ''' </summary>
    ''' <returns>Planilha</returns>
    ''' <remarks>Antigo Importa950</remarks>
    Public Function CriarPlanilhaSeguro() As Planilha
        Dim planilha As New Planilha
        Try
            planilha.Nome = "VendasSeguro"

            ' Nine columns. This sheet sits at position 9 in the workbook, between the commission
            ' and tax sheets.
            For I As Integer = 1 To 9
                planilha.AdicionarColuna(DicionarioColunasPlanilhaSeguro()(I))
            Next

            Return planilha
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cria objeto que representa a planilha de imposto
    ''' </summary>
    ''' <returns>Planilha</returns>
    Public Function CriarPlanilhaImposto() As Planilha
        Dim planilha As New Planilha
        Try
            planilha.Nome = "VendaImposto"

            ' Eight columns. This sheet sits at position 10 and is fed by recordset index 10.
            For I As Integer = 1 To 8
                planilha.AdicionarColuna(DicionarioColunasPlanilhaImposto()(I))
            Next

            Return planilha
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cria objeto que representa a planilha de desconto condicional
    ''' </summary>
    ''' <returns>Planilha</returns>
    Public Function CriarPlanilhaDescontoCondicional() As Planilha
        Dim planilha As New Planilha
        Try
            planilha.Nome = "DescontoCondicionalVinculado"

            ' Twelve columns. This sheet sits at position 11; its first six columns form the
            ' parcel key used by the discount filter.
            For I As Integer = 1 To 12
                planilha.AdicionarColuna(DicionarioColunasPlanilhaDescontoCondicional()(I))
            Next

            Return planilha
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cria objeto que representa a planilha de desconto de custas
    ''' </summary>
    ''' <returns>Planilha</returns>
    Public Function CriarPlanilhaDescontoCustas() As Planilha
        Dim planilha As New Planilha
        Try
            planilha.Nome = "DescontoCustas"

            ' Sixteen columns. This sheet sits at position 12 and is filtered on the _Dct parcel
            ' key.
            For I As Integer = 1 To 16
                planilha.AdicionarColuna(DicionarioColunasPlanilhaDescontoCustas()(I))
            Next

            Return planilha
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cria objeto que representa a planilha de desconto de impostos
    ''' </summary>
    ''' <returns>Planilha</returns>
    Public Function CriarPlanilhaDescontoImposto() As Planilha
        Dim planilha As New Planilha
        Try
            planilha.Nome = "VendaDescontoImposto"

            ' Eleven columns. This sheet sits at position 13 and is filtered on the _Vdi parcel
            ' key, including TipoParc_Vdi.
            For I As Integer = 1 To 11
                planilha.AdicionarColuna(DicionarioColunasPlanilhaDescontoImposto()(I))
            Next

            Return planilha
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cria objeto que representa a planilha de prorrogações
    ''' </summary>
    ''' <returns>Planilha</returns>
    Public Function CriarPlanilhaProrrogacoes() As Planilha
        Dim planilha As New Planilha
        Try
            planilha.Nome = "Prorrogacoes"

            Dim colunas As Dictionary(Of Int32, Coluna) = DicionarioColunasPlanilhaProrrogacoes()
            For I As Integer = 1 To 11
                ' Key 6 is absent from DicionarioColunasPlanilhaProrrogacoes, so the ContainsKey
                ' test skips it and the sheet gets ten columns instead of throwing. This sheet is
                ' not part of the sixteen-sheet workbook.
                If colunas.ContainsKey(I) Then
                    planilha.AdicionarColuna(colunas(I))
                End If
            Next

            Return planilha
        Catch
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Cria objeto que representa a planilha de Vinculos de Vendas
    ''' </summary>
    ''' <returns>Planilha</returns>
    Public Function CriarPlanilhaVinculo() As Planilha
        Dim planilha As New Planilha
        Try
            planilha.Nome = "VendasVinculo"

            For I As Integer = 1 To 8
                ' Eight columns. This sheet sits at position 14 and is fed by recordset index 14,
                ' which the translation filters on the Link columns.
                planilha.AdicionarColuna(DicionarioColunasPlanilhaVinculo()(I))
            Next

            Return planilha
        Catch
            Throw
        End Try
    End Function

#End Region

#Region "DicionarioColunas"

    ''' <summary>
    ''' Dicionario com colunas da planilha de vendas
    ''' </summary>
    ''' <returns>Dictionary(of int32, Coluna)</returns>
    Public Function DicionarioColunasPlanilhaVendas() As Dictionary(Of Int32, Coluna)
        ' Keys fix the column order of the Vendas sheet and run from 1 to 106 with no gaps.
        ' Dictionary.Add throws on a repeated key, so adding a column means choosing the next
        ' unused number and raising the loop bound in CriarPlanilhaVendas.
        Dim dic As New Dictionary(Of Int32, Coluna)

        Try
            dic.Add(1, New Coluna("Empresa_Ven", GetType(Short)))
            dic.Add(2, New Coluna("Obra_Ven", GetType(String)))
            dic.Add(3, New Coluna("Num_Ven", GetType(Integer)))
            dic.Add(4, New Coluna("TipoVenda_Ven", GetType(Integer)))
            dic.Add(5, New Coluna("Vendedor_Ven", GetType(Integer)))
            ' Cliente_Ven is read during translation as the titular client number that is passed
            ' to the client loader.
            dic.Add(6, New Coluna("Cliente_Ven", GetType(Integer)))
            dic.Add(7, New Coluna("Data_Ven", GetType(Date)))
            dic.Add(8, New Coluna("Acrescimo_Ven", GetType(Decimal)))
            dic.Add(9, New Coluna("Desconto_Ven", GetType(Decimal)))
            dic.Add(10, New Coluna("ValProvisaoCurto_Ven", GetType(Decimal)))
            dic.Add(11, New Coluna("ValProvisaoLongo_Ven", GetType(Decimal)))
            dic.Add(12, New Coluna("Status_Ven", GetType(Integer)))
            dic.Add(13, New Coluna("DiaRepasse_Ven", GetType(Integer)))
            dic.Add(14, New Coluna("JurContrato_Ven", GetType(Int32)))
            dic.Add(15, New Coluna("AntecipaJurosLinear_Ven", GetType(Short)))
            dic.Add(16, New Coluna("PlanoIndexador_Ven", GetType(Byte)))
            dic.Add(17, New Coluna("CorrecaoProRata_Ven", GetType(Short)))
            dic.Add(18, New Coluna("CorrecaoCrescente_Ven", GetType(Short)))
            dic.Add(19, New Coluna("ReajusteAnual_Ven", GetType(Short)))
            dic.Add(20, New Coluna("GerarResiduo_Ven", GetType(Short)))
            dic.Add(21, New Coluna("DataBaseResiduo_Ven", GetType(Date)))
            dic.Add(22, New Coluna("AntecipaCorrecao_Ven", GetType(Short)))
            dic.Add(23, New Coluna("RetroagirIdx_Ven", GetType(Int32)))
            dic.Add(24, New Coluna("ZerarCorrecaoNegativa_Ven", GetType(Short)))
            dic.Add(25, New Coluna("PeriodoMesReajuste_Ven", GetType(Int32)))
            dic.Add(26, New Coluna("CarenciaAtraso_Ven", GetType(Int32)))
            dic.Add(27, New Coluna("CarenciaAtrasoCorrecao_Ven", GetType(Int32)))
            dic.Add(28, New Coluna("CorrecaoAtr_Ven", GetType(Short)))
            dic.Add(29, New Coluna("CobrarJurosRecPosChave_Ven", GetType(Int32)))
            dic.Add(30, New Coluna("CobrarTaxaBol_Ven", GetType(Int32)))
            dic.Add(31, New Coluna("MultaFracionada_Ven", GetType(Int32)))
            dic.Add(32, New Coluna("JuroAtrasoMensal_Ven", GetType(Int32)))
            dic.Add(33, New Coluna("Juros_Ven", GetType(Decimal)))
            dic.Add(34, New Coluna("Multa_Ven", GetType(Decimal)))
            dic.Add(35, New Coluna("DataIniContrato_Ven", GetType(Date)))
            dic.Add(36, New Coluna("DataFimContrato_Ven", GetType(Date)))
            dic.Add(37, New Coluna("SPEDPisCofins_Ven", GetType(Integer)))
            dic.Add(38, New Coluna("CorrecaoAtrasoPerson_Ven", GetType(Integer)))
            dic.Add(39, New Coluna("ContratoCEF_Ven", GetType(String)))
            dic.Add(40, New Coluna("DataCancel_Ven", GetType(Date)))
            dic.Add(41, New Coluna("CpfCnpjVendedor_Ven", GetType(String)))
            dic.Add(42, New Coluna("TipoPesVendedor_Ven", GetType(Integer)))
            dic.Add(43, New Coluna("JurosAnual_Ven", GetType(Integer)))
            dic.Add(44, New Coluna("PeriodoMesJuros_Ven", GetType(Integer)))
            dic.Add(45, New Coluna("User_Ven", GetType(String)))
            dic.Add(46, New Coluna("ValPrestServico_Ven", GetType(Decimal)))
            dic.Add(47, New Coluna("AnteciparCorrecaoProxPer_Ven", GetType(Short)))
            dic.Add(48, New Coluna("CodAtividade_Vsh", GetType(String)))
            dic.Add(49, New Coluna("ContratoCto_Vsh", GetType(Integer)))
            dic.Add(50, New Coluna("BaseAluguelPercentual_Vsh", GetType(Integer)))
            dic.Add(51, New Coluna("Area_Vsh", GetType(Decimal)))
            dic.Add(52, New Coluna("Frente_Vsh", GetType(Decimal)))
            dic.Add(53, New Coluna("Profundidade_Vsh", GetType(Decimal)))
            dic.Add(54, New Coluna("NumLocal_Vsh", GetType(Integer)))
            dic.Add(55, New Coluna("AluguelPercent_Vsh", GetType(Decimal)))
            dic.Add(56, New Coluna("TipoReceitaInformada_Vsh", GetType(Integer)))
            dic.Add(57, New Coluna("ValBaseFPP_Vsh", GetType(Integer)))
            dic.Add(58, New Coluna("ValPercenFPP_vsh", GetType(Integer)))
            dic.Add(59, New Coluna("ValorTot_Ven", GetType(Decimal)))
            dic.Add(60, New Coluna("IntExt_Ven", GetType(String)))
            dic.Add(61, New Coluna("StatusEscritura_Ven", GetType(String)))
            dic.Add(62, New Coluna("StatusCobranca_Ven", GetType(String)))
            dic.Add(63, New Coluna("DataCessao_Ven", GetType(Date)))
            dic.Add(64, New Coluna("CodDvg_Ven", GetType(Short)))
            dic.Add(65, New Coluna("NumFin_Ven", GetType(Short)))
            dic.Add(66, New Coluna("DataCad_Ven", GetType(Date)))
            dic.Add(67, New Coluna("TipoFianca_Ven", GetType(Integer)))
            dic.Add(68, New Coluna("Txt1Fianca_Ven", GetType(String)))
            dic.Add(69, New Coluna("Txt2Fianca_Ven", GetType(String)))
            dic.Add(70, New Coluna("Txt3Fianca_Ven", GetType(String)))
            dic.Add(71, New Coluna("DataFianca_Ven", GetType(Date)))
            dic.Add(72, New Coluna("ValFianca_Ven", GetType(Decimal)))
            dic.Add(73, New Coluna("NomeSegIncendio_Ven", GetType(String)))
            dic.Add(74, New Coluna("ApoliceSegIncendio_Ven", GetType(String)))
            dic.Add(75, New Coluna("ValSegIncendio_Ven", GetType(Decimal)))
            dic.Add(76, New Coluna("DataVencSegIncendio_Ven", GetType(Date)))
            dic.Add(77, New Coluna("HistLanc_Ven", GetType(String)))
            dic.Add(78, New Coluna("HistLancRec_Ven", GetType(String)))
            dic.Add(79, New Coluna("HistLancJurosCorrecao_Ven", GetType(String)))
            dic.Add(80, New Coluna("Atividade_Ven", GetType(Integer)))
            dic.Add(81, New Coluna("ValProvisaoCurtoBaixa_Ven", GetType(Decimal)))
            dic.Add(82, New Coluna("ValProvisaoLongoBaixa_Ven", GetType(Decimal)))
            dic.Add(83, New Coluna("ValProvisaoCurtoCessao_Ven", GetType(Decimal)))
            dic.Add(84, New Coluna("HistLancBaixaProvisao_Ven", GetType(String)))
            dic.Add(85, New Coluna("ValDescontoImposto_Ven", GetType(Decimal)))
            dic.Add(86, New Coluna("ValProvisaoLongoCessao_Ven", GetType(Decimal)))
            dic.Add(87, New Coluna("CapProvisaoCurtoBaixa_Ven", GetType(String)))
            dic.Add(88, New Coluna("CapProvisaoLongoBaixa_Ven", GetType(String)))
            dic.Add(89, New Coluna("CapProvisaoCurto_Ven", GetType(String)))
            dic.Add(90, New Coluna("CapProvisaoLongo_Ven", GetType(String)))
            dic.Add(91, New Coluna("CodigoUltimaManutencao", GetType(Integer)))
            dic.Add(92, New Coluna("RET_ven", GetType(Integer)))
            dic.Add(93, New Coluna("NumRet_ven", GetType(Integer)))
            dic.Add(94, New Coluna("NumCsf_ven", GetType(Integer)))
            dic.Add(95, New Coluna("UtilizarDescUltimaParc_ven", GetType(Short)))
            dic.Add(96, New Coluna("DataAssinatura_vfi", GetType(Date)))
            dic.Add(97, New Coluna("ValorFinanciado_vfi", GetType(Decimal)))
            dic.Add(98, New Coluna("ValorPreFinanciamento_vfi", GetType(Decimal)))
            dic.Add(99, New Coluna("TipoContrato_vcr", GetType(Short)))
            dic.Add(100, New Coluna("TipoAmortizacao_vcr", GetType(Short)))
            dic.Add(101, New Coluna("IndicePreObra_vcr", GetType(Short)))
            dic.Add(102, New Coluna("IndicePosObra_vcr", GetType(Short)))
            dic.Add(103, New Coluna("JurosAnual_vcr", GetType(Decimal)))
            dic.Add(104, New Coluna("AplicacaoJuros_vcr", GetType(Short)))
            ' Columns 105 and 106 are the history fields that TraduzListaRecordSetVendasEmObjeto
            ' reads directly from the sales recordset after the parcels are built.
            dic.Add(105, New Coluna("DataAssinaturaCessao_vhist", GetType(Date)))
            dic.Add(106, New Coluna("NumNovaVend_vhist", GetType(Short)))

            Return dic

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Dicionario com colunas da planilha de contas a receber
    ''' </summary>
    ''' <returns>Dictionary(Of Int32, Coluna)</returns>
    Public Function DicionarioColunasPlanilhaContasReceber() As Dictionary(Of Int32, Coluna)
        Dim dic As New Dictionary(Of Int32, Coluna)

        Try

            ' Columns 1 to 6 form the six-part parcel key. The discount filters repeat the same
            ' key with their own column suffixes for each open parcel.
            dic.Add(1, New Coluna("Empresa_Prc", GetType(Short)))
            dic.Add(2, New Coluna("Obra_Prc", GetType(String)))
            dic.Add(3, New Coluna("NumVend_Prc", GetType(Integer)))
            dic.Add(4, New Coluna("NumParc_Prc", GetType(Integer)))
            dic.Add(5, New Coluna("NumParcGer_Prc", GetType(Integer)))
            dic.Add(6, New Coluna("Tipo_Prc", GetType(String)))
            dic.Add(7, New Coluna("Data_Prc", GetType(Date)))
            dic.Add(8, New Coluna("Valor_Prc", GetType(Decimal)))
            dic.Add(9, New Coluna("ComoParc_Prc", GetType(String)))
            dic.Add(10, New Coluna("JurosParc_Prc", GetType(Decimal)))
            dic.Add(11, New Coluna("AmortParc_Prc", GetType(Integer)))
            dic.Add(12, New Coluna("BegEndParc_Prc", GetType(Integer)))
            dic.Add(13, New Coluna("DtIdxParc_Prc", GetType(Date)))
            dic.Add(14, New Coluna("DtJurParc_Prc", GetType(Date)))
            dic.Add(15, New Coluna("DtParc_Prc", GetType(Date)))
            dic.Add(16, New Coluna("TotParcGrupo_Prc", GetType(Integer)))
            dic.Add(17, New Coluna("TotParc_Prc", GetType(Integer)))
            dic.Add(18, New Coluna("GrupoIdx_Prc", GetType(Integer)))
            dic.Add(19, New Coluna("DtJurosComJuros_Prc", GetType(Byte)))
            dic.Add(20, New Coluna("IdxReaj_Prc", GetType(String)))
            dic.Add(21, New Coluna("NumPcb_Prc", GetType(Integer)))
            dic.Add(22, New Coluna("ValorResiduo_Prc", GetType(Decimal)))
            dic.Add(23, New Coluna("DataSegJuros_Prc", GetType(Date)))
            dic.Add(24, New Coluna("PorcSegJuros_Prc", GetType(Decimal)))
            dic.Add(25, New Coluna("CobrarCorrecao_Prc", GetType(Integer)))
            dic.Add(26, New Coluna("CobrarImposto_Prc", GetType(Integer)))
            dic.Add(27, New Coluna("CobrarJurosAtr_Prc", GetType(Integer)))
            dic.Add(28, New Coluna("CobrarMulta_Prc", GetType(Integer)))
            dic.Add(29, New Coluna("Obs_Prc", GetType(String)))
            dic.Add(30, New Coluna("OrigemCusta_Prc", GetType(Integer)))
            dic.Add(31, New Coluna("NumCtp_Prc", GetType(Integer)))
            dic.Add(32, New Coluna("CobrarTxAdm_Prc", GetType(Integer)))
            dic.Add(33, New Coluna("RepassarLocador_Prc", GetType(Integer)))
            dic.Add(34, New Coluna("CarenciaAtraso_Prc", GetType(Integer)))
            dic.Add(35, New Coluna("CarenciaAtrasoCorrecao_Prc", GetType(Integer)))
            dic.Add(36, New Coluna("CobrarJurosProRata_Prc", GetType(Integer)))
            dic.Add(37, New Coluna("TipoSeguro_Prc", GetType(Integer)))
            dic.Add(38, New Coluna("CobrarJurosProRataPrimeiroMes_Prc", GetType(Integer)))
            dic.Add(39, New Coluna("Origem_Prc", GetType(Integer)))
            dic.Add(40, New Coluna("ValorTaxaBol_Prc", GetType(Decimal)))
            dic.Add(41, New Coluna("DataPror_Prc", GetType(Date)))
            dic.Add(42, New Coluna("ValDescontoImposto_Prc", GetType(Decimal)))
            dic.Add(43, New Coluna("ValDescontoCusta_Prc", GetType(Decimal)))
            dic.Add(44, New Coluna("Cap_Prc", GetType(String)))
            dic.Add(45, New Coluna("CapAcrescimo_Prc", GetType(String)))
            dic.Add(46, New Coluna("CapCorrecao_Prc", GetType(String)))
            dic.Add(47, New Coluna("CapCorrecaoAtr_Prc", GetType(String)))
            dic.Add(48, New Coluna("CapDesconto_Prc", GetType(String)))
            dic.Add(49, New Coluna("CapDescontoAntec_Prc", GetType(String)))
            dic.Add(50, New Coluna("CapDescontoCondicional_Prc", GetType(String)))
            dic.Add(51, New Coluna("CapDescontoCusta_Prc", GetType(String)))
            dic.Add(52, New Coluna("CapJuros_Prc", GetType(String)))
            dic.Add(53, New Coluna("CapJurosAtr_Prc", GetType(String)))
            dic.Add(54, New Coluna("CapMulta_Prc", GetType(String)))
            dic.Add(55, New Coluna("CapRepasse_Prc", GetType(String)))
            dic.Add(56, New Coluna("CapTaxaBol_Prc", GetType(String)))
            dic.Add(57, New Coluna("DataIniPeriodoAluguel_prc", GetType(Date)))
            dic.Add(58, New Coluna("NumMdrPreferencial_prc", GetType(Integer)))

            Return dic
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Dicionario com colunas da planilha de itens de uma venda
    ''' </summary>
    ''' <returns>Dictionary(of Int32, Coluna)</returns>
    Public Function DicionarioColunasPlanilhaItens() As Dictionary(Of Int32, Coluna)
        Dim dic As New Dictionary(Of Int32, Coluna)
        Try
            ' The first three columns tie each item to its sale and are the fields the item filter
            ' matches.
            dic.Add(1, New Coluna("Empresa_Itv", GetType(Short)))
            dic.Add(2, New Coluna("Obra_Itv", GetType(String)))
            dic.Add(3, New Coluna("NumVend_Itv", GetType(Integer)))
            dic.Add(4, New Coluna("Produto_Itv", GetType(Integer)))
            dic.Add(5, New Coluna("CodPerson_Itv", GetType(Integer)))
            dic.Add(6, New Coluna("PrecoProc_Itv", GetType(Decimal)))
            dic.Add(7, New Coluna("Qtde_Itv", GetType(Decimal)))
            dic.Add(8, New Coluna("ValComissaoDir_Itv", GetType(Decimal)))
            dic.Add(9, New Coluna("PorcentComissao_Itv", GetType(Decimal)))
            dic.Add(10, New Coluna("UnicoItemDimob_itv", GetType(Integer)))

            Return dic

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Dicionário com colunas da planilha de planos indexadores de venda
    ''' </summary>
    ''' <returns>Dictionary(Of Int32, Coluna)</returns>
    Public Function DicionarioColunasPlanilhaPlanoIndexador() As Dictionary(Of Int32, Coluna)
        Dim dic As New Dictionary(Of Int32, Coluna)

        Try
            ' The translation filter uses these exact key column names, ObraVen_Pidx and
            ' NumVen_Pidx included, so a rename here must also be made in the filter string.
            dic.Add(1, New Coluna("Empresa_Pidx", GetType(Short)))
            dic.Add(2, New Coluna("ObraVen_Pidx", GetType(String)))
            dic.Add(3, New Coluna("NumVen_Pidx", GetType(Integer)))
            dic.Add(4, New Coluna("Data_Pidx", GetType(Date)))
            dic.Add(5, New Coluna("IdxReaj_Pidx", GetType(String)))
            dic.Add(6, New Coluna("GrupoIdx_Pidx", GetType(Integer)))

            Return dic
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Dicionário com colunas da planilha de cliente da venda
    ''' </summary>
    ''' <returns>Dictionary(Of Int32, Coluna)</returns>
    Public Function DicionarioColunasPlanilhaCliente() As Dictionary(Of Int32, Coluna)
        Dim dic As New Dictionary(Of Int32, Coluna)
        Try

            ' The first three columns are the sale key the client filter matches; the titular
            ' client is passed separately from the sales row.
            dic.Add(1, New Coluna("Empresa_CVen", GetType(Short)))
            dic.Add(2, New Coluna("Obra_CVen", GetType(String)))
            dic.Add(3, New Coluna("Num_CVen", GetType(Integer)))
            dic.Add(4, New Coluna("Cliente_CVen", GetType(Integer)))
            dic.Add(5, New Coluna("Tipo_CVen", GetType(Short)))
            dic.Add(6, New Coluna("PorcTitular_CVen", GetType(Decimal)))
            dic.Add(7, New Coluna("EmiteBoleto_CVen", GetType(Integer)))
            dic.Add(8, New Coluna("CpfCnpjCliente_CVen", GetType(String)))
            dic.Add(9, New Coluna("TipoPesCliente_CVen", GetType(Integer)))

            Return dic
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Dicionário com colunas da planilha de recebimentos
    ''' </summary>
    ''' <returns>Dictionary(Of Int32, Coluna)</returns>
    Public Function DicionarioColunasPlanilhaRecebimentos() As Dictionary(Of Int32, Coluna)
        Dim dic As New Dictionary(Of Int32, Coluna)
        Try
            ' Columns 1 to 6 are the key the partial-receipt filter matches for each received
            ' parcel.
            dic.Add(1, New Coluna("Empresa_Rpd", GetType(Short)))
            dic.Add(2, New Coluna("Obra_Rpd", GetType(String)))
            dic.Add(3, New Coluna("NumVend_Rpd", GetType(Integer)))
            dic.Add(4, New Coluna("NumParc_Rpd", GetType(Integer)))
            dic.Add(5, New Coluna("NumParcGer_Rpd", GetType(Integer)))
            dic.Add(6, New Coluna("Tipo_Rpd", GetType(String)))
            dic.Add(7, New Coluna("TipoRpg_Rpd", GetType(String)))
            dic.Add(8, New Coluna("PercentValor_Rpd", GetType(Decimal)))
            dic.Add(9, New Coluna("ProrrogaChq_Rpd", GetType(Date)))
            dic.Add(10, New Coluna("DescTit_Rpd", GetType(String)))
            dic.Add(11, New Coluna("BancoDep_Rpd", GetType(Short)))
            dic.Add(12, New Coluna("AgenciaDep_Rpd", GetType(String)))
            dic.Add(13, New Coluna("ContaDep_Rpd", GetType(String)))
            dic.Add(14, New Coluna("DataDep_Rpd", GetType(Date)))
            dic.Add(15, New Coluna("Conciliado_Rpd", GetType(Integer)))
            dic.Add(16, New Coluna("DataConciliacao_Rpd", GetType(Date)))
            dic.Add(17, New Coluna("Cheque_Rpd", GetType(String)))
            dic.Add(18, New Coluna("BancoChq_Rpd", GetType(Short)))
            dic.Add(19, New Coluna("AgenciaChq_Rpd", GetType(String)))
            dic.Add(20, New Coluna("ContaChq_Rpd", GetType(String)))
            dic.Add(21, New Coluna("DataCad_Rpd", GetType(Date)))
            dic.Add(22, New Coluna("UserResp_Rpd", GetType(String)))
            dic.Add(23, New Coluna("User_Rpd", GetType(String)))
            dic.Add(24, New Coluna("DataDev_Rpd", GetType(Date)))
            dic.Add(25, New Coluna("PercentPrinc_Rpd", GetType(Decimal)))
            dic.Add(26, New Coluna("PercentCorr_Rpd", GetType(Decimal)))
            dic.Add(27, New Coluna("PercentCorrEmb_Rpd", GetType(Decimal)))
            dic.Add(28, New Coluna("PercentCorrAtr_Rpd", GetType(Decimal)))
            dic.Add(29, New Coluna("PercentJurComp_Rpd", GetType(Decimal)))
            dic.Add(30, New Coluna("PercentJurCompEmb_Rpd", GetType(Decimal)))
            dic.Add(31, New Coluna("PercentJurAtr_Rpd", GetType(Decimal)))
            dic.Add(32, New Coluna("PercentMultaAtr_Rpd", GetType(Decimal)))
            dic.Add(33, New Coluna("PercentAcres_Rpd", GetType(Decimal)))
            dic.Add(34, New Coluna("PercentDesc_Rpd", GetType(Decimal)))
            dic.Add(35, New Coluna("PercentDescAntec_Rpd", GetType(Decimal)))
            dic.Add(36, New Coluna("PercentDescontoCusta_Rpd", GetType(Decimal)))
            dic.Add(37, New Coluna("PercentDescontoImposto_Rpd", GetType(Decimal)))
            dic.Add(38, New Coluna("PercentDescontoCondicional_Rpd", GetType(Decimal)))
            dic.Add(39, New Coluna("PercentTaxaBol_Rpd", GetType(Decimal)))
            dic.Add(40, New Coluna("HistLancRec_Rpd", GetType(String)))
            dic.Add(41, New Coluna("NumTerminal_Rpd", GetType(Integer)))
            dic.Add(42, New Coluna("NSU_Rpd", GetType(String)))
            dic.Add(43, New Coluna("CodAutorizacao_Rpd", GetType(String)))
            dic.Add(44, New Coluna("ValorTaxaCartao_Rpd", GetType(Decimal)))
            dic.Add(45, New Coluna("Modalidade_Rpd", GetType(Short)))
            dic.Add(46, New Coluna("TotalParcelas_Rpd", GetType(Short)))
            dic.Add(47, New Coluna("NumResumoVenda_Rpd", GetType(String)))
            dic.Add(48, New Coluna("DataEs_Rpd", GetType(Date)))
            dic.Add(49, New Coluna("UsuarioEs_Rpd", GetType(String)))
            dic.Add(50, New Coluna("ValorEs_Rpd", GetType(Decimal)))
            dic.Add(51, New Coluna("NaturezaEs_Rpd", GetType(String)))
            dic.Add(52, New Coluna("CapEs_Rpd", GetType(String)))
            dic.Add(53, New Coluna("MesPlEs_Rpd", GetType(Date)))
            dic.Add(54, New Coluna("NumDocEs_Rpd", GetType(String)))
            dic.Add(55, New Coluna("HistLancEs_Rpd", GetType(String)))
            dic.Add(56, New Coluna("DataCadEs_Rpd", GetType(Date)))
            dic.Add(57, New Coluna("NumMdr_Rpd", GetType(Integer)))

            Return dic
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Dicionário com colunas da planilha de recebidas
    ''' </summary>
    ''' <returns>Dictionary(Of Int32, Coluna)</returns>
    Public Function DicionarioColunasPlanilhaRecebidas() As Dictionary(Of Int32, Coluna)
        Dim dic As New Dictionary(Of Int32, Coluna)
        Try
            ' The first three columns are the key used to select a sale's received parcels from
            ' recordset index 5.
            dic.Add(1, New Coluna("Empresa_Rec", GetType(Short)))
            dic.Add(2, New Coluna("Obra_Rec", GetType(String)))
            dic.Add(3, New Coluna("NumVend_Rec", GetType(Integer)))
            dic.Add(4, New Coluna("NumParc_Rec", GetType(Integer)))
            dic.Add(5, New Coluna("NumParcGer_Rec", GetType(Integer)))
            dic.Add(6, New Coluna("Tipo_Rec", GetType(String)))
            dic.Add(7, New Coluna("Data_Rec", GetType(Date)))
            dic.Add(8, New Coluna("Valor_Rec", GetType(Decimal)))
            dic.Add(9, New Coluna("VlJurosParc_Rec", GetType(Decimal)))
            dic.Add(10, New Coluna("VlCorrecao_Rec", GetType(Decimal)))
            dic.Add(11, New Coluna("VlMulta_Rec", GetType(Decimal)))
            dic.Add(12, New Coluna("VlCorrecaoAtr_Rec", GetType(Decimal)))
            dic.Add(13, New Coluna("VlJuros_Rec", GetType(Decimal)))
            dic.Add(14, New Coluna("VlDesconto_Rec", GetType(Decimal)))
            dic.Add(15, New Coluna("VlAcres_Rec", GetType(Decimal)))
            dic.Add(16, New Coluna("DataVenci_Rec", GetType(Date)))
            dic.Add(17, New Coluna("JurosParc_Rec", GetType(Decimal)))
            dic.Add(18, New Coluna("ComoParc_Rec", GetType(String)))
            dic.Add(19, New Coluna("IdxReaj_Rec", GetType(String)))
            dic.Add(20, New Coluna("AmortParc_Rec", GetType(Integer)))
            dic.Add(21, New Coluna("BegEndParc_Rec", GetType(Integer)))
            dic.Add(22, New Coluna("DtIdxParc_Rec", GetType(Date)))
            dic.Add(23, New Coluna("DtJurParc_Rec", GetType(Date)))
            dic.Add(24, New Coluna("TotParcGrupo_Rec", GetType(Integer)))
            dic.Add(25, New Coluna("TotParc_Rec", GetType(Integer)))
            dic.Add(26, New Coluna("DtParc_Rec", GetType(Date)))
            dic.Add(27, New Coluna("GrupoIdx_Rec", GetType(Integer)))
            dic.Add(28, New Coluna("DtJurosComJuros_Rec", GetType(Byte)))
            dic.Add(29, New Coluna("DtCalReaj_Rec", GetType(Date)))
            dic.Add(30, New Coluna("NumPcb_Rec", GetType(Integer)))
            dic.Add(31, New Coluna("ValorResiduo_Rec", GetType(Decimal)))
            dic.Add(32, New Coluna("DataSegJuros_Rec", GetType(Date)))
            dic.Add(33, New Coluna("PorcSegJuros_Rec", GetType(Decimal)))
            dic.Add(34, New Coluna("CobrarCorrecao_Rec", GetType(Integer)))
            dic.Add(35, New Coluna("CobrarImposto_Rec", GetType(Integer)))
            dic.Add(36, New Coluna("CobrarJurosAtr_Rec", GetType(Integer)))
            dic.Add(37, New Coluna("CobrarMulta_Rec", GetType(Integer)))
            dic.Add(38, New Coluna("CobrarTxAdm_Rec", GetType(Integer)))
            dic.Add(39, New Coluna("NumCtp_Rec", GetType(Integer)))
            dic.Add(40, New Coluna("Obs_Rec", GetType(String)))
            dic.Add(41, New Coluna("OrigemCusta_Rec", GetType(Integer)))
            dic.Add(42, New Coluna("RepassarLocador_Rec", GetType(Integer)))
            dic.Add(43, New Coluna("CarenciaAtraso_Rec", GetType(Integer)))
            dic.Add(44, New Coluna("CarenciaAtrasoCorrecao_Rec", GetType(Integer)))
            dic.Add(45, New Coluna("CobrarJurosProRata_Rec", GetType(Integer)))
            dic.Add(46, New Coluna("TipoSeguro_Rec", GetType(Integer)))
            dic.Add(47, New Coluna("CobrarJurosProRataPrimeiroMes_Rec", GetType(Integer)))
            dic.Add(48, New Coluna("ValDescontoCondicional_Rec", GetType(Decimal)))
            dic.Add(49, New Coluna("ValDescontoCondicionalConf_Rec", GetType(Decimal)))
            dic.Add(50, New Coluna("User_Rec", GetType(String)))
            dic.Add(51, New Coluna("UserDesc_Rec", GetType(String)))
            dic.Add(52, New Coluna("Cap_Rec", GetType(String)))
            dic.Add(53, New Coluna("CapAcrescimo_Rec", GetType(String)))
            dic.Add(54, New Coluna("CapCorrecao_Rec", GetType(String)))
            dic.Add(55, New Coluna("CapCorrecaoAtr_Rec", GetType(String)))
            dic.Add(56, New Coluna("CapDesconto_Rec", GetType(String)))
            dic.Add(57, New Coluna("CapDescontoAntec_Rec", GetType(String)))
            dic.Add(58, New Coluna("CapDescontoCondicional_Rec", GetType(String)))
            dic.Add(59, New Coluna("CapDescontoCusta_Rec", GetType(String)))
            dic.Add(60, New Coluna("CapJuros_Rec", GetType(String)))
            dic.Add(61, New Coluna("CapJurosAtr_Rec", GetType(String)))
            dic.Add(62, New Coluna("CapMulta_Rec", GetType(String)))
            dic.Add(63, New Coluna("CapRepasse_Rec", GetType(String)))
            dic.Add(64, New Coluna("CapTaxaBol_Rec", GetType(String)))
            dic.Add(65, New Coluna("ValDescontoCustaConf_Rec", GetType(Decimal)))
            dic.Add(66, New Coluna("ValDescontoCusta_Rec", GetType(Decimal)))
            dic.Add(67, New Coluna("ValDescontoImpostoConf_Rec", GetType(Decimal)))
            dic.Add(68, New Coluna("ValDescontoImposto_Rec", GetType(Decimal)))
            dic.Add(69, New Coluna("VlAcresConf_Rec", GetType(Decimal)))
            dic.Add(70, New Coluna("VlCorrecaoAtrConf_Rec", GetType(Decimal)))
            dic.Add(71, New Coluna("VlCorrecaoConf_Rec", GetType(Decimal)))
            dic.Add(72, New Coluna("ValorConf_Rec", GetType(Decimal)))
            dic.Add(73, New Coluna("VlCorrecaoEmbConf_Rec", GetType(Decimal)))
            dic.Add(74, New Coluna("VlCorrecaoEmb_Rec", GetType(Decimal)))
            dic.Add(75, New Coluna("VlDescontoConf_Rec", GetType(Decimal)))
            dic.Add(76, New Coluna("VlJurosConf_Rec", GetType(Decimal)))
            dic.Add(77, New Coluna("VlJurosParcConf_Rec", GetType(Decimal)))
            dic.Add(78, New Coluna("VlJurosParcEmbConf_Rec", GetType(Decimal)))
            dic.Add(79, New Coluna("VlJurosParcEmb_Rec", GetType(Decimal)))
            dic.Add(80, New Coluna("VlMultaConf_Rec", GetType(Decimal)))
            dic.Add(81, New Coluna("OrigParc_Rec", GetType(Integer)))
            dic.Add(82, New Coluna("DataIniPeriodoAluguel_rec", GetType(Date)))
            dic.Add(83, New Coluna("GrupoDesconto_rpd", GetType(Int32)))
            dic.Add(84, New Coluna("Recebimento_rpd", GetType(Byte)))
            dic.Add(85, New Coluna("NumMdrPreferencial_rec", GetType(Integer)))

            Return dic
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Dicionário com colunas da planilha de comentarios
    ''' </summary>
    ''' <returns>Dictionary(Of Int32, Coluna)</returns>
    Public Function DicionarioColunasPlanilhaComentarios() As Dictionary(Of Int32, Coluna)
        Dim dic As New Dictionary(Of Int32, Coluna)
        Try
            ' Comments use the plain names Empresa, Obra and NumeroVenda, which is what the
            ' comments filter in the translation matches.
            dic.Add(1, New Coluna("Empresa", GetType(Short)))
            dic.Add(2, New Coluna("Obra", GetType(String)))
            dic.Add(3, New Coluna("NumeroVenda", GetType(Integer)))
            dic.Add(4, New Coluna("Comentario", GetType(String)))
            dic.Add(5, New Coluna("Usuario", GetType(String)))
            dic.Add(6, New Coluna("DataHoraCadastro", GetType(Date)))

            Return dic
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Dicionário com colunas da planilha de entrada de comissao da venda
    ''' </summary>
    ''' <returns>Dictionary(Of Int32, Coluna)</returns>
    Public Function DicionarioColunasPlanilhaComissao() As Dictionary(Of Int32, Coluna)
        Dim dic As New Dictionary(Of Int32, Coluna)
        Try
            ' The first three columns tie each commission row to its sale and are the fields the
            ' commission filter matches.
            dic.Add(1, New Coluna("Empresa_Ctrc", GetType(Short)))
            dic.Add(2, New Coluna("Obra_Ctrc", GetType(String)))
            dic.Add(3, New Coluna("NumVend_Ctrc", GetType(Integer)))
            dic.Add(4, New Coluna("CodPes_Ctrc", GetType(Integer)))
            dic.Add(5, New Coluna("CodCargo_Ctrc", GetType(String)))
            dic.Add(6, New Coluna("ValComissao_Ctrc", GetType(Decimal)))
            dic.Add(7, New Coluna("DataPgto_Ctrc", GetType(Date)))
            dic.Add(8, New Coluna("PorcentVenda_Ctrc", GetType(Decimal)))
            dic.Add(9, New Coluna("Status_Ctrc", GetType(Integer)))
            dic.Add(10, New Coluna("GerarProcesso_Ctrc", GetType(Integer)))
            dic.Add(11, New Coluna("DataLiberacao_Ctrc", GetType(Date)))
            dic.Add(12, New Coluna("UsrPagou_Ctrc", GetType(String)))
            dic.Add(13, New Coluna("UsrCancelou_Ctrc", GetType(String)))
            dic.Add(14, New Coluna("DataCancelou_Ctrc", GetType(Date)))
            dic.Add(15, New Coluna("Obs_Ctrc", GetType(String)))
            dic.Add(16, New Coluna("DataAcrescimo_Ctrc", GetType(Date)))
            dic.Add(17, New Coluna("UsrAcrescimo_Ctrc", GetType(String)))
            dic.Add(18, New Coluna("ValAcrescimo_Ctrc", GetType(Decimal)))
            dic.Add(19, New Coluna("DataDesconto_Ctrc", GetType(Date)))
            dic.Add(20, New Coluna("UsrDesconto_Ctrc", GetType(String)))
            dic.Add(21, New Coluna("ValDesconto_Ctrc", GetType(Decimal)))
            dic.Add(22, New Coluna("PgtoDireto_Ctrc", GetType(Integer)))
            dic.Add(23, New Coluna("TipoLanc_Ctrc", GetType(Integer)))
            dic.Add(24, New Coluna("CpfCnpjVendedor_Ctrc", GetType(String)))
            dic.Add(25, New Coluna("TipoPesVendedor_Ctrc", GetType(Integer)))
            dic.Add(26, New Coluna("UsrLiberacao_Ctrc", GetType(String)))
            dic.Add(27, New Coluna("EmpresaBanco_Ctrc", GetType(Short)))
            dic.Add(28, New Coluna("NumeroBanco_Ctrc", GetType(Integer)))
            dic.Add(29, New Coluna("ContaBanco_Ctrc", GetType(String)))
            dic.Add(30, New Coluna("DataPrevPgto_Ctrc", GetType(Date)))
            dic.Add(31, New Coluna("NumParc_ctrc", GetType(Integer)))
            dic.Add(32, New Coluna("NumParcGer_ctc", GetType(Integer)))
            dic.Add(33, New Coluna("TipoPar_ctc", GetType(String)))
            dic.Add(34, New Coluna("StatusEscritura_ctc", GetType(Integer)))

            Return dic
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Dicionário com colunas da planilha de fianças
    ''' </summary>
    ''' <returns>Dictionary(Of Int32, Coluna)</returns>
    ''' <remarks>Antigo Importa977</remarks>
    Public Function DicionarioColunasPlanilhaFianca() As Dictionary(Of Int32, Coluna)
        Dim dic As New Dictionary(Of Int32, Coluna)
        Try
            ' The first three columns are the key the guarantee filter matches against the current
            ' sale.
            dic.Add(1, New Coluna("Empresa_vf", GetType(Short)))
            dic.Add(2, New Coluna("Obra_vf", GetType(String)))
            dic.Add(3, New Coluna("NumVen_vf", GetType(Integer)))
            dic.Add(4, New Coluna("TipoFianca_vf", GetType(Integer)))
            dic.Add(5, New Coluna("Txt1Fianca_vf", GetType(String)))
            dic.Add(6, New Coluna("Txt2Fianca_vf", GetType(String)))
            dic.Add(7, New Coluna("Txt3Fianca_vf", GetType(String)))
            dic.Add(8, New Coluna("DataFianca_vf", GetType(Date)))
            dic.Add(9, New Coluna("ValFianca_vf", GetType(Decimal)))

            Return dic
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Dicionário com colunas da planilha de seguros
    ''' </summary>
    ''' <returns>Dictionary(Of Int32, Coluna)</returns>
    ''' <remarks>Antigo Importa950</remarks>
    Public Function DicionarioColunasPlanilhaSeguro() As Dictionary(Of Int32, Coluna)
        Dim dic As New Dictionary(Of Int32, Coluna)
        Try
            ' The first three columns are the key the insurance filter matches against the current
            ' sale.
            dic.Add(1, New Coluna("Empresa_Vseg", GetType(Short)))
            dic.Add(2, New Coluna("Obra_Vseg", GetType(String)))
            dic.Add(3, New Coluna("NumVend_Vseg", GetType(Integer)))
            dic.Add(4, New Coluna("Tipo_Vseg", GetType(Integer)))
            dic.Add(5, New Coluna("PorTaxa_Vseg", GetType(Integer)))
            dic.Add(6, New Coluna("Valor_Vseg", GetType(Decimal)))
            dic.Add(7, New Coluna("Cap_Vseg", GetType(String)))
            dic.Add(8, New Coluna("UsrCad_Vseg", GetType(String)))
            dic.Add(9, New Coluna("DataCad_Vseg", GetType(Date)))

            Return dic
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Dicionário com colunas da planilha de impostos
    ''' </summary>
    ''' <returns>Dictionary(Of Int32, Coluna)</returns>
    Public Function DicionarioColunasPlanilhaImposto() As Dictionary(Of Int32, Coluna)
        Dim dic As New Dictionary(Of Int32, Coluna)
        Try
            ' The first three columns are the key the tax filter matches against the current sale.
            dic.Add(1, New Coluna("Empresa_Vimp", GetType(Short)))
            dic.Add(2, New Coluna("Obra_Vimp", GetType(String)))
            dic.Add(3, New Coluna("NumVend_Vimp", GetType(Integer)))
            dic.Add(4, New Coluna("CodDescCon_Vimp", GetType(String)))
            dic.Add(5, New Coluna("CAP_Vimp", GetType(String)))
            dic.Add(6, New Coluna("ValBase_Vimp", GetType(Decimal)))
            dic.Add(7, New Coluna("PorcImposto_Vimp", GetType(Decimal)))
            dic.Add(8, New Coluna("HistLanc_Vimp", GetType(String)))

            Return dic
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Dicionário com colunas da planilha de desconto condicional
    ''' </summary>
    ''' <returns>Dictionary(Of Int32, Coluna)</returns>
    Public Function DicionarioColunasPlanilhaDescontoCondicional() As Dictionary(Of Int32, Coluna)
        Dim dic As New Dictionary(Of Int32, Coluna)
        Try
            ' The first six columns are the key the conditional discount filter matches for each
            ' parcel.
            dic.Add(1, New Coluna("Empresa_Dcv", GetType(Short)))
            dic.Add(2, New Coluna("Obra_Dcv", GetType(String)))
            dic.Add(3, New Coluna("NumVend_Dcv", GetType(Integer)))
            dic.Add(4, New Coluna("NumParc_Dcv", GetType(Integer)))
            dic.Add(5, New Coluna("NumParcGer_Dcv", GetType(Integer)))
            dic.Add(6, New Coluna("Tipo_Dcv", GetType(String)))
            dic.Add(7, New Coluna("TipoValor_Dcv", GetType(Integer)))
            dic.Add(8, New Coluna("Valor_Dcv", GetType(Decimal)))
            dic.Add(9, New Coluna("ReferenciaDataLimite_Dcv", GetType(Integer)))
            dic.Add(10, New Coluna("Dia_Dcv", GetType(Short)))
            dic.Add(11, New Coluna("UsrCad_Dcv", GetType(String)))
            dic.Add(12, New Coluna("DataCad_Dcv", GetType(Date)))

            Return dic
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Dicionário com colunas da planilha de desconto de custas
    ''' </summary>
    ''' <returns>Dictionary(Of Int32, Coluna)</returns>
    Public Function DicionarioColunasPlanilhaDescontoCustas() As Dictionary(Of Int32, Coluna)
        Dim dic As New Dictionary(Of Int32, Coluna)
        Try
            ' The first six columns are the key the cost discount filter matches for each parcel.
            dic.Add(1, New Coluna("Empresa_Dct", GetType(Short)))
            dic.Add(2, New Coluna("Obra_Dct", GetType(String)))
            dic.Add(3, New Coluna("NumVend_Dct", GetType(Integer)))
            dic.Add(4, New Coluna("NumParc_Dct", GetType(Integer)))
            dic.Add(5, New Coluna("NumParcGer_Dct", GetType(Integer)))
            dic.Add(6, New Coluna("Tipo_Dct", GetType(String)))
            dic.Add(7, New Coluna("Num_Dct", GetType(Integer)))
            dic.Add(8, New Coluna("ValCustas_Dct", GetType(Decimal)))
            dic.Add(9, New Coluna("UsrCad_Dct", GetType(String)))
            dic.Add(10, New Coluna("DataCad_Dct", GetType(Date)))
            dic.Add(11, New Coluna("NumCtp_Dct", GetType(Integer)))
            dic.Add(12, New Coluna("CobrarTxAdm_Dct", GetType(Integer)))
            dic.Add(13, New Coluna("RepassarLocador_Dct", GetType(Integer)))
            dic.Add(14, New Coluna("CobrarCPMF_Dct", GetType(Integer)))
            dic.Add(15, New Coluna("Obs_Dct", GetType(String)))
            dic.Add(16, New Coluna("CapRepasse_Dct", GetType(String)))

            Return dic
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Dicionário com colunas da planilha de desconto de impostos
    ''' </summary>
    ''' <returns>Dictionary(Of Int32, Coluna)</returns>
    Public Function DicionarioColunasPlanilhaDescontoImposto() As Dictionary(Of Int32, Coluna)
        Dim dic As New Dictionary(Of Int32, Coluna)
        Try
            ' The first six columns are the key the tax discount filter matches for each parcel,
            ' with TipoParc_Vdi holding the parcel type.
            dic.Add(1, New Coluna("Empresa_Vdi", GetType(Short)))
            dic.Add(2, New Coluna("Obra_Vdi", GetType(String)))
            dic.Add(3, New Coluna("NumVend_Vdi", GetType(Integer)))
            dic.Add(4, New Coluna("NumParc_Vdi", GetType(Integer)))
            dic.Add(5, New Coluna("NumParcGer_Vdi", GetType(Integer)))
            dic.Add(6, New Coluna("TipoParc_Vdi", GetType(String)))
            dic.Add(7, New Coluna("TipoImposto_Vdi", GetType(Integer)))
            dic.Add(8, New Coluna("CAP_Vdi", GetType(String)))
            dic.Add(9, New Coluna("ValBase_Vdi", GetType(Decimal)))
            dic.Add(10, New Coluna("PorcImposto_Vdi", GetType(Decimal)))
            dic.Add(11, New Coluna("HistLanc_Vdi", GetType(String)))

            Return dic
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Dicionario com colunas da planilha de prorrogações
    ''' </summary>
    ''' <returns>Dictionary(Of Int32, Coluna)</returns>
    Public Function DicionarioColunasPlanilhaProrrogacoes() As Dictionary(Of Int32, Coluna)
        Dim dic As New Dictionary(Of Int32, Coluna)
        Try
            ' Key 6 is left out, which is why CriarPlanilhaProrrogacoes checks ContainsKey before
            ' adding each column.
            dic.Add(1, New Coluna("Empresa_ProR", GetType(Short)))
            dic.Add(2, New Coluna("Obra_ProR", GetType(String)))
            dic.Add(3, New Coluna("NumVend_ProR", GetType(Integer)))
            dic.Add(4, New Coluna("NumParc_ProR", GetType(Integer)))
            dic.Add(5, New Coluna("NumParcGer_ProR", GetType(Integer)))
            dic.Add(7, New Coluna("Chave_ProR", GetType(String)))
            dic.Add(8, New Coluna("TipoPror_ProR", GetType(Integer)))
            dic.Add(9, New Coluna("NumProrrog_ProR", GetType(Integer)))
            dic.Add(10, New Coluna("Data_ProR", GetType(Date)))
            dic.Add(11, New Coluna("Usuario_ProR", GetType(String)))

            Return dic
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Dicionário com colunas da planilha de Vinculos entre Vendas
    ''' </summary>
    ''' <returns>Dictionary(Of Int32, Coluna)</returns>
    Public Function DicionarioColunasPlanilhaVinculo() As Dictionary(Of Int32, Coluna)
        Dim dic As New Dictionary(Of Int32, Coluna)
        Try
            ' Columns 1 to 3 are matched against the key of the sale being translated; columns 4
            ' to 6 hold a second sale key for the same row.
            dic.Add(1, New Coluna("EmpresaLink_Vvc", GetType(Short)))
            dic.Add(2, New Coluna("ObraLink_Vvc", GetType(String)))
            dic.Add(3, New Coluna("NumVendLink_Vvc", GetType(Integer)))
            dic.Add(4, New Coluna("Empresa_Vvc", GetType(Short)))
            dic.Add(5, New Coluna("Obra_Vvc", GetType(String)))
            dic.Add(6, New Coluna("NumVend_Vvc", GetType(Integer)))
            dic.Add(7, New Coluna("UsrCad_Vvc", GetType(String)))
            dic.Add(8, New Coluna("DataCad_Vvc", GetType(Date)))

            Return dic
        Catch
            Throw
        End Try
    End Function

#End Region

#End Region

End Class
End Namespace
