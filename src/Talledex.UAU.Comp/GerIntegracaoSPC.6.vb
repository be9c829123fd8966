' Registers a sale installment with SPC Brasil, or removes it, through the web service and records
' the outcome, and also builds the lists and SQL used to queue installments for automatic removal.
' EnviarParcelaSPCBrasil drives a send: it validates, stores tracking JSON and the SPCSerasa row
' around the web service call inside the thread's TransactionMgr, then deletes the pending control
' row and logs a comment on the sale. ConsultarParcelasParaBaixaAutomaticaSPC reads SPCSerasa rows
' still at Status_spc 0, which a successful exclusion sets to 1. MarcarParcelaParaBaixar returns,
' without executing it, an INSERT script for control rows of installments due for removal.
#Region "Imports Namespaces"
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU
Imports Talledex.UAU.ConfigInadimplencia
Imports Talledex.UAU.ConfigInadimplencia.DTOs
Imports Talledex.UAU.ConfigInadimplencia.Enumeradores
Imports Talledex.UAU.ConfigInadimplencia.GestaoNegativacao.Interfaces
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Dal.Interfaces.DTO
Imports Talledex.UAU.Dal.Interfaces.Entity
Imports Talledex.UAU.Injector
Imports Talledex.UAU.Injector.Clientes
Imports Talledex.UAU.Repositorio
Imports Newtonsoft.Json
#End Region

Partial Public Class GerIntegracaoSPC

