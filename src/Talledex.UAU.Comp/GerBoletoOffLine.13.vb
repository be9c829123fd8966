' Moves boleto data between this offline base and a central web service, either through an
' automatic sync or through XML files. Sincronismo reads the last-sync instant stored under
' ConfGeral/WDataUltimaExportacao. It pulls a boleto load from the service and writes it through
' the Gravar* routines, then pushes boletos whose DataAlt_Bol is at or after that instant. It
' advances the stored instant only when both directions succeed. The manual file exports also
' write that same setting, so running them moves the window used by the next automatic sync. Every
' method catches exceptions only to rethrow them, so failures reach the caller unchanged.
Partial Public Class GerBoletoOffLine

#Region "Boletos Reimpressos"
    ''' <summary>
    ''' Returns every boleto whose alteration date is at or after DataAlteracao. The comparison is
    ''' inclusive, so a row altered exactly at the last-sync instant is sent again rather than
    ''' skipped.
    ''' </summary>
    Public Function ObtenhaBoletosReimpressosProrrogados(ByVal DataAlteracao As DateTime) As List(Of ClassesXML.ReimpressaoBoletoOffline.BoletoReimpresso)
        Dim BoletoAux As New Repositorio.Boleto

        ' Only these six columns are loaded, so the mapping in DeParaBoletoEmBoletoReimpresso can
        ' read only these; any new mapped field needs its column added here as well.
        BoletoAux.Query.AddResultColumn("Banco_Bol")
        BoletoAux.Query.AddResultColumn("SeuNum_Bol")
        BoletoAux.Query.AddResultColumn("ValDoc_Bol")
        BoletoAux.Query.AddResultColumn("DataVenc_bol")
        BoletoAux.Query.AddResultColumn("LinhaDigitavel_Bol")
        BoletoAux.Query.AddResultColumn("DataAlt_Bol")


        BoletoAux.Query.AddWhereParemeter(DAL.WhereParameter.Conj.[And], "DataAlt_Bol", SqlDbType.DateTime, DAL.WhereParameter.Operand.MaiorIgual, DataAlteracao)
        BoletoAux.Query.Load("AND")

        Return DeParaBoletoEmBoletoReimpresso(BoletoAux)
    End Function

    ''' <summary>
    ''' Copies each loaded row into a BoletoReimpresso transfer object, keeping the query's row
    ''' order. An empty result yields an empty list, never Nothing, so callers can test Count
    ''' directly.
    ''' </summary>
    Private Function DeParaBoletoEmBoletoReimpresso(ByVal Boletos As Repositorio.Boleto) As List(Of ClassesXML.ReimpressaoBoletoOffline.BoletoReimpresso)
        Dim BoletosReimpresso As New List(Of ClassesXML.ReimpressaoBoletoOffline.BoletoReimpresso)
        Dim ClasseAuxiliar As ClassesXML.ReimpressaoBoletoOffline.BoletoReimpresso

        If Boletos.RowCount <= 0 Then
            Return BoletosReimpresso
        End If
        ' Each pass reads the row under the view's cursor through the repository properties and
        ' then advances. The loop therefore ends once MoveNext has passed the last row.
        While Not Boletos.DefaultView.EOF
            ClasseAuxiliar = New ClassesXML.ReimpressaoBoletoOffline.BoletoReimpresso()

            ClasseAuxiliar.Banco = Boletos.Banco_Bol
            ClasseAuxiliar.SeuNumero = Boletos.SeuNum_Bol
            ClasseAuxiliar.ValorBoleto = Boletos.ValDoc_Bol
            ClasseAuxiliar.DataVencimento = Boletos.DataVenc_bol
            ClasseAuxiliar.DataAlteracao = Boletos.DataAlt_Bol
            ClasseAuxiliar.LinhaDigitavel = Boletos.LinhaDigitavel_Bol

            BoletosReimpresso.Add(ClasseAuxiliar)

            Boletos.DefaultView.MoveNext()
        End While

        Return BoletosReimpresso
    End Function

#End Region
#Region "Importação Boleto Online"

    ' The account the web service's sync calls send: appSettings UsuarioWsGeral and SenhaWsGeral, the built-in one
    ' when they are not set.
    Private Shared ReadOnly UsuarioServicoGeral As String = If(System.Configuration.ConfigurationManager.AppSettings("UsuarioWsGeral"), "root")
    ''' <summary>
    ''' Both values are Shared ReadOnly, so appSettings are read once when the class is first used;
    ''' later changes to the config file are not picked up by a running process.
    ''' </summary>
    Private Shared ReadOnly SenhaServicoGeral As String = If(System.Configuration.ConfigurationManager.AppSettings("SenhaWsGeral"), "iupii")

