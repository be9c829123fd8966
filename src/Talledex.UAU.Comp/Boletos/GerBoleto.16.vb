' Keeps per-bank "seu número" counters in the NumControl table and renumbers an existing boleto
' across the tables that reference it. BuscarChaveNossoNumeroBanco turns a bank code into the
' NumControl key that both BuscarUltimoSeuNumeroBoleto and AtualizarNumControlSeuNumeroBoleto use,
' so the read and the write always hit the same row. AlterarSeuNumeroBoleto first rebuilds the
' nosso número, campo livre and linha digitável when new data is given. It then copies the newest
' confirmed boleto, receivable and history rows under the new number and retires the old
' receivable rows. Finally it moves Boleto, RecebAuto and the dependent tables to the new number,
' in an order where each statement still finds the old number it joins on. The remaining helpers
' build a change key string, check a due date against a fixed range and look up a bank and number
' pair in a list.
Imports UAU.Repositorio.Constantes
Imports System.Web.HttpServerUtility
Imports UAU.DocumentosDigitais
Imports UAU.Interfaces.Infra
Imports UAU.BoletoRegistroOnLine.Entidades
Imports UAU.Pessoas.Services.Entidades

Namespace Boletos
	Partial Public Class GerBoleto
        ''' <summary>
        ''' Picks the NumControl key by bank code: 1 and 4 are padded to three digits
        ''' ("NOSSONUMERO-001"), 21 and 70 get one zero ("NOSSONUMERO-021"), and every other nonzero
        ''' code is used as is, so 5 gives "NOSSONUMERO-5" and 237 gives "NOSSONUMERO-237".
        ''' </summary>
        Public Function BuscarChaveNossoNumeroBanco(ByVal banco As Int16) As String
            Try
                Select Case (banco)
                    Case 0 ' nenhum
                        Return ""
                    Case 1, 4
                        Return String.Format("NOSSONUMERO-00{0}", banco)
                    Case 21, 70
                        Return String.Format("NOSSONUMERO-0{0}", banco)
                    ' Codes 275 and 356 return the same key, so those two banks share one counter
                    ' row.
                    Case 275, 356
                        Return "NOSSONUMERO-356"
                    Case Else
                        Return String.Format("NOSSONUMERO-{0}", banco)
                End Select
            Catch ex As Exception
                ' The Catch only rethrows with a bare Throw, which keeps the original stack trace;
                ' it adds no handling of its own.
                Throw

            End Try

        End Function

        ''' <summary>
        ''' Raises the stored counter for the bank to seuNumero but never lowers it: with 150
        ''' stored, "120" leaves the row untouched and "200" stores 200.
        ''' </summary>
        Public Sub AtualizarNumControlSeuNumeroBoleto(ByVal banco As Int16, ByVal seuNumero As String)
            Dim _numControlEntidade As New Repositorio.NumControlInfo
            Dim _numControl_Repo As New Repositorio.NumControl
            _numControlEntidade.Chave_Nc = BuscarChaveNossoNumeroBanco(banco)
            ' BuscarUltimoSeuNumeroBoleto returns "0" when the key has no row, so a missing row
            ' and a stored zero both reach the first branch below.
            _numControlEntidade.UltimoNum_Nc = MetodosGerais.Dbl(BuscarUltimoSeuNumeroBoleto(banco))

            ' A zero counter is taken to mean no row yet, so the entity is written with Insert
            ' instead of Alter.
            If _numControlEntidade.UltimoNum_Nc = 0 Then
                _numControlEntidade.UltimoNum_Nc = MetodosGerais.Dbl(seuNumero)
                _numControl_Repo.Insert(_numControlEntidade)
            ElseIf _numControlEntidade.UltimoNum_Nc < MetodosGerais.Dbl(seuNumero) Then
                ' The number is raised only when it is strictly greater, so an equal value changes
                ' nothing.
                _numControlEntidade.UltimoNum_Nc = MetodosGerais.Dbl(seuNumero)
                _numControl_Repo.Alter(_numControlEntidade)
            End If
        End Sub

        ''' <summary>
        ''' Reads the first column of the NumControl row whose key comes from
        ''' BuscarChaveNossoNumeroBanco and returns it as text.
        ''' </summary>
        Public Function BuscarUltimoSeuNumeroBoleto(ByVal banco As Int16) As String
            Try
                Dim _numControl_Repo As New Repositorio.NumControl
                Dim _Rst_NumControl As UAUADODB.Recordset

                Dim _SQL As String = "SELECT UltimoNum_Nc FROM NumControl WHERE Chave_nc = '" & BuscarChaveNossoNumeroBanco(banco) & "'"
                _Rst_NumControl = _numControl_Repo.ExecuteSql(_SQL)
                ' No matching row gives "0", which AtualizarNumControlSeuNumeroBoleto treats as
                ' the cue to insert.
                If _Rst_NumControl.EOF Then
                    Return "0"
                End If
                Return _Rst_NumControl.Fields(0).Value.ToString
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Moves a boleto from seuNumeroAtual to seuNumeroNovo for one bank by copying its
        ''' confirmed records under the new number, marking the old receivable rows as excluded and
        ''' repointing the other tables.
        ''' </summary>
        Private Function AlterarSeuNumeroBoleto(ByVal banco As Int16, ByVal seuNumeroAtual As String, ByVal seuNumeroNovo As String, ByVal tipoDeCobranca As Byte,
                                         ByVal linhaDigitavelNova As String, ByVal carteira As String, ByVal agencia As String, ByVal conta As String, ByVal dataVencimento As Date, ByVal valor As Double,
                                         ByVal nossoNumeroImportado As String, ByVal usuarioAlterou As String, convenio As String, TipoModalidade As Integer) As Boolean
            Dim _boleto As New Repositorio.Boleto
            Dim sql As String
            Dim _rstBoleto As UAUADODB.Recordset
            Dim nossoNumeroMontado As String = String.Empty
            Dim campoLivreMontado As String = String.Empty
            Dim dacNossoNumero As String = String.Empty
            Dim codigoBarras As String = String.Empty
            Dim listaLogline As New List(Of String)
            Dim numBolGerado As Long
            ' Both numbers are reparsed as Long before they are spliced into SQL, so " 00123 "
            ' becomes "123", and text with letters, a sign or a decimal point throws before any
            ' statement runs.
            seuNumeroAtual = FormatarNumeroSql(seuNumeroAtual)
            seuNumeroNovo = FormatarNumeroSql(seuNumeroNovo)
            ' A new linha digitável takes priority; the imported nosso número is used only when no
            ' line is given, and with neither the copies keep the stored values.
            If Not String.IsNullOrEmpty(linhaDigitavelNova) Then
                campoLivreMontado = MontarCampoLivre(linhaDigitavelNova)
                ' Only bank 341 derives a new nosso número from the campo livre; other banks keep
                ' the stored nosso número and change only the line and campo livre.
                If banco = 341 Then
                    nossoNumeroMontado = MontarNossoNumero(campoLivreMontado, banco, tipoDeCobranca)
                End If
                linhaDigitavelNova = FormatarLinhaDigitavel(linhaDigitavelNova)
            ElseIf Not String.IsNullOrEmpty(nossoNumeroImportado) Then
                ' Only codes 033 and 341 rebuild from an imported nosso número; for any other bank
                ' nothing is built here, so the copies below reuse the stored nosso número, line
                ' and campo livre.
                Select Case banco
                    Case 033
                        agencia = Right("0000" & RetiraDV(agencia, 0), 4)
                        conta = Right("00000" & RetiraDV(conta, 0), 5)
                        carteira = Right("000" & carteira, 3)
                        ' Right pads short values and truncates long ones: "12345" becomes
                        ' "00012345" and "123456789" keeps only its last eight digits, "23456789".
                        nossoNumeroImportado = Right("00000000" & nossoNumeroImportado, 8)
                        nossoNumeroMontado = MontarNossoNumero(banco, carteira, nossoNumeroImportado, dacNossoNumero)
                        campoLivreMontado = MontarCampoLivre(banco, carteira, nossoNumeroImportado, agencia, conta,
                                                             dacNossoNumero, convenio, TipoModalidade)
                        codigoBarras = MontarCodigoDeBarras("033", 9, dataVencimento, valor, campoLivreMontado)
                        linhaDigitavelNova = MontarLinhaDigitavel(codigoBarras)
                    Case 341
                        agencia = Right("0000" & RetiraDV(agencia, 0), 4)
                        conta = Right("00000" & RetiraDV(conta, 0), 5)
                        carteira = Right("000" & carteira, 3)
                        nossoNumeroImportado = Right("00000000" & nossoNumeroImportado, 8)
                        ' The DAC is computed over the 4-digit agência, 5-digit conta, 3-digit
                        ' carteira and 8-digit nosso número joined together, 20 digits in all.
                        dacNossoNumero = ValidaDac(agencia & conta & carteira & nossoNumeroImportado)
                        nossoNumeroMontado = MontarNossoNumero(banco, carteira, nossoNumeroImportado, dacNossoNumero)
                        campoLivreMontado = MontarCampoLivre(banco, carteira, nossoNumeroImportado, agencia, conta,
                                                             dacNossoNumero, convenio, TipoModalidade)
                        codigoBarras = MontarCodigoDeBarras(banco, 9, dataVencimento, valor, campoLivreMontado)
                        linhaDigitavelNova = MontarLinhaDigitavel(codigoBarras)
                End Select
            End If

            ' This copy must run before the Boleto update further down, because its join finds
            ' Boleto by the old SeuNum_Bol.
            sql = " INSERT INTO BoletoConfirmado " &
                    "   (    " &
                    "       SeuNum_Bol, Banco_Bol, NumDoc_Bol, Aceite_Bol     " &
                    "     , Especie_Bol, Carteira_Bol, EspecieDoc_Bol, AgCodCed_Bol     " &
                     "    , NossoNum_Bol, ValDesconto_Bol, ValDeducao_Bol, ValMoraMulta_Bol     " &
                    "     , ValAcrescimo_Bol, ValCobrado_Bol, ValDoc_Bol, DataCorrecao_Bol     " &
                    "     , UsoBanco_Bol, ClienteVen_Bol, Empresa_Bol, ContaBanco_Bol     " &
                    "     , BoletoParcial_Bol, Instrucao_Bol, DataEmis_Bol, DataGera_Bol     " &
                    "     , NumArq_Bol, LocalPgto_Bol, LinhaDigitavel_Bol, CampoLivre_Bol     " &
                    "     , DataVenc_Bol, ValDiaAtraso_Bol, ValMultaAtraso_Bol, InstrucaoImp_Bol     " &
                    "     , StatusBanco_Bol, CedenteRemessa_bol, EnviaPorEmail_bol, DataEnvioPorEmail_bol     " &
                    "     , TipoCobranca_bol, DataReenvioPorEmail_bol, EmpresaPcb_bol, NumPcb_bol, Origem_bol, Agencia_bol, CGC_bol, Convenio_bol, TipoInsc_bol, RegistroOnLine_Bol, OrigemBoleto_bol    )"

            ' TOP(1) with ORDER BY Num_Bol DESC copies only the newest confirmed row of the old
            ' number, with the new number put in the SeuNum_Bol column.
            sql &= String.Format(" SELECT TOP(1) {0} , BoletoConfirmado_1.Banco_Bol, BoletoConfirmado_1.NumDoc_Bol, BoletoConfirmado_1.Aceite_Bol ", seuNumeroNovo) &
             "    , BoletoConfirmado_1.Especie_Bol, BoletoConfirmado_1.Carteira_Bol, BoletoConfirmado_1.EspecieDoc_Bol, BoletoConfirmado_1.AgCodCed_Bol "

            ' The nosso número is replaced only when one was rebuilt above; otherwise the old
            ' row's value is copied.
            If Not String.IsNullOrEmpty(nossoNumeroMontado) Then
                sql &= String.Format("     , '{0}'", FormatarTextoSql(nossoNumeroMontado))
            Else
                sql &= "    , BoletoConfirmado_1.NossoNum_Bol  "
            End If


            sql &= "    , BoletoConfirmado_1.ValDesconto_Bol, BoletoConfirmado_1.ValDeducao_Bol, BoletoConfirmado_1.ValMoraMulta_Bol     " &
                    "     , BoletoConfirmado_1.ValAcrescimo_Bol, BoletoConfirmado_1.ValCobrado_Bol, BoletoConfirmado_1.ValDoc_Bol, BoletoConfirmado_1.DataCorrecao_Bol     " &
                    "     , BoletoConfirmado_1.UsoBanco_Bol, BoletoConfirmado_1.ClienteVen_Bol, BoletoConfirmado_1.Empresa_Bol, BoletoConfirmado_1.ContaBanco_Bol     " &
                    "     , BoletoConfirmado_1.BoletoParcial_Bol, BoletoConfirmado_1.Instrucao_Bol, BoletoConfirmado_1.DataEmis_Bol, BoletoConfirmado_1.DataGera_Bol     " &
                    "     , BoletoConfirmado_1.NumArq_Bol, BoletoConfirmado_1.LocalPgto_Bol "
            ' The line and campo livre are replaced together, keyed on campoLivreMontado, which is
            ' set in every branch that also sets a new line.
            If Not String.IsNullOrEmpty(campoLivreMontado) Then
                sql &= String.Format("     , '{0}', '{1}'", FormatarTextoSql(linhaDigitavelNova), FormatarTextoSql(campoLivreMontado))
            Else
                sql &= "    , BoletoConfirmado_1.LinhaDigitavel_Bol, BoletoConfirmado_1.CampoLivre_Bol "
            End If

            sql &= "    , BoletoConfirmado_1.DataVenc_Bol, BoletoConfirmado_1.ValDiaAtraso_Bol, BoletoConfirmado_1.ValMultaAtraso_Bol, BoletoConfirmado_1.InstrucaoImp_Bol     " &
                    "     , BoletoConfirmado_1.StatusBanco_Bol, BoletoConfirmado_1.CedenteRemessa_bol, BoletoConfirmado_1.EnviaPorEmail_bol, BoletoConfirmado_1.DataEnvioPorEmail_bol     " &
                    "     , BoletoConfirmado_1.TipoCobranca_bol, BoletoConfirmado_1.DataReenvioPorEmail_bol, BoletoConfirmado_1.EmpresaPcb_bol, BoletoConfirmado_1.NumPcb_bol     " &
                    "     , BoletoConfirmado_1.Origem_bol, BoletoConfirmado_1.Agencia_bol, BoletoConfirmado_1.CGC_bol, BoletoConfirmado_1.Convenio_bol, BoletoConfirmado_1.TipoInsc_bol, BoletoConfirmado_1.RegistroOnLine_Bol, BoletoConfirmado_1.OrigemBoleto_bol " &
                    " " &
                    " FROM   BoletoConfirmado AS BoletoConfirmado_1 " &
                    " INNER JOIN   Boleto " &
                    "    ON  Boleto.Banco_Bol   = BoletoConfirmado_1.Banco_Bol " &
                    "    AND Boleto.SeuNum_Bol  = BoletoConfirmado_1.SeuNum_Bol " &
                    "    AND Boleto.Empresa_bol = BoletoConfirmado_1.Empresa_Bol " &
                 String.Format(" WHERE  BoletoConfirmado_1.Banco_Bol  = {0}", banco) &
                 String.Format("    And BoletoConfirmado_1.SeuNum_Bol = {0}", seuNumeroAtual) &
                 " ORDER BY BoletoConfirmado_1.Num_Bol DESC "


            _boleto.ExecuteSql(sql)

            ' Copies the newest open (Status_Rea = 0) confirmed receivable row of the old number
            ' under the new number.
            sql = " INSERT INTO RecebAutoConfirmado " &
                           "   (        " &
                           "       SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, TipoPrc_Rea     " &
                           "     , NumParcGerPrc_Rea, Empresa_Rea, ObraPrc_Rea, NumVendPrc_Rea     " &
                           "     , Agrupado_Rea, ValorPar_Rea, Status_Rea, ComRes_Rea     " &
                           "     , ValRes_Rea, DataGera_REa, NumArq_Rea, Antecipado_Rea     " &
                           "     , StatusCarteira_Rea, UsrCad_Rea, UsrAlt_Rea, OcorrenciaExclusao_Rea     " &
                           "     , DataExclusao_Rea, DataEmis_Rea, ValDesc_Rea, StatusConstrugiro_Rea     " &
                           "     , NumBol_Rea, ValDescontoCondicional_Rea, DataLimiteDescCond_Rea    )"

            ' NumBol_Rea is filled with the highest Num_Bol for the new number and the same
            ' company, which is the confirmed row inserted by the previous statement, so this
            ' statement must follow that one.
            sql &= String.Format(" SELECT TOP(1) {0}, RecebAutoConfirmado_1.Banco_Rea, RecebAutoConfirmado_1.NumParcPrc_Rea, RecebAutoConfirmado_1.TipoPrc_Rea ", seuNumeroNovo) &
                           "    , RecebAutoConfirmado_1.NumParcGerPrc_Rea, RecebAutoConfirmado_1.Empresa_Rea, RecebAutoConfirmado_1.ObraPrc_Rea, RecebAutoConfirmado_1.NumVendPrc_Rea     " &
                           "     , RecebAutoConfirmado_1.Agrupado_Rea, RecebAutoConfirmado_1.ValorPar_Rea, RecebAutoConfirmado_1.Status_Rea, RecebAutoConfirmado_1.ComRes_Rea     " &
                           "     , RecebAutoConfirmado_1.ValRes_Rea, RecebAutoConfirmado_1.DataGera_REa, RecebAutoConfirmado_1.NumArq_Rea, RecebAutoConfirmado_1.Antecipado_Rea     " &
                           "     , RecebAutoConfirmado_1.StatusCarteira_Rea, RecebAutoConfirmado_1.UsrCad_Rea, RecebAutoConfirmado_1.UsrAlt_Rea, RecebAutoConfirmado_1.OcorrenciaExclusao_Rea     " &
                           "     , RecebAutoConfirmado_1.DataExclusao_Rea, RecebAutoConfirmado_1.DataEmis_Rea, RecebAutoConfirmado_1.ValDesc_Rea, RecebAutoConfirmado_1.StatusConstrugiro_Rea     " &
                           String.Format("     , (SELECT MAX(Num_Bol) FROM BoletoConfirmado WHERE SeuNum_Bol = {0} And Banco_Bol = {1} And Empresa_Bol = RecebAutoConfirmado_1.Empresa_Rea), RecebAutoConfirmado_1.ValDescontoCondicional_Rea, RecebAutoConfirmado_1.DataLimiteDescCond_Rea ", seuNumeroNovo, banco) &
                           " " &
                           " FROM   RecebAutoConfirmado  AS RecebAutoConfirmado_1 " &
                           " INNER JOIN   RecebAuto " &
                           "    ON  RecebAutoConfirmado_1.Banco_Rea         = RecebAuto.Banco_Rea " &
                           "    And RecebAutoConfirmado_1.SeuNum_Rea        = RecebAuto.SeuNum_Rea " &
                           "    And RecebAutoConfirmado_1.Empresa_Rea       = RecebAuto.Empresa_rea " &
                           "    And RecebAutoConfirmado_1.ObraPrc_Rea       = RecebAuto.ObraPrc_Rea " &
                           "    And RecebAutoConfirmado_1.NumVendPrc_Rea    = RecebAuto.NumVendPrc_Rea " &
                           "    And RecebAutoConfirmado_1.NumParcPrc_Rea    = RecebAuto.NumParcPrc_Rea " &
                           "    And RecebAutoConfirmado_1.NumParcGerPrc_Rea = RecebAuto.NumParcGerPrc_Rea " &
                           "    And RecebAutoConfirmado_1.TipoPrc_Rea       = RecebAuto.TipoPrc_Rea " &
                       " WHERE  RecebAutoConfirmado_1.Status_Rea = 0" &
                        String.Format("    And RecebAutoConfirmado_1.Banco_Rea  = {0}", banco) &
                         String.Format("    And RecebAutoConfirmado_1.SeuNum_Rea = {0}", seuNumeroAtual) &
                       " ORDER BY RecebAutoConfirmado_1.NumBol_Rea DESC "

            _boleto.ExecuteSql(sql)

            ' Retires the old number's open confirmed receivable rows with status 1 and occurrence
            ' 13. It has to come after the copy, because the copy selects only rows that still
            ' have Status_Rea = 0.
            sql = " UPDATE RecebAutoConfirmado SET " &
                        String.Format("       Status_Rea             = {0}", 1) &
                       String.Format("    ,  OcorrenciaExclusao_Rea = {0}", 13) &
                       String.Format("    ,  UsrAlt_Rea             = '{0}'", usuarioAlterou.ToUpper().Replace("'", "''")) &
                       String.Format("    ,  DataExclusao_Rea       = {0}", MetodosGerais.FormatarDataBD(Date.Now, True)) &
                       " FROM RecebAutoConfirmado " &
                       " INNER JOIN RecebAuto " &
                       "    ON  RecebAuto.SeuNum_Rea        = RecebAutoConfirmado.SeuNum_Rea " &
                       "    AND RecebAuto.Banco_Rea         = RecebAutoConfirmado.Banco_Rea " &
                       "    AND RecebAuto.Empresa_rea       = RecebAutoConfirmado.Empresa_Rea " &
                       "    AND RecebAuto.ObraPrc_Rea       = RecebAutoConfirmado.ObraPrc_Rea " &
                       "    AND RecebAuto.NumVendPrc_Rea    = RecebAutoConfirmado.NumVendPrc_Rea " &
                       "    AND RecebAuto.NumParcPrc_Rea    = RecebAutoConfirmado.NumParcPrc_Rea " &
                       "    AND RecebAuto.NumParcGerPrc_Rea = RecebAutoConfirmado.NumParcGerPrc_Rea " &
                       "    AND RecebAuto.TipoPrc_Rea       = RecebAutoConfirmado.TipoPrc_Rea " &
                  String.Format(" WHERE RecebAuto.SeuNum_Rea  = {0}", seuNumeroAtual) &
                String.Format("    And RecebAuto.Banco_Rea  = {0}", banco) &
                "    And RecebAuto.Status_Rea = 0 "

            _boleto.ExecuteSql(sql)

            ' Looks up the NumBol of the open row just copied for the new number.
            sql = String.Format("SELECT MAX(NumBol_Rea) AS NumBol_Rea FROM RecebAutoConfirmado WHERE SeuNum_Rea = {0} And Banco_Rea = {1} And Status_Rea = 0", seuNumeroNovo, banco)
            _rstBoleto = _boleto.ExecuteSql(sql)
            ' Defaults to 1 when the query returns no row or a NULL maximum.
            numBolGerado = 1
            If Not _rstBoleto.EOF AndAlso Not IsDBNull(_rstBoleto.Fields(0).Value) Then
                numBolGerado = CLng(_rstBoleto.Fields(0).Value)
            End If

            ' Copies the newest history entry of the old number with the new number and
            ' numBolGerado. Its join reaches RecebAuto by the old SeuNum_Rea, so it must run
            ' before RecebAuto is renumbered.
            sql = " INSERT INTO BoletoConfirmadoHistOcorr  " &
                  "   (        " &
                  "       SeuNum_bcho, Banco_bcho, NumBol_bcho      " &
                  "     , Ocorrencia_bcho, TipoMovimento_bcho, ClienteVen_bcho, Empresa_bcho      " &
                  "     , ContaBanco_bcho, TipoCobranca_bcho, NomeArquivo_bcho, DataCad_bcho      " &
                  "     , UsrCad_bcho     )  " &
                  String.Format(" SELECT TOP(1) {0}, BoletoConfirmadoHistOcorr_1.Banco_bcho, {1}  ", seuNumeroNovo, numBolGerado) &
                  "    , BoletoConfirmadoHistOcorr_1.Ocorrencia_bcho, BoletoConfirmadoHistOcorr_1.TipoMovimento_bcho, BoletoConfirmadoHistOcorr_1.ClienteVen_bcho, BoletoConfirmadoHistOcorr_1.Empresa_bcho      " &
                  "     , BoletoConfirmadoHistOcorr_1.ContaBanco_bcho, BoletoConfirmadoHistOcorr_1.TipoCobranca_bcho, BoletoConfirmadoHistOcorr_1.NomeArquivo_bcho, BoletoConfirmadoHistOcorr_1.DataCad_bcho      " &
                  "     , BoletoConfirmadoHistOcorr_1.UsrCad_bcho   FROM   BoletoConfirmadoHistOcorr AS BoletoConfirmadoHistOcorr_1  " &
                   " INNER JOIN   RecebAutoConfirmado  " &
                   "    ON  RecebAutoConfirmado.SeuNum_Rea = BoletoConfirmadoHistOcorr_1.SeuNum_bcho " &
                   "    And RecebAutoConfirmado.Banco_Rea  = BoletoConfirmadoHistOcorr_1.Banco_bcho " &
                   "    And RecebAutoConfirmado.NumBol_Rea = BoletoConfirmadoHistOcorr_1.NumBol_bcho" &
                      "   INNER JOIN   RecebAuto  " &
                          "    ON  RecebAuto.SeuNum_Rea        = RecebAutoConfirmado.SeuNum_Rea " &
                          "    And RecebAuto.Banco_Rea         = RecebAutoConfirmado.Banco_Rea " &
                          "    And RecebAuto.Empresa_rea       = RecebAutoConfirmado.Empresa_Rea " &
                          "    And RecebAuto.ObraPrc_Rea       = RecebAutoConfirmado.ObraPrc_Rea " &
                          "    And RecebAuto.NumVendPrc_Rea    = RecebAutoConfirmado.NumVendPrc_Rea " &
                          "    And RecebAuto.NumParcPrc_Rea    = RecebAutoConfirmado.NumParcPrc_Rea " &
                          "    And RecebAuto.NumParcGerPrc_Rea = RecebAutoConfirmado.NumParcGerPrc_Rea " &
                          "    And RecebAuto.TipoPrc_Rea       = RecebAutoConfirmado.TipoPrc_Rea  " &
                  String.Format(" WHERE  RecebAuto.SeuNum_Rea        = {0}  ", seuNumeroAtual) &
                  String.Format("    And RecebAuto.Banco_Rea         = {0}  ", banco) &
                  " ORDER BY RecebAutoConfirmado.NumBol_Rea DESC"

            _boleto.ExecuteSql(sql)


            ' Repoints the split rows to the new number and NumBol. Boleto is joined by the old
            ' number here, so this too must precede the Boleto update.
            sql = " UPDATE BoletoConfirmadoSplit SET " &
                 String.Format("      SeuNum_bcs     = {0}, NumBol_bcs = {1}", seuNumeroNovo, numBolGerado) &
                 " FROM BoletoConfirmadoSplit " &
                 " INNER JOIN Boleto " &
                 "    ON  Boleto.SeuNum_Bol = BoletoConfirmadoSplit.SeuNum_bcs" &
                 "    And Boleto.Banco_Bol  = BoletoConfirmadoSplit.Banco_bcs " &
                 String.Format(" WHERE  Boleto.SeuNum_Bol = {0} And Boleto.Banco_Bol = {1} ", seuNumeroAtual, banco)
            _boleto.ExecuteSql(sql)


            ' From this statement on, the old number no longer exists in Boleto, so every earlier
            ' join on Boleto by the old number has to run before it.
            sql = String.Format(" UPDATE Boleto SET   SeuNum_Bol = {0} ", seuNumeroNovo)

            ' The line and campo livre are written only when rebuilt, using the same condition as
            ' the confirmed copy so both tables agree.
            If Not String.IsNullOrEmpty(campoLivreMontado) Then
                sql &= String.Format("               , CampoLivre_Bol = '{0}' , LinhaDigitavel_Bol  = '{1}'", FormatarTextoSql(campoLivreMontado), FormatarTextoSql(linhaDigitavelNova))
            End If

            If Not String.IsNullOrEmpty(nossoNumeroMontado) Then
                sql &= String.Format("               , NossoNum_Bol = '{0}'", FormatarTextoSql(nossoNumeroMontado))
            End If

            sql &= String.Format("               WHERE SeuNum_Bol = {0} And Banco_Bol  = {1}", seuNumeroAtual, banco)

            _boleto.ExecuteSql(sql)


            ' The last three updates only rename the number in RecebAuto, BoletoMensagemDetalhe
            ' and TaxaBoleto for the given bank.
            sql = String.Format(" UPDATE RecebAuto SET   SeuNum_Rea = {0}", seuNumeroNovo) &
                  String.Format("                  WHERE SeuNum_Rea = {0} And Banco_Rea  = {1} ", seuNumeroAtual, banco)

            _boleto.ExecuteSql(sql)

            sql = String.Format(" UPDATE BoletoMensagemDetalhe  SET    SeuNumBol_bmd = {0}", seuNumeroNovo) &
                  String.Format("                                WHERE SeuNumBol_bmd = {0} And BancoBol_bmd = {1} ", seuNumeroAtual, banco)

            _boleto.ExecuteSql(sql)

            sql = String.Format(" UPDATE  TaxaBoleto SET   SeuNum_Txb = {0}", seuNumeroNovo) &
                String.Format(" WHERE                    SeuNum_Txb = {0} And Banco_Txb  = {1}", seuNumeroAtual, banco)
            _boleto.ExecuteSql(sql)

            ' Always returns True; any failure surfaces as an exception from one of the statements
            ' above.
            Return True
        End Function

        ''' <summary>
        ''' Accepts only an optionally blank-padded run of digits that fits a Long. A null input, a
        ''' sign, a decimal point or an overflow makes Long.Parse throw, and leading zeros are
        ''' dropped, so "0042" returns "42".
        ''' </summary>
        Private Function FormatarNumeroSql(ByVal numero As String) As String
            Dim valor As Long = Long.Parse(numero, System.Globalization.NumberStyles.AllowLeadingWhite Or System.Globalization.NumberStyles.AllowTrailingWhite,
                                           System.Globalization.CultureInfo.InvariantCulture)
            Return valor.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Doubles single quotes so the text can sit inside a SQL string literal, so "it's" becomes
        ''' "it''s"; a null input gives an empty result.
        ''' </summary>
        Private Function FormatarTextoSql(ByVal texto As String) As String
            If texto Is Nothing Then
                Return String.Empty
            End If
            Return texto.Replace("'", "''")
        End Function

        ''' <summary>
        ''' Joins the five values with hyphens and ends the key with "@", so (341, "100", "200",
        ''' "L", "N") gives "341-100-200-L-N@".
        ''' </summary>
        Public Function MontarChaveAlteracaoBoleto(ByVal banco As Int16, ByVal seuNumeroAtual As String, ByVal seuNumeroNovo As String,
                                                   ByVal linhaDigitavelNova As String, ByVal nossoNumeroNovo As String) As Object
            Try
                Return String.Format("{0}-{1}-{2}-{3}-{4}@", banco, seuNumeroAtual, seuNumeroNovo, linhaDigitavelNova, nossoNumeroNovo)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Método para verificação da consistencia de data limite de vencimento do boleto.
        ''' </summary>
        ''' <param name="dataVencimentoBoleto">Data de vencimento do boleto.</param>
        ''' <returns>ResultadoExecucao.</returns>
        ''' <remarks>1997/10/07 - 2049/10/13</remarks>
        Public Function VerificarDataLimiteVencimentoBoleto(ByVal dataVencimentoBoleto As String) As ResultadoExecucao
            ' The result starts as a failure, and only the range check below sets Sucesso to True.
            Dim resultado As New ResultadoExecucao
            Try
                resultado.Sucesso = False
                Dim data As Date
                ' Date.TryParse uses the current culture; the bounds below do not depend on it.
                If Date.TryParse(dataVencimentoBoleto, data) = False Then
                    resultado.Mensagem = "Data inválida"
                    Return resultado
                End If
                ' The bounds match the remarks and are built from year, month and day. Both ends
                ' are inclusive. The end bound is the last second of its day, so
                ' any time on 13 Oct 2049 passes.
                Dim dataFatorInicio As Date = New Date(1997, 10, 7, 0, 0, 0)
                Dim dataFatoFim As Date = New Date(2049, 10, 13, 23, 59, 59)
                If data >= dataFatorInicio AndAlso data <= dataFatoFim Then
                    resultado.Sucesso = True
                End If

                ' A date that parses but falls outside the range returns Sucesso False with no
                ' message set here, which lets callers tell it apart from a date that did not
                ' parse.
                Return resultado
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Scans the list for an entry whose bank and current-number columns, indexed through
        ''' coluna, both match the arguments, and returns on the first hit. An empty list gives
        ''' False at once.
        ''' </summary>
        Private Function ExisteNumeroBoletoOriginalNaLista(ByVal banco As Int16, ByVal seuNumeroAtual As String,
                                                           ByRef listaBancoSeuNumeroAtualNovo As List(Of Array)) As Boolean
            If listaBancoSeuNumeroAtualNovo.Count = 0 Then
                Return False
            Else
                For Each item In listaBancoSeuNumeroAtualNovo
                    ' Only the bank and current-number columns are compared; the rest of each
                    ' entry is ignored, and the list itself is never changed despite being passed
                    ' ByRef.
                    If item(coluna.banco) = banco AndAlso item(coluna.seuNumeroAtual) = seuNumeroAtual Then
                        Return True
                    End If
                Next
                Return False
            End If
        End Function
    End Class
End Namespace