#Region " Methods "
  ''' <summary>
  ''' Registers (acao "I") or removes (acao "E") one installment at SPC Brasil. A validation failure
  ''' returns at once. A web service failure rolls back and returns a failed result whose message
  ''' begins with the installment identification. Any exception is rolled back, logged as an event
  ''' and rethrown.
  ''' </summary>
  Public Function EnviarParcelaSPCBrasil(acao As String, oParcela As DTOParcelaTitular, usuario As String, idMotivoExclusao As Integer,
                                         descrMotivoExclusao As String, config As DTOSpcBrasil) As ResultadoExecucao
    Dim insumoWS As New WebServiceSpcBrasil.InsumoSPCWS
    Dim oResultado As New ResultadoExecucao
    Dim oSPCSerasaInfo As New SPCSerasaInfo
    Dim oSPCSerasa As New SPCSerasa
    Dim oControleSPCSerasa As New ControleSPCSerasa
    Dim oGerNumControl As New GerNumControl
    Dim oGerEventos As New GerEventos
    Dim mensagem As String = String.Empty
    ' Per-thread transaction manager: the BeginTransaction calls below, the commit and each
    ' rollback all go through this one instance.
    Dim tm As TransactionMgr = Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgr
    Dim log As String
    Dim objGerAnexo As New GerAnexo
    Dim objRastreioParcelaEnvio As New Talledex.UAU.ConfigInadimplencia.DTOs.RastreioEnvioParcelaDTO

    Try
      oResultado.Sucesso = True

      ' Identification text that starts every message this method returns, whether the send
      ' succeeds or fails.
      mensagem = MontarIdentificacaoParcelaIntegradora(TipoIntegradora.SPCBrasil, oParcela, "")

      ' Ensures a pending control row exists for this action. Whether it has a record (EOF) later
      ' decides if that row is deleted.
      oControleSPCSerasa = GarantirRegistroControle(oParcela, TipoIntegradora.SPCBrasil, RetornarCodigoAcaoSPC(acao), usuario)

      ' The validation result replaces the initial success result. Only "I" maps to inserir, so
      ' validation receives excluir for any other value.
      oResultado = ValidarEnvioSpcBrasil(oParcela, usuario, IIf(String.Equals(acao, "I"),
                                                                EnumAcaWsSpcBrasil.inserir, EnumAcaWsSpcBrasil.excluir))

      If Not oResultado.Sucesso Then
        Return oResultado
      End If

      oSPCSerasaInfo = MontarInfoSpc(oParcela, 2)
      ' Exclusão

      If String.Equals(acao, "E") Then
        insumoWS = MontarDadosExcluirTitularSpcBrasil(oParcela, idMotivoExclusao, descrMotivoExclusao)

        ' Exclusion needs the SPCSerasa row created at inclusion, located by the number kept in
        ' oParcela.NumSPC.
        oSPCSerasa.LoadByPrimaryKey(oParcela.NumSPC)

        ' With no stored row there is nothing to remove, so the successful validation result is
        ' returned and the web service is not called.
        If oSPCSerasa.DefaultView.EOF Then
          Return oResultado
        End If

        ' Keeps earlier tracking, including the Inclusao data, when the column has content. A
        ' DBNull or empty column leaves the new, empty tracking object.
        If Not IsDBNull(oSPCSerasa.DefaultView.Fields("RastreioEnvio_spc").Value) AndAlso
          Not String.IsNullOrEmpty(oSPCSerasa.DefaultView.Fields("RastreioEnvio_spc").Value.ToString) Then

          objRastreioParcelaEnvio =
            JsonConvert.DeserializeObject(Of Talledex.UAU.ConfigInadimplencia.DTOs.RastreioEnvioParcelaDTO)(CStr(oSPCSerasa.DefaultView.Fields("RastreioEnvio_spc").Value))
        End If

        ' Baixa records the rule, endpoint URL and serialized request for this removal, next to
        ' the Inclusao data saved at insert time.
        objRastreioParcelaEnvio.Baixa =
          New Talledex.UAU.ConfigInadimplencia.DTOs.DadosRastreioDTO(oParcela.RegraUtilizada, config.URL, Newtonsoft.Json.JsonConvert.SerializeObject(insumoWS))

        ' The tracking JSON is written before the transaction starts and before the service call.
        ' Single quotes are doubled because the value is spliced into the SQL text.
        oSPCSerasa.ExecuteSql(
          $"UPDATE SPCSerasa SET RastreioEnvio_spc = '{JsonConvert.SerializeObject(objRastreioParcelaEnvio).Replace("'", "''")}' WHERE Num_spc = {oSPCSerasa.Num_spc}")

        tm.BeginTransaction()

        oResultado = ExcluirSpcBrasilWebService(0, insumoWS, usuario, Nothing, config)

        If Not oResultado.Sucesso Then
          tm.RollbackTransaction()

          mensagem = $"{mensagem} {oResultado.Mensagem}."

          oResultado.LimparMensagem()

          oResultado.AddMensagem(mensagem)

          ' After a failure, the control row is deleted only when the service text reports that
          ' the record to exclude was not found. The check still works because the rebuilt message
          ' contains the service text. Any other failure leaves the row in place.
          If oControleSPCSerasa.DefaultView.EOF = False AndAlso oResultado.Mensagem.Contains("Registro não encontrado para a exclusão") Then
            UAUADODBUtil.Cnuau.Execute(MontarExclusaoControle(oParcela, 2, RetornarCodigoAcaoSPC(acao)))
          End If

          Return oResultado
        End If

        ' After a successful removal, the row keeps its original registration user and date and
        ' gets Status_spc 1 with today's removal date. ConsultarParcelasParaBaixaAutomaticaSPC
        ' only selects rows still at 0.
        oSPCSerasaInfo.Num_spc = oParcela.NumSPC
        oSPCSerasaInfo.UsrCad_spc = oParcela.UsrCad
        oSPCSerasaInfo.DataCad_spc = oParcela.DataCad
        oSPCSerasaInfo.UsrBaixa_spc = usuario
        oSPCSerasaInfo.DataBaixa_spc = Date.Today
        oSPCSerasaInfo.Status_spc = 1
        oSPCSerasaInfo.RastreioEnvio_spc = JsonConvert.SerializeObject(objRastreioParcelaEnvio)

        oSPCSerasa.Alter(oSPCSerasaInfo)
        ' Inclusão
      Else
        ' Inclusion takes a new number from the SPCSERASA control sequence and writes it back to
        ' oParcela.NumSPC, the key the exclusion branch loads.
        oSPCSerasaInfo.Num_spc = CInt(oGerNumControl.GeraNumControl("SPCSERASA", 0))
        oSPCSerasaInfo.UsrCad_spc = usuario
        oSPCSerasaInfo.DataCad_spc = Date.Today
        oSPCSerasaInfo.NovoIdContrato_spc = 1
        oParcela.NumSPC = oSPCSerasaInfo.Num_spc

        insumoWS = MontarDadosInserirTitularSpcBrasil(oParcela, config.TipoDocumento)

        'Seta informações de envio
        objRastreioParcelaEnvio.Inclusao =
          New Talledex.UAU.ConfigInadimplencia.DTOs.DadosRastreioDTO(oParcela.RegraUtilizada, config.URL, Newtonsoft.Json.JsonConvert.SerializeObject(insumoWS))

        ' Here the tracking JSON is saved only through the Insert below, so a failed call leaves
        ' no SPCSerasa row.
        oSPCSerasaInfo.RastreioEnvio_spc = JsonConvert.SerializeObject(objRastreioParcelaEnvio)

        tm.BeginTransaction()

        oResultado = InserirSpcBrasilWebService(config, insumoWS, usuario)

        If Not oResultado.Sucesso Then
          tm.RollbackTransaction()

          ' In this branch, the not-found check reads the raw service message before the
          ' identification is prefixed.
          If oControleSPCSerasa.DefaultView.EOF = False AndAlso oResultado.Mensagem.Contains("Registro não encontrado para a exclusão") Then
            UAUADODBUtil.Cnuau.Execute(MontarExclusaoControle(oParcela, 2, RetornarCodigoAcaoSPC(acao)))
          End If

          mensagem = $"{mensagem} {oResultado.Mensagem}."

          oResultado.LimparMensagem()

          oResultado.AddMensagem(mensagem)

          Return oResultado
        End If

        ' The row is inserted only after the service has accepted the inclusion, while the
        ' transaction is still open.
        oSPCSerasa.Insert(oSPCSerasaInfo)
      End If

      ' Commits the Alter or Insert done in whichever branch ran.
      tm.CommitTransaction()

      ' After the commit, the control row is deleted whenever GarantirRegistroControle returned a
      ' record.
      If oControleSPCSerasa.DefaultView.EOF = False Then
        UAUADODBUtil.Cnuau.Execute(MontarExclusaoControle(oParcela, 2, RetornarCodigoAcaoSPC(acao)))
      End If

      ' The audit text says INCLUSÃO for "I" and BAIXA for any other action.
      log = $"Foi realizada a {IIf(String.Equals(acao, "I"), "INCLUSÃO", "BAIXA")} no SPC Brasil da parcela nº " &
        oParcela.numParc & ", no valor de: " & oParcela.ValParc & ", com vencimento em: " & oParcela.DataVenc &
        ", referente a venda do empreendimento " & oParcela.Obra & ", de nº " & oParcela.NumVen &
        ", tendo como seu titular " & oParcela.NomeTitular

      ' The comment is filed under the upper-cased sale key, for example NumVen 15 and Obra "ab1"
      ' give "VENDAS 15-AB1". The next call then refreshes the comment links for that same key.
      objGerAnexo.InserirComentario(
        GerAnexo.TipoComentario.Interna,
        UCase($"VENDAS {oParcela.NumVen}-{oParcela.Obra}"),
        log,
        DateTime.Now.AddSeconds(1),
        usuario,
        oParcela.Empresa,
        Nothing,
        GerAnexo.TipoSelecaoComentario.Grupo,
        Nothing)

      objGerAnexo.AtualizarVinculos(
        GerAnexo.TipoAnexo.Comentario,
        UCase($"VENDAS {oParcela.NumVen}-{oParcela.Obra}"),
        oParcela.Empresa, True)

      ' The success message is the identification plus the service message plus a period, for
      ' example "X" and "OK" give "X OK.".
      mensagem = $"{mensagem} {oResultado.Mensagem}."

      oResultado.LimparMensagem()

      oResultado.AddMensagem(mensagem)

      Return oResultado
    Catch ex As Exception
      ' Every exception, including one from the web service call, is rolled back, logged as an
      ' event keyed by company, project, sale, installment, type and person, and rethrown to the
      ' caller.
      tm.RollbackTransaction()

      If oControleSPCSerasa.DefaultView.EOF = False AndAlso oResultado.Mensagem.Contains("Registro não encontrado para a exclusão") Then
        UAUADODBUtil.Cnuau.Execute(MontarExclusaoControle(oParcela, 2, RetornarCodigoAcaoSPC(acao)))
      End If

      oGerEventos.InserirEventos(
        oGerEventos.MontarInfoEventos($"SPC {oParcela.Empresa}-{oParcela.Obra}-{oParcela.NumVen}-{oParcela.numParc}-{oParcela.NumParcGer}-{oParcela.TipoPar}-{oParcela.CodPes}",
                                      "Integração SPC",
                                      IIf(String.Equals(acao, "I"), "Inclusão", "Exclusão"),
                                      usuario,
                                      "Rotina de envio SPC Brasil",
                                      $"Erro no fluxo de envio. Objeto:{config.ToString}{vbCrLf}{insumoWS.ToString}. " +
                                      $"Exceção: {ex.Message}."))

      Throw
    End Try
  End Function

  ''' <summary>
  ''' Copies each message of resultado into resultadoAux as one line. NUL characters, CRLF and CR
  ''' are removed from inside each message, and lone LF characters are left. For example, "Erro"
  ''' CRLF "X" becomes "ErroX" followed by CRLF. The Sucesso and Continua flags are copied as well.
  ''' </summary>
  Private Function AjustarRetorno(ByRef resultado As ResultadoExecucao, ByRef resultadoAux As ResultadoExecucao) As ResultadoExecucao
    Try
      Dim i As Integer = 0

      For i = 0 To resultado.QuantidadeMensagens - 1
        resultadoAux.AddTexto(resultado.MensagemPosicao(i).Replace(Chr(0), "").Replace(vbCrLf, "").Replace(vbCr, "") + vbCrLf)
      Next i
      resultadoAux.Sucesso = resultado.Sucesso
      resultadoAux.Continua = resultado.Continua
      Return resultadoAux
    Catch ex As Exception
      ' If copying fails, the result becomes a failure with a fixed message, and the lines already
      ' copied stay in it.
      resultadoAux.Sucesso = False
      resultadoAux.AddMensagem("Erro: GerIntegracaoSPC - AjustarRetorno")
      Return resultadoAux
    End Try
  End Function

  ''' <summary>
  ''' True when the inadimplência service returns at least one distrato rule for the given type. The
  ''' first argument is passed as -1, and exceptions propagate unchanged.
  ''' </summary>
  Public Function ExisteRegraDistrato(tipoDistrato As Byte) As Boolean
    Try
      Return DirectCast(
        FabricaServicos.CriarInstanciaObjeto(Of IInadimplenciaService)(),
        IInadimplenciaService).ConsultarRegrasDistrato(-1, tipoDistrato).Any()
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' True when the service returns at least one renegotiation rule for first argument -1.
  ''' </summary>
  Public Function ExisteRegraRenegociacao() As Boolean
    Try
      Return DirectCast(
        FabricaServicos.CriarInstanciaObjeto(Of IInadimplenciaService)(),
        IInadimplenciaService).ConsultarRegrasRenegociacao(-1).Any()
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Lists installments already registered for one sale as candidates for removal. Each is prepared
  ''' as an exclusion DTO (Acao "E") with today's removal date and the caller as removal user.
  ''' </summary>
  Public Function ConsultarParcelasParaBaixaAutomaticaSPC(usuario As String, empresa As Short, obra As String, numVenda As Integer) As List(Of DTOParcelaInadimplencia)
    Dim mySQL As New StringBuilder, lstParcela As New List(Of DTOParcelaInadimplencia)
    Dim objParcela As DTOParcelaInadimplencia, rs As Recordset
    Dim repVendas As New Repositorio.Vendas
    Try
      With mySQL
        .AppendLine("SELECT ")
        .AppendLine(vbTab & "    Empresa_spc AS Empresa_prc, Obra_spc AS Obra_Prc, NumVen_spc AS NumVend_prc ")
        .AppendLine("     , NumParc_spc AS NumParc_Prc, NumParcGer_spc AS NumParcGer_Prc, TipoPar_spc AS Tipo_Prc ")
        .AppendLine("     , Cliente_CVen, Cod_pes, Nome_pes, Tipo_Cven ")
        .AppendLine("     , DataVenc_spc AS Data_Prc ")
        ' ValorPago is fixed at 0 here, so every returned DTO has nothing paid.
        .AppendLine("     , ValParc_spc AS Valor_Prc, 0 AS ValorPago ")
        .AppendLine("     , Desc_emp, Descr_obr, Data_Ven, StatusCobranca_Ven ")
        .AppendLine("     , Num_spc, Status_spc, DataCad_spc, UsrCad_spc, EnviadoPara_spc, NovoIdContrato_spc ")
        ' Counts days from the due date to now. A due date ten days back gives 10, and a future
        ' due date gives a negative number.
        .AppendLine("     , DATEDIFF(DAY, DataVenc_spc, GETDATE()) AS DiasDeAtraso ")
        ' Through the LEFT JOIN, an installment with no control row gets rule 0.
        .AppendLine("     , ISNULL(ControleSPCSerasa.IdRegra_cspc, 0) AS RegraUtilizada ")
        .AppendLine("FROM SPCSerasa ")
        .AppendLine("LEFT JOIN ControleSPCSerasa")
        .AppendLine("   ON  ControleSPCSerasa.Empresa_cspc    = SPCSerasa.Empresa_spc")
        .AppendLine("   AND ControleSPCSerasa.Obra_cspc       = SPCSerasa.Obra_spc")
        .AppendLine("   AND ControleSPCSerasa.NumVen_cspc     = SPCSerasa.NumVen_spc")
        .AppendLine("   AND ControleSPCSerasa.NumParc_cspc    = SPCSerasa.NumParc_spc")
        .AppendLine("   AND ControleSPCSerasa.NumParcGer_cspc = SPCSerasa.NumParcGer_spc")
        .AppendLine("   AND ControleSPCSerasa.TipoPar_cspc    = SPCSerasa.TipoPar_spc")
        ' The two UNIONs let the query find the sale and its client in either the active tables or
        ' the received-sales tables.
        .AppendLine("INNER JOIN (")
        .AppendLine("             SELECT Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_Cven")
        .AppendLine("             FROM VendaClientes")
        .AppendLine("             UNION")
        .AppendLine("             SELECT Empresa_vrc, Obra_Vrc, Num_Vrc, Cliente_Vrc, Tipo_Vrc")
        .AppendLine("             FROM VendaRecClientes")
        .AppendLine("           ) AS VendaClienteUnionVendaRecClientes")
        .AppendLine("   ON  SPCSerasa.Empresa_spc = VendaClienteUnionVendaRecClientes.Empresa_cven")
        .AppendLine("   AND SPCSerasa.Obra_spc    = VendaClienteUnionVendaRecClientes.Obra_CVen")
        .AppendLine("   AND SPCSerasa.NumVen_spc  = VendaClienteUnionVendaRecClientes.Num_CVen")
        .AppendLine("   AND SPCSerasa.CodPes_spc  = VendaClienteUnionVendaRecClientes.Cliente_CVen")
        .AppendLine("INNER JOIN (")
        .AppendLine("             SELECT Empresa_ven, Obra_Ven, Num_Ven, Data_Ven, Cliente_Ven, StatusCobranca_Ven")
        .AppendLine("             FROM Vendas")
        .AppendLine("             UNION")
        .AppendLine("             SELECT Empresa_vrec, Obra_VRec, Num_VRec, Data_VRec, Cliente_VRec, StatusCobranca_VRec")
        .AppendLine("             FROM VendasRecebidas")
        .AppendLine("           ) AS VendasUnionVendasRecebidas")
        .AppendLine("   ON  VendaClienteUnionVendaRecClientes.Empresa_cven = VendasUnionVendasRecebidas.Empresa_ven")
        .AppendLine("   AND VendaClienteUnionVendaRecClientes.Obra_CVen    = VendasUnionVendasRecebidas.Obra_Ven")
        .AppendLine("   AND VendaClienteUnionVendaRecClientes.Num_CVen     = VendasUnionVendasRecebidas.Num_Ven")
        .AppendLine("INNER JOIN Obras")
        .AppendLine("   ON  Obras.Empresa_obr = SPCSerasa.Empresa_spc")
        .AppendLine("   AND Obras.Cod_obr     = SPCSerasa.Obra_spc")
        .AppendLine("INNER JOIN Empresas")
        .AppendLine("   ON  Empresas.Codigo_emp = SPCSerasa.Empresa_spc")
        .AppendLine("INNER JOIN Pessoas")
        .AppendLine("   ON  Pessoas.Cod_pes = SPCSerasa.CodPes_spc")
        ' Keeps only rows for this one sale that were not sent to destination 1 and are still at
        ' Status_spc 0, and only clients of type 0 or 2.
        .AppendLine("WHERE  SPCSerasa.EnviadoPara_spc <> 1")
        .AppendLine("    AND SPCSerasa.Status_spc  = 0 ")
        .AppendLine($"   AND SPCSerasa.Empresa_spc =  {empresa} ")
        ' The project code is spliced into the SQL, so quotes are doubled, and a Nothing obra
        ' becomes an empty string.
        .AppendLine($"   AND SPCSerasa.Obra_spc    = '{If(obra, String.Empty).Replace("'", "''")}' ")
        .AppendLine($"   AND SPCSerasa.NumVen_spc  =  {numVenda} ")
        .AppendLine("    AND Tipo_Cven IN (0, 2) ")
      End With

      rs = repVendas.ExecuteSql(mySQL.ToString())
      ' An empty recordset yields an empty list, not Nothing.
      If rs.RecordCount > 0 Then
        While Not rs.EOF
          objParcela = New DTOParcelaInadimplencia
          objParcela.Acao = "E"
          objParcela.ValorPago = CDbl(rs.Fields("ValorPago").Value)
          objParcela.Empresa_prc = CInt(rs.Fields("Empresa_prc").Value)
          objParcela.Obra_Prc = CStr(rs.Fields("Obra_Prc").Value)
          objParcela.NumVend_prc = CInt(rs.Fields("NumVend_prc").Value)
          objParcela.Cliente_CVen = CInt(rs.Fields("Cliente_CVen").Value)
          objParcela.Nome_pes = CStr(rs.Fields("Nome_pes").Value)
          objParcela.Data_Prc = CDate(rs.Fields("Data_Prc").Value)
          objParcela.Valor_Prc = CDbl(rs.Fields("Valor_Prc").Value)
          objParcela.Tipo_Prc = CStr(rs.Fields("Tipo_Prc").Value)
          objParcela.NumParc_Prc = CInt(rs.Fields("NumParc_Prc").Value)
          objParcela.NumParcGer_Prc = CInt(rs.Fields("NumParcGer_Prc").Value)
          objParcela.Desc_emp = CStr(rs.Fields("Desc_emp").Value)
          objParcela.Descr_obr = CStr(rs.Fields("Descr_obr").Value)
          objParcela.DataCad_spc = CDate(rs.Fields("DataCad_spc").Value)
          objParcela.UsrCad_spc = CStr(rs.Fields("UsrCad_spc").Value)
          objParcela.EnviadoPara_spc = CShort(rs.Fields("EnviadoPara_spc").Value)
          objParcela.NovoIdContrato_spc = CByte(rs.Fields("NovoIdContrato_spc").Value)
          objParcela.DataBaixa_spc = Date.Today
          objParcela.UsrBaixa_spc = usuario
          objParcela.Data_Ven = CDate(rs.Fields("Data_Ven").Value)
          objParcela.Num_spc = CInt(rs.Fields("Num_spc").Value)
          objParcela.Status_spc = CSByte(rs.Fields("Status_spc").Value)
          ' Appending "" turns a DBNull status into an empty string, so CStr does not fail.
          objParcela.StatusCobranca_Ven = CStr(rs.Fields("StatusCobranca_Ven").Value & "")
          objParcela.Tipo_CVen = CInt(rs.Fields("Tipo_CVen").Value)
          objParcela.DiasDeAtraso = CInt(rs.Fields("DiasDeAtraso").Value)
          objParcela.Cod_pes = CInt(rs.Fields("Cod_pes").Value)
          objParcela.RegraUtilizada = CInt(rs.Fields("RegraUtilizada").Value)

          lstParcela.Add(objParcela)
          rs.MoveNext()
        End While
      End If

      Return lstParcela

    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Returns a SQL script with one control INSERT (action FilaINS) per installment to queue. It
  ''' does not run the script, and an empty string means there is nothing to queue.
  ''' </summary>
  Public Function MarcarParcelaParaBaixar(usuario As String,
                                          empresa As Short, obra As String, numVenda As Integer,
                                          Optional numParc As Integer = 0, Optional numParcGer As Integer = 0,
                                          Optional tipoParcela As String = "", Optional tipoDistrato As Short = 0) As String
    Try
      Dim mySQL As New StringBuilder
      Dim lstParcela As New List(Of IParcelaEmAtrasoDTO)
      Dim parcela As IParcelaEmAtrasoDTO = FabricaServicos.CriarInstanciaObjeto(Of IParcelaEmAtrasoDTO)()
      Dim iInadimplenciaService As IInadimplenciaService = FabricaServicos.CriarInstanciaObjeto(Of IInadimplenciaService)()

      ' With no installment keys, the whole sale is searched, filtered by tipoDistrato. Giving any
      ' key switches to single mode, for example numParc = 3 looks up one installment and ignores
      ' tipoDistrato.
      If CByte(IIf(numParc = 0 AndAlso numParcGer = 0 AndAlso String.IsNullOrEmpty(tipoParcela), TipoExecucaoAutomatica.GeracaoPreviaAutomatica,
             TipoExecucaoAutomatica.GeracaoUnica)) = TipoExecucaoAutomatica.GeracaoPreviaAutomatica Then

        lstParcela = iInadimplenciaService.BuscarParcelasParaBaixaAutomatica(empresa, obra, numVenda, CByte(tipoDistrato))

      Else

        ' In single mode, an installment that is not found yields an empty script.
        parcela = iInadimplenciaService.BuscarParcelaParaBaixaAutomatica(empresa, obra, numVenda, numParc, numParcGer, tipoParcela)

        If parcela Is Nothing Then
          Return String.Empty
        End If

        lstParcela.Add(parcela)
        ' A single installment with anything paid (ValorPago > 0) is dropped. The batch list is
        ' used exactly as the service returns it.
        lstParcela = lstParcela.Where(Function(a) a.ValorPago <= 0).ToList()

      End If

      If lstParcela.Count = 0 Then
        Return String.Empty
      End If

      With mySQL
        For Each item In lstParcela
          ' Each line carries that installment's own keys, its rule and the caller as user.
          .AppendLine(MontaInsertControle(item.Empresa_prc, item.Obra_Prc, item.NumVend_prc,
                                          item.NumParc_Prc, item.NumParcGer_Prc, item.Tipo_Prc,
                                          TipoAcaoControleIntegradora.FilaINS, item.RegraUtilizada, usuario))
        Next item
      End With
      Return mySQL.ToString
    Catch ex As Exception
      Throw
    End Try
  End Function

#End Region

End Class