#Region "ImportarBoleto"
    ''' <summary>
    ''' Imports the service's boleto load for changes since DataUltimoSincronismo. True means
    ''' nothing failed, which Sincronismo needs before it advances the sync date.
    ''' </summary>
    Private Function ImportarBoletos(ByVal DataUltimoSincronismo As Date) As Boolean

        'variavel declarada
        Dim XmlElementBoletosOff As Xml.XmlElement
        Dim XmlBoletosOff As New Xml.XmlDocument
        Dim ResultadoImportacao As New ResultadoExecucao
        Dim Msg As String
        'tratativa do importador de boletos

        Try
            XmlElementBoletosOff = ServicoGeral.ObtemCargaDeBoletos(UsuarioServicoGeral, SenhaServicoGeral, DataUltimoSincronismo)

            ' A Nothing element means the service has nothing to send; this counts as success, so
            ' it does not block the sync date from moving forward.
            If XmlElementBoletosOff Is Nothing Then Return True

            ' The XmlElement is re-parsed into its own XmlDocument because the import overload
            ' validates and deserializes a whole document.
            XmlBoletosOff.LoadXml(XmlElementBoletosOff.OuterXml)
            ResultadoImportacao = ImportarBoletosOffLine(XmlBoletosOff)

            'se importou com sucesso, alterar a data de ultimo sincronismo
            If ResultadoImportacao.Sucesso Then

                ' CStr and ToString use the current culture, so the logged period text follows the
                ' machine's regional date format.
                Msg = "Realizada importação de boletos gerados do período:  " & CStr(DataUltimoSincronismo) & " a " _
                     & DateTime.Now.ToString
                GravaLogDeEvento("Importação de boletos", Msg, "BoletoOff", "Importação", "ImportaBoleto")
                Return True
            Else
                GravaLogDeEvento("Importação de boletos", ResultadoImportacao.Mensagem, "BoletoOff", "Importação", "ImportaBoleto")
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Exportação Boleto Reimpresso"

    ''' <summary>
    ''' Sends boletos reprinted or extended locally since DataUltimoSincronismo to the service. It
    ''' returns True when there was nothing to send or the service accepted the data.
    ''' </summary>
    Private Function ExportarBoletos(ByVal DataUltimoSincronismo As Date) As Boolean
        Dim XmlBoletosReimp As Xml.XmlDocument
        Dim TextoRetorno As String

        Try
            XmlBoletosReimp = MontarXmlBoletosReimpressos(DataUltimoSincronismo)

            ' MontarXmlBoletosReimpressos returns Nothing when no boleto changed in the window,
            ' and that counts as a successful export.
            If XmlBoletosReimp Is Nothing Then Return True

            ' The web method signals success with Nothing or an empty string. Any other text is
            ' treated as its error message and is what gets logged.
            TextoRetorno = ServicoGeral.AtualizaDadosBoletosReimpressos(UsuarioServicoGeral, SenhaServicoGeral, XmlBoletosReimp)

            If String.IsNullOrEmpty(TextoRetorno) Then
                'O WebMethod retornou string Vazia ou Nothing, Exportacao feita com sucesso.
                Dim LogMsg As String = "Realizada exportação de boletos reimpressos do período: " & CStr(DataUltimoSincronismo) & " a " _
                     & DateTime.Now.ToString
                GravaLogDeEvento("Exportação de boletos", LogMsg, "BoletoOff", "Exportação", "ExportaBoleto")
                Return True
            Else
                GravaLogDeEvento("Exportação de boletos", TextoRetorno, "BoletoOff", "Exportação", "ExportaBoleto")
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#End Region

#Region "Sincronismo"

    ''' <summary>
    ''' Runs one automatic sync: import first, then export, both using the same stored window start.
    ''' </summary>
    Public Sub Sincronismo()

        'Gerenciadores
        Const TAG_CONF_GERAIS As String = "ConfGeral"

        Dim ConfiguracoesUAUBO As New GerConfiguracoesUAU
        Dim UltimoSincronismo As Date
        Dim gEvento As New GerEventos
        Dim ResultadoImportacao As Boolean
        Dim ResultadoExportacao As Boolean

        Try

            ' With no internet connection the sync ends quietly, and the stored date is left as it
            ' was.
            If Not TemConexaoComInternet() Then
                Exit Sub
            End If

            ' CDate on the stored text depends on the current culture. If the setting is absent,
            ' the empty default makes CDate throw, and the exception is rethrown to the caller.
            UltimoSincronismo = CDate(ConfiguracoesUAUBO.ConsultarConfigGerais(TAG_CONF_GERAIS, "WDataUltimaExportacao", ""))

            'chamada do metodo de Importação
            ResultadoImportacao = ImportarBoletos(UltimoSincronismo)

            'chamada do metodo de Exportação
            ResultadoExportacao = ExportarBoletos(UltimoSincronismo)

            'se exportou com sucesso, alterar a data de ultimo sincronismo
            If ResultadoImportacao AndAlso ResultadoExportacao Then
                ' The new window start is taken after both calls finish. If either call failed,
                ' the old date stays, so the next run re-requests and re-sends the same period.
                ConfiguracoesUAUBO.GravarConfigGerais(TAG_CONF_GERAIS, "WDataUltimaExportacao", DateTime.Now.ToString, False)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "ExportarBoletosBaseOnline"

    ''' <summary>
    ''' Permite que o usuário exporte manualmente os dados da base online.
    ''' </summary>
    ''' <param name="caminhoArquivo">Informe o caminho do arquivo que será criado.</param>
    ''' <param name="dataInformada">Informe a data que será usada como filtro da exportação.</param>
    ''' <returns>Retornará uma string vazia caso a exportação seja feita com sucesso.</returns>
    Public Function ExportarBoletosBaseOnlinePorArquivo(ByVal caminhoArquivo As String, ByVal dataInformada As String) As String

        Const TAG_CONF_GERAIS As String = "ConfGeral"

        Dim BoletoOff As New ClassesXML.ReimpressaoBoletoOffline.BoletoOff
        Dim ListaBoletosOffAExportar As New List(Of ClassesXML.ReimpressaoBoletoOffline.RecebAutoXML)
        Dim ListaBoletosOffAExcluir As New List(Of ClassesXML.ReimpressaoBoletoOffline.RecebAutoConfirmadoXML)
        Dim ConfiguracoesUAUBO As New GerConfiguracoesUAU
        Dim XmlBoletoOff As New Xml.XmlDocument
        Dim XMLSerializador As New Utilitarios.Web.XML.XMLSerializador

        Try
            ' dataInformada is converted with CDate, so it must be in a date format the current
            ' culture accepts.
            XmlBoletoOff = ObtenhaCargaDeBoletosDoServidor(CDate(dataInformada))

            ' When there is nothing to send, ObtenhaCargaDeBoletosDoServidor returns a document
            ' with no root element rather than Nothing. That is why the root element is checked
            ' too.
            If Not IsNothing(XmlBoletoOff) AndAlso XmlBoletoOff.DocumentElement IsNot Nothing Then
                Dim Xml As String

                Xml = XMLSerializador.Serializar(XmlBoletoOff)

                ' The False argument overwrites any existing file instead of appending, so each
                ' export produces a single XML document.
                Dim arquivo As New System.IO.StreamWriter(caminhoArquivo, False, System.Text.Encoding.UTF8)
                arquivo.Write(Xml.Trim)
                arquivo.Close()

                ' This writes the same setting Sincronismo reads. A manual export therefore moves
                ' the start of the next automatic import and export window to now.
                ConfiguracoesUAUBO.GravarConfigGerais(TAG_CONF_GERAIS, "WDataUltimaExportacao", DateTime.Now.ToString, False)

                Return String.Empty
            Else
                Return "Não há boletos para serem exportados na data " & dataInformada.ToString & "."
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

#Region "ImportarBoletos Offline"

    ''' <summary>
    ''' Utilizado por webservice da boleto offline
    ''' </summary>
    Public Function ImportarBoletosOffLine(ByVal CaminhoDoArquivo As String) As ResultadoExecucao
        Dim XmlBoletoOff As New Xml.XmlDocument
        Dim Resultado As New ResultadoExecucao

        Try
            ' A missing file is reported through the result rather than an exception. Malformed
            ' XML, however, makes Load throw, and that is rethrown.
            If Not IO.File.Exists(CaminhoDoArquivo) Then
                Resultado.Sucesso = False
                Resultado.Mensagem = "O arquivo não existe. Selecione um arquivo válido."
                Return Resultado
            End If

            XmlBoletoOff.Load(CaminhoDoArquivo)

            Resultado = ImportarBoletosOffLine(XmlBoletoOff)

            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sobrecarga do metodo ImportarBoletosOffLine. Permite informar como parâmetro o XmlDocument que será processado.
    ''' </summary>
    ''' <param name="XmlDocument">XmlDocument de carga de boletos offline</param>
    ''' <returns>ResultadoExecucao: Retorna um objeto com as informações sobre o resultado do processamento.</returns>
    ''' <remarks>
    ''' Este método é utilizado pelo BoletoOffLineWCF.wcf. Ou seja, é utilizado no serviço de troca de informações do boleto offline.
    ''' </remarks>
    Public Function ImportarBoletosOffLine(ByVal XmlDocument As Xml.XmlDocument) As ResultadoExecucao

        Dim BoletoOff As New ClassesXML.ReimpressaoBoletoOffline.BoletoOff
        Dim XMLSerializador As New Utilitarios.Web.XML.XMLSerializador
        Dim Exceao As Exception = Nothing
        Dim Resultado As New ResultadoExecucao
        Dim Msg As String

        'Como o ValidarXML usa VB6, não pode ficar dentro da Transaction.
        'Em caso de erro no XML, não será realizado nenhum processamento.

        Try
            ' Sucesso starts False, so any exit before the final assignment reports failure.
            Resultado.Sucesso = False

            ' The XML is checked against the BoletoOff schema resource before anything is written.
            ' A document that fails validation leaves the database untouched.
            Msg = ValidarXML(XmlDocument, New String() {My.Resources.BoletoOffLine.BoletoOff})
            If Msg <> String.Empty Then
                Resultado.Sucesso = False
                Resultado.Mensagem = Msg
                Return Resultado
            End If

            ' Every Gravar call below works on the deserialized object, not on the XML. The
            ' Pessoas list feeds both GravarPessoas and GravarEnderecoPessoas.
            XMLSerializador.Deserializar(XmlDocument.OuterXml, BoletoOff, Exceao)
            GravarBoletos(BoletoOff.Boletos)
            GravarCobrancaPadrao(BoletoOff.CobrancasPadrao)
            GravarConfigPadraoEmail(BoletoOff.ConfigPadraoEmail)
            GravarContasReceber(BoletoOff.ContasReceber)
            GravarCustasTipo(BoletoOff.CustasTipos)
            GravarDescontoContrato(BoletoOff.DescontosContratos)
            GravarDescontoCustas(BoletoOff.DescontosCustas)
            GravarEmpresas(BoletoOff.Empresas)
            GravarItensVenda(BoletoOff.ItensVendas)
            GravarMensBoleto(BoletoOff.MensBoletos)
            GravarObras(BoletoOff.Obras)
            GravarPessoas(BoletoOff.Pessoas)
            GravarEnderecoPessoas(BoletoOff.Pessoas)
            GravarRecebAuto(BoletoOff.RecebAuto)
            GravarTaxaBoleto(BoletoOff.TaxaBoleto)
            GravarUnidadePer(BoletoOff.UnidadesPer)
            GravarVendaDescontoImposto(BoletoOff.VendasDescontoImposto)
            GravarVendas(BoletoOff.Vendas)
            GravarVendasRecebidas(BoletoOff.VendasRecebidas)

            ' Deletions requested by the central base run after all inserts and updates from the
            ' same load.
            If BoletoOff.BoletoParaExcluir.Count > 0 Then
                ExcluirBoletos(BoletoOff.BoletoParaExcluir)
            End If

            ' Boleto history is cleared only when the load brought new boletos. A load that
            ' carries only deletions keeps the existing history.
            If BoletoOff.Boletos.Count > 0 Then
                DeletarHistoricoBoleto()
            End If

            Resultado.Sucesso = True

            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "ImportarDadosBoletosReimpressos"


    ''' <summary>
    ''' Applies a reprinted-boleto file made by another base. A missing file returns failure with a
    ''' message; otherwise the work is done by SalvaDadosDoXML.
    ''' </summary>
    Public Function ImportarDadosBoletosReimpressos(ByVal CaminhoArquivo As String) As ResultadoExecucao

        Dim Resultado As New ResultadoExecucao
        Dim XmlBoletosReimpresso As New Xml.XmlDocument
        Dim Msg As String = String.Empty

        Try
            If Not IO.File.Exists(CaminhoArquivo) Then
                Resultado.Sucesso = False
                Resultado.Mensagem = "Arquivo não encontrado."
            Else
                XmlBoletosReimpresso.Load(CaminhoArquivo)
                Resultado = SalvaDadosDoXML(XmlBoletosReimpresso)
            End If

            Return Resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Overwrites a local boleto's value, due date, digitable line and alteration date with the
    ''' reprinted data. A boleto not found by bank and number is skipped without error.
    ''' </summary>
    Private Sub SalvaDadosBoletoReimpresso(ByVal BoletoReimpresso As ClassesXML.ReimpressaoBoletoOffline.BoletoReimpresso)

        Dim Boleto As New Repositorio.Boleto
        Dim BoletoInfo As Repositorio.BoletoInfo
        Dim BoletoConfirmado As Repositorio.BoletoConfirmado
        Dim BoletoConfirmadoInfo As New Repositorio.BoletoConfirmadoInfo
        Dim GerBO As New Boletos.GerBoleto

        If Boleto.LoadByPrimaryKey(BoletoReimpresso.Banco, BoletoReimpresso.SeuNumero) Then
            BoletoInfo = Boleto.GetInfoData
            BoletoInfo.ValDoc_Bol = BoletoReimpresso.ValorBoleto
            BoletoInfo.DataVenc_bol = BoletoReimpresso.DataVencimento
            BoletoInfo.LinhaDigitavel_Bol = BoletoReimpresso.LinhaDigitavel
            BoletoInfo.DataAlt_Bol = BoletoReimpresso.DataAlteracao

            Boleto.Alter(BoletoInfo)

            ' The confirmed copy is matched by bank, number and the boleto's generation date, so
            ' only the record from the same generation is updated.
            BoletoConfirmado = GerBO.ConsultarBoletoConfirmadoPorDataDeGeracao(BoletoInfo.Banco_Bol, CStr(BoletoInfo.SeuNum_Bol), BoletoInfo.DataGera_Bol)

            If BoletoConfirmado.DefaultView.RecordCount > 0 Then
                BoletoConfirmadoInfo = BoletoConfirmado.GetInfoData
                ' The confirmed record receives the new value, due date and line but not the
                ' alteration date.
                BoletoConfirmadoInfo.ValDoc_Bol = BoletoReimpresso.ValorBoleto
                BoletoConfirmadoInfo.DataVenc_Bol = BoletoReimpresso.DataVencimento
                BoletoConfirmadoInfo.LinhaDigitavel_Bol = BoletoReimpresso.LinhaDigitavel

                BoletoConfirmado.Alter(BoletoConfirmadoInfo)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Extends a boleto to a new due date. It rebuilds the bar code and digitable line, adds
    ''' interest and fine, and stores the result. DataVencimento and DataAlteracao arrive as text
    ''' and are converted with CDate.
    ''' </summary>
    Public Sub AtualizaDadosBoletoReimpresso(ByVal Banco As Short, ByVal SeuNumero As String,
                                         ByVal DataVencimento As String, ByVal DataAlteracao As String, ByVal DiasCarencia As Short)

        Dim Boleto As New Repositorio.Boleto
        Dim BoletoInfo As Repositorio.BoletoInfo
        Dim BoletoHistorico As New Repositorio.BoletoOffHistorico
        Dim gerBO As New Boletos.GerBoleto

        Dim CodigoDeBarras As String
        Dim LinhaDigitavel As String
        Dim ValorJuros As Double
        Dim ValorMulta As Double

        Try

            ' SeuNumero is parsed as an unsigned number, so "00123" becomes 123 for the key and
            ' "123" for the history lookup. A negative value or non-numeric text throws before
            ' anything changes.
            If Boleto.LoadByPrimaryKey(Banco, CLng(ULong.Parse(SeuNumero))) Then
                BoletoInfo = Boleto.GetInfoData

                'calcula juros de acordo com o boleto off
                'busca valores da tabela BoletoOffHist
                BoletoHistorico = BuscarHistoricoBoleto(Banco, CStr(ULong.Parse(SeuNumero)))

                'erros com boletos sem historico 231119
                If BoletoHistorico.DefaultView.RecordCount > 0 Then
                    ' When history exists, the value and due date are reset to the stored
                    ' originals. Interest and fine are then computed from the original figures
                    ' rather than from an already extended value.
                    BoletoInfo.ValDoc_Bol = BoletoHistorico.ValDocHist_bhist
                    BoletoInfo.DataVenc_bol = BoletoHistorico.DataVencHist_bhist
                End If


                ' These are captured after the history reset, so they hold the historical due
                ' date and value when history exists.
                Dim DataVencAnterior As Date = BoletoInfo.DataVenc_bol
                Dim ValDocOriginal As Double = BoletoInfo.ValDoc_Bol

                ' The bar code is built from the new due date and from ValDoc_Bol as it stands
                ' here, which is before interest and fine are added on the next lines.
                CodigoDeBarras = gerBO.MontarCodigoDeBarras(CStr(Banco), 9, CDate(DataVencimento), BoletoInfo.ValDoc_Bol, BoletoInfo.CampoLivre_Bol)
                LinhaDigitavel = gerBO.MontarLinhaDigitavel(CodigoDeBarras)
                ValorJuros = CalculaJurosBoletoReimpresso(BoletoInfo, CDate(DataVencimento), DiasCarencia)
                ValorMulta = CalculaMultaBoletoReimpresso(BoletoInfo, CDate(DataVencimento), DiasCarencia)

                ' The stored value becomes base plus interest plus fine. For example, a base of
                ' 100.00 with 1.50 interest and 2.00 fine is saved as 103.50.
                BoletoInfo.ValDoc_Bol = BoletoInfo.ValDoc_Bol + ValorJuros + ValorMulta

                BoletoInfo.DataVenc_bol = CDate(DataVencimento)
                BoletoInfo.LinhaDigitavel_Bol = LinhaDigitavel
                BoletoInfo.DataAlt_Bol = CDate(DataAlteracao)
                Boleto.Alter(BoletoInfo)

                'metodo alterado para salvar no historico as informações do boleto a ser alterado. Estava salvando o que será alterado.
                'Condição para salvar historico só se for a primeira vez que entra na fila. Contas que foram alteradas mais de uma vez são ignoradas.
                SalvarHistoricoBoleto(SeuNumero, Banco, DataAlteracao, CStr(DataVencAnterior), ValDocOriginal)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Exportar Boletos Reimpressos"

    ''' <summary>
    ''' Bundles the reprinted boletos with this base's identification from
    ''' ConfGeral/WIdentificacaoBaseOffline. The receiver uses that identification to tell which
    ''' offline base sent the data; SalvaDadosDoXML writes it into its log.
    ''' </summary>
    Private Function BuscarBoletosReimpressosParaExportar(ByVal DataUltimoSincronismo As Date) As ClassesXML.ReimpressaoBoletoOffline.RetornoBoletoOffline
        Const TAG_CONF_GERAIS As String = "ConfGeral"

        Dim ConfiguracoesUAUBO As New GerConfiguracoesUAU
        Dim RetornoBoletoOff As New ClassesXML.ReimpressaoBoletoOffline.RetornoBoletoOffline
        Dim IdentificacaoBase As String

        Try
            IdentificacaoBase = ConfiguracoesUAUBO.ConsultarConfigGerais(TAG_CONF_GERAIS, "WIdentificacaoBaseOffline", "")

            RetornoBoletoOff.BoletosReimpressos = ObtenhaBoletosReimpressosProrrogados(DataUltimoSincronismo)
            RetornoBoletoOff.IdentificacaoBaseDeDados = IdentificacaoBase

            Return RetornoBoletoOff

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns Nothing when no boleto changed in the window, and ExportarBoletos treats that as
    ''' nothing to send. Otherwise it serializes the bundle and re-parses it into an XmlDocument for
    ''' the web method.
    ''' </summary>
    Private Function MontarXmlBoletosReimpressos(ByVal DataUltimoSincronismo As Date) As Xml.XmlDocument

        Dim RetornoBoletoOff As New ClassesXML.ReimpressaoBoletoOffline.RetornoBoletoOffline
        Dim XMLSerializadorBOL As New Utilitarios.Web.XML.XMLSerializador()

        Try
            RetornoBoletoOff = BuscarBoletosReimpressosParaExportar(DataUltimoSincronismo)

            If RetornoBoletoOff.BoletosReimpressos.Count = 0 Then
                Return Nothing
            End If

            Dim Retorno As String = XMLSerializadorBOL.Serializar(RetornoBoletoOff)

            Dim XmlBoletosReimpressos As New Xml.XmlDocument
            XmlBoletosReimpressos.LoadXml(Retorno)

            Return XmlBoletosReimpressos

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Writes the reprinted boletos since DataInformada to a file. It returns an empty string on
    ''' success or a message when there is nothing to export, in which case the file is not written
    ''' and the sync date is not touched.
    ''' </summary>
    Public Function ExportarBoletosReimpressos(ByVal CaminhoDoArquivo As String, ByVal DataInformada As Date) As String
        Const TAG_CONF_GERAIS As String = "ConfGeral"
        Dim ConfiguracoesUAUBO As New GerConfiguracoesUAU
        Dim RetornoBoletoOff As New ClassesXML.ReimpressaoBoletoOffline.RetornoBoletoOffline

        Try
            RetornoBoletoOff = BuscarBoletosReimpressosParaExportar(DataInformada)

            If RetornoBoletoOff.BoletosReimpressos.Count > 0 Then
                Serializar(RetornoBoletoOff, CaminhoDoArquivo)
                ConfiguracoesUAUBO.GravarConfigGerais(TAG_CONF_GERAIS, "WDataUltimaExportacao", DateTime.Now.ToString, False)
                Return String.Empty
            Else
                Return "Não há dados para serem exportados!"
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "SalvaDadosDoXML"

    ''' <summary>
    ''' Validates a reprinted-boleto document against the BoletoReimpresso schema, then applies each
    ''' entry through SalvaDadosBoletoReimpresso. An invalid document returns failure and writes
    ''' nothing.
    ''' </summary>
    Public Function SalvaDadosDoXML(ByVal CargaDeBoletos As Xml.XmlDocument) As ResultadoExecucao
        Dim Msg As String = String.Empty

        Dim RetornoBoletoOff As New ClassesXML.ReimpressaoBoletoOffline.RetornoBoletoOffline
        Dim XMLSerializadorBOL As New Utilitarios.Web.XML.XMLSerializador
        Dim Excecao As Exception = Nothing
        Dim Resultado As New ResultadoExecucao

        Try
            Resultado.Sucesso = True
            Resultado.Mensagem = String.Empty

            Msg = ValidarXML(CargaDeBoletos, New String() {My.Resources.BoletoOffLine.BoletoReimpresso})
            If Not String.IsNullOrEmpty(Msg) Then
                Resultado.Sucesso = False
                Resultado.Mensagem = Msg
                Return Resultado
            End If

            XMLSerializadorBOL.Deserializar(CargaDeBoletos.OuterXml, RetornoBoletoOff, Excecao)

            ' If the document has no reprinted-boleto list, nothing is saved or logged, yet the
            ' result still reports success.
            If RetornoBoletoOff IsNot Nothing AndAlso RetornoBoletoOff.BoletosReimpressos IsNot Nothing Then

                ' Entries are applied one by one in document order. An exception on one entry
                ' stops the loop, leaving the earlier entries already saved.
                RetornoBoletoOff.BoletosReimpressos.ForEach(AddressOf SalvaDadosBoletoReimpresso)


                Resultado.Sucesso = True

                GravaLogDeEvento("Importação de boletos", "Importado boletos da base offline: " & RetornoBoletoOff.IdentificacaoBaseDeDados.ToString, "Consulta de Boletos", "Importação", "ImportaBoleto")
            End If

            ' On the success path the message is cleared, so callers get Sucesso with no text.
            Resultado.LimparMensagem()
            Return Resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "ObtenhaCargaDeBoletosDoServidor"

    ''' <summary>
    ''' Reads the stored last-sync instant and builds the load for changes since then. An absent
    ''' setting makes CDate throw.
    ''' </summary>
    Public Function ObtenhaCargaDeBoletosDoServidor() As Xml.XmlDocument
        Const TAG_CONF_GERAIS As String = "ConfGeral"

        Dim ConfiguracoesUAUBO As New GerConfiguracoesUAU
        Dim UltimoSincronismo As Date

        Try
            UltimoSincronismo = CDate(ConfiguracoesUAUBO.ConsultarConfigGerais(TAG_CONF_GERAIS, "WDataUltimaExportacao", ""))
            Return ObtenhaCargaDeBoletosDoServidor(UltimoSincronismo)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the full BoletoOff load for the period starting at DataInformada. It returns an
    ''' empty, root-less document when there is neither anything new nor anything to delete.
    ''' </summary>
    Public Function ObtenhaCargaDeBoletosDoServidor(ByVal DataInformada As Date) As Xml.XmlDocument

        Dim BoletoOff As New ClassesXML.ReimpressaoBoletoOffline.BoletoOff
        Dim ListaBoletosOffAExportar As New List(Of ClassesXML.ReimpressaoBoletoOffline.RecebAutoXML)
        Dim ListaBoletosOffAExcluir As New List(Of ClassesXML.ReimpressaoBoletoOffline.RecebAutoConfirmadoXML)
        Dim XmlBoletoOff As New Xml.XmlDocument
        Dim XMLSerializadorBOL As New Utilitarios.Web.XML.XMLSerializador
        Dim Retorno As String

        Try
            'View de dados a ser exportado
            CriarViewRecebAutoTempNovo(DataInformada.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture))
            CriarViewRecebAutoTempExcluir(DataInformada.ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture))

            'Realiza busca dos dados
            ListaBoletosOffAExportar = BuscarDadosRecebAutoTempNovo()
            ListaBoletosOffAExcluir = BuscarDadosRecebAutoTempExcluir()

            'Se nao possuir boletos a exportar, retornar o documento vazio
            If ListaBoletosOffAExportar.Count = 0 AndAlso ListaBoletosOffAExcluir.Count = 0 Then
                Return XmlBoletoOff
            End If

            With BoletoOff
                'Carga de dados comuns (email, tabelas estaticas, ...)


                .ConfigPadraoEmail = ConsultarConfigPadraoEmailExportar()

                'Só realizar carga de dados de novos boletos
                If ListaBoletosOffAExportar.Count > 0 Then
                    ' The related tables are sent only when there are new boletos. A
                    ' deletions-only load leaves them unset.
                    .Boletos = ConsultarBoletoExportar()
                    .CobrancasPadrao = ConsultarCobrancaPadraoExportar()
                    .ContasReceber = ConsultarContasReceberExportar()
                    .CustasTipos = ConsultarCustasTipoExportar()
                    .DescontosContratos = ConsultarDescontoContratoExportar()
                    .DescontosCustas = ConsultarDescontoCustasExportar()
                    .Empresas = ConsultarEmpresasExportar()
                    .ItensVendas = ConsultarItensVendaExportar()
                    .MensBoletos = ConsultarMensBoletoExportar()
                    .Obras = ConsultarObrasExportar()
                    .Pessoas = ConsultarPessoasExportar()
                    .RecebAuto = ConsultarRecebAutoExportar()
                    .TaxaBoleto = ConsultarTaxaBoletoExportar()
                    .UnidadesPer = ConsultarUnidadePerExportar()
                    .VendasDescontoImposto = ConsultarVendaDescontoImposto()
                    .Vendas = ConsultarVendasExportar()
                    .VendasRecebidas = ConsultarVendasRecebidasExportar()
                End If

                'Apenas boletos para serem excluidos
                If ListaBoletosOffAExcluir.Count > 0 Then
                    .BoletoParaExcluir = ConsultarBoletosParaExcluirExportar()
                End If

            End With

            'Limpa views criadas.
            ExcluirViewRecebAutoTempNovo()
            ExcluirViewRecebAutoTempExcluir()

            Retorno = XMLSerializadorBOL.Serializar(BoletoOff)
            XmlBoletoOff.LoadXml(Retorno)

            Return XmlBoletoOff
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "CalculoJuros"

    ''' <summary>
    ''' Returns what a boleto would cost if moved to NovaDataVencimento: stored value plus interest
    ''' plus fine, passed to ArredN with 2. Nothing is saved. Unlike AtualizaDadosBoletoReimpresso,
    ''' this starts from the stored value and does not restore history first.
    ''' </summary>
    Public Function CalcularValorBoletoProrrogado(ByVal BancoBoleto As Short,
                                                 ByVal SeuNumeroBoleto As String,
                                                 ByVal NovaDataVencimento As Date,
                                                 ByVal DiasCarencia As Integer) As Double

        Dim Boleto As New Repositorio.Boleto
        Dim BoletoInfo As New Repositorio.BoletoInfo

        Dim ValorJuros As Double
        Dim ValorMulta As Double
        Dim ValorTotal As Double

        Try
            ' Long.Parse accepts a leading sign, unlike the ULong parse used when the extension is
            ' saved, and it throws on non-numeric text.
            Dim SeuNumero As Long = Long.Parse(SeuNumeroBoleto)

            Boleto.LoadByPrimaryKey(BancoBoleto, SeuNumero)
            BoletoInfo = Boleto.GetInfoData

            ValorJuros = CalculaJurosBoletoReimpresso(BoletoInfo, NovaDataVencimento, DiasCarencia)
            ValorMulta = CalculaMultaBoletoReimpresso(BoletoInfo, NovaDataVencimento, DiasCarencia)
            ValorTotal = MetodosGerais.ArredN(BoletoInfo.ValDoc_Bol + ValorJuros + ValorMulta, 2)

            Return ValorTotal

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#Region "Serializador"

    ''' <summary>
    ''' Serializes any object to XML and writes it to caminhoArquivo as UTF-8, overwriting any
    ''' existing file. It returns True on success; every failure is rethrown instead of being
    ''' returned as False.
    ''' </summary>
    Private Function Serializar(ByVal boletoOff As Object, ByVal caminhoArquivo As String) As Boolean

        Try
            Dim XMLSerializador As New Utilitarios.Web.XML.XMLSerializador()
            Dim Exceao As New Exception
            Dim Retorno As String

            Retorno = XMLSerializador.Serializar(boletoOff)

            Dim arquivo As New System.IO.StreamWriter(caminhoArquivo, False, System.Text.Encoding.UTF8)
            ' Surrounding whitespace is trimmed so the file starts directly with the XML text.
            arquivo.Write(Retorno.Trim)
            arquivo.Close()

            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
