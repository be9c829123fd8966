' Keeps the item rows and structure rows of an aditivo in AditivoItensContrato and
' AditivoEstruturaContrato, and builds the SQL text that lists, recalculates and budget-updates
' them. Structure rows are queued in an instance list by AdicionarRegistroAditivoEstruturaContrato
' and written in one temp-table merge by GravarAditivoEstruturaContrato, so both calls need the
' same instance. Several methods read or write the session temp tables #itensaditivo and
' #itenscontorcamento, which must already exist on the connection. The budget update checks the
' link first, creates #ItensNaoAtualizar, fills it through the accompanied-quantity check, then
' runs delete, item update, structure update and insert as one batch.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Helpers.Sistema

''' <summary>
''' Exposed to COM through ComClass.
''' </summary>
<ComClass()>
Public Class GerAditivoContrato

    ''' <summary>
    ''' Stored in StatusItem_ItensAd and StatusItem_AdEst. The budget update writes 1 for rows it
    ''' inserts and 2 for rows it changes. Manual edits and recalculations reset the status to 0.
    ''' </summary>
    Public Enum EnumStatusItemAditivo
        ''' <summary>
        ''' AtualizaItemAditivo and AtualizaItemDeEstrutura assign this member to the item Info they
        ''' edit, while the SQL updates in this class that reset a status write the literal 0
        ''' instead of referring to the enum.
        ''' </summary>
        Manual = 0
        ItemAdicionadoPorOrcamento = 1
        ItemAtualizadoPorOrcamento = 2
        ''' <summary>
        ''' The list queries of this class turn status 3 into AtualizaOrcamento 2, statuses 1 and 2
        ''' into AtualizaOrcamento 1, and any other value into 0.
        ''' </summary>
        NaoAtualizado = 3
    End Enum

    ''' <summary>
    ''' AtualizarItensAditivoOrcamento raises a progress message through this object before it
    ''' queues its delete, update and insert statements, so the messages arrive before the batch
    ''' actually runs rather than as each statement finishes.
    ''' </summary>
    Private _EventosAcoesValue As New Talledex.UAU.Obras.Eventos.ObrasEventos

    ''' <summary>
    ''' Structure rows queued between AdicionarRegistroAditivoEstruturaContrato and
    ''' GravarAditivoEstruturaContrato. The list is kept per instance.
    ''' </summary>
    Private Property ListaItensEstruturaAditivo As New List(Of AditivoEstruturaContratoInfo)

    ''' <summary>
    ''' Read-only access lets outside code reach the object that AtualizarItensAditivoOrcamento
    ''' reports its progress through, without being able to replace it.
    ''' </summary>
    ReadOnly Property EventosAcoesValue() As Talledex.UAU.Obras.Eventos.ObrasEventos
        Get
            Return Me._EventosAcoesValue
        End Get
    End Property

#Region "Aditivo Itens Contrato"

    ''' <summary>
    ''' Returns the entity whether or not the key matched. GravarAditivoItensContrato tells the two
    ''' cases apart through RowCount, while AtualizaItemAditivo and AtualizaItemDeEstrutura take
    ''' GetInfoData from the result directly.
    ''' </summary>
    Public Function ConsultarAditivoItensContratoPorChave( _
            contrato As Integer, _
            empresa As Int16, _
            numItem As Int16, _
            numAditivo As Integer, _
            servico As String) As AditivoItensContrato

        Dim _AditivoItensContrato As New AditivoItensContrato

        Try

            ' The key order is contrato first, then empresa, item, aditivo, serviço. Callers must
            ' not swap contrato and empresa.
            _AditivoItensContrato.LoadByPrimaryKey(contrato, empresa, numItem, numAditivo, servico)

            Return _AditivoItensContrato

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Saves one item row, then stamps the aditivo header with the current user and server time
    ''' through GravarInfoUsuarioAlteracaoAditivo. A result comes back only when both steps finish;
    ''' any exception leaves through the rethrow instead of producing a result with Sucesso False.
    ''' </summary>
    Public Function GravarAditivoItensContrato(ByVal Info As AditivoItensContratoInfo) As ResultadoExecucao

        ' The entity created here is replaced by the one the key lookup returns a few lines below.
        Dim _AditivoItensContrato As AditivoItensContrato = New AditivoItensContrato
        Dim _Resultado As ResultadoExecucao = New ResultadoExecucao

        _Resultado.Sucesso = False

        Try

            ' Saves by primary key: an existing row is altered, otherwise a new one is inserted.
            _AditivoItensContrato = Me.ConsultarAditivoItensContratoPorChave(Info.Contrato_ItensAd, Info.Empresa_ItensAd, Info.Item_ItensAd, Info.NumAditivo_ItensAd, Info.Serv_ItensAd)

            ' RowCount above zero means the five-part key already exists, so the stored row is
            ' changed in place; otherwise the Info is inserted as a new row under that key.
            If _AditivoItensContrato.RowCount > 0 Then
                _AditivoItensContrato.Alter(Info)
            Else
                _AditivoItensContrato.Insert(Info)
            End If

            _Resultado.Sucesso = True
            ' The header is stamped only after the item was saved. A failed save leaves
            ' UsrAlt_Aditivo and DataAlt_Aditivo unchanged.
            Me.GravarInfoUsuarioAlteracaoAditivo(Info.Empresa_ItensAd, Info.Contrato_ItensAd, Info.NumAditivo_ItensAd)
            Return _Resultado

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Unlike GravarAditivoItensContrato, this does not stamp the aditivo header with the user and
    ''' time.
    ''' </summary>
    Public Function AlterarAditivoItensContrato(ByVal Info As AditivoItensContratoInfo) As ResultadoExecucao

        ' Nothing is loaded into this entity first, so Alter works from the values in Info alone.
        ' AtualizaItemAditivo and AlterarOrigemContratoParaGeral both save through this method and
        ' therefore leave the header unstamped.
        Dim _AditivoItensContrato As AditivoItensContrato = New AditivoItensContrato
        Dim _Resultado As ResultadoExecucao = New ResultadoExecucao

        Try

            _AditivoItensContrato.Alter(Info)

            _Resultado.Sucesso = True
            Return _Resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Removes the single item row described by info and nothing else: its structure rows stay in
    ''' AditivoEstruturaContrato and the aditivo header is not stamped. The Using block disposes the
    ''' entity whether Delete returns or throws.
    ''' </summary>
    Public Sub ExcluirAditivoItensContrato(ByVal info As AditivoItensContratoInfo)

        Try
            Using _AditivoItensContrato As New AditivoItensContrato
                _AditivoItensContrato.Delete(info)
            End Using
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes every item of the aditivo from AditivoItensContrato only. Its structure rows are
    ''' removed by ExcluirAditivoEstruturaContratoPorAditivo.
    ''' </summary>
    Public Function ExcluirAditivoItensContratoPorAditivo(ByVal empresa As Short, ByVal contrato As Integer, ByVal numAditivo As Integer) As ResultadoExecucao

        Dim _AditivoItensContrato As New AditivoItensContrato
        Dim _Resultado As New ResultadoExecucao

        _Resultado.Sucesso = False

        Try

            With _AditivoItensContrato

                .Where.Empresa_ItensAd.Value = empresa
                .Where.Contrato_ItensAd.Value = contrato
                .Where.NumAditivo_ItensAd.Value = numAditivo

                ' DeleteFromQuery applies the three Where filters set just above, so the delete
                ' covers every item number and service of this one aditivo while other aditivos of
                ' the same contract keep their rows.
                .Query.DeleteFromQuery()
            End With

            _Resultado.Sucesso = True
            Return _Resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ConsultarProximoNumeroItemAditivo(ByVal empresa As Short, ByVal contrato As Integer, numAditivo As Integer) As Int16

        Dim aic As New AditivoItensContrato

        Try

            With aic
                ' COALESCE turns an aditivo without items into 1. Otherwise the highest item
                ' number plus one is used, e.g. items 1, 2 and 5 give 6, and gaps are not reused.
                .Query.AddResultColumn("COALESCE(MAX(Item_ItensAd) + 1, 1)", "ProxNumItem")
                ' The three filters make MAX count per aditivo, so a second aditivo of the same
                ' contract starts again at 1 even when the first one already holds items.
                .Where.Empresa_ItensAd.Value = empresa
                .Where.Contrato_ItensAd.Value = contrato
                .Where.NumAditivo_ItensAd.Value = numAditivo
                .Query.Load()
            End With

            ' The Object result is narrowed to Int16, so an item number above 32767 raises an
            ' overflow.
            Return aic.GetColumn("ProxNumItem")

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Filters by service inside one aditivo without the item number, so the returned entity can
    ''' hold several rows when the same service sits under more than one item of the aditivo, or
    ''' none when the service is absent.
    ''' </summary>
    Public Function ConsultarAditivoItensContratoPorServico(empresa As Short _
                                                       , contrato As Integer _
                                                       , numAditivo As Integer _
                                                       , servico As String _
                                                       , Optional origem As Int16 = -1 _
                                                       , Optional numItemCont As Integer = -1) As AditivoItensContrato

        Try

            Dim _AditivoItensContrato As New AditivoItensContrato

            With _AditivoItensContrato
                .Where.Empresa_ItensAd.Value = empresa
                .Where.Contrato_ItensAd.Value = contrato
                .Where.NumAditivo_ItensAd.Value = numAditivo
                .Where.Serv_ItensAd.Value = servico

                ' Origem and item are filtered together. With the default -1, neither one
                ' restricts the search.
                If (origem > -1) Then
                    ' numItemCont filters ItemCont_ItensAd, the contract item link, not
                    ' Item_ItensAd; passing origem while leaving numItemCont at its default
                    ' therefore searches for a link value of -1.
                    .Where.Origem_ItensAd.Value = origem
                    .Where.ItemCont_ItensAd.Value = numItemCont
                End If

                .Query.Load()

            End With

            Return _AditivoItensContrato

        Catch ex As Exception
            Throw ex
        End Try


    End Function

    ''' <summary>
    ''' Moves one item from origem 6 back to origem 0 by rewriting its stored row. The save goes
    ''' through AlterarAditivoItensContrato, so the aditivo header keeps its previous user and
    ''' change time.
    ''' </summary>
    Public Sub AlterarOrigemContratoParaGeral(ByVal empresa As Short, ByVal contrato As Integer, ByVal aditivo As Integer, ByVal serv As String, ByVal item As Integer)

        Dim aic As New AditivoItensContrato

        Try

            ' The method takes empresa before contrato and the item number last, but the key is
            ' loaded in the order contrato, empresa, item, aditivo, serviço, so the arguments are
            ' rearranged here.
            aic.LoadByPrimaryKey(contrato, empresa, item, aditivo, serv)

            If aic.RowCount = 0 Then Return
            ' GetToItem copies the loaded row into an Info object, which is edited and sent back
            ' as a whole row rather than column by column.
            Dim aicInfo As AditivoItensContratoInfo = aic.GetToItem(Of AditivoItensContratoInfo)()

            ' Only items with origem 6 (contract items) are changed. They go back to origem 0 ("0
            ' - Geral") and lose their contract item link. A missing row or another origem returns
            ' with no change.
            If aicInfo.Origem_ItensAd = 6 Then

                aicInfo.Origem_ItensAd = 0
                ' With a NULL link instead of a number the item no longer joins ItensMedicao,
                ' AdContSi or ItensContOrcamento in the queries of this class, and the budget
                ' update skips it through its ItemCont_ItensAd IS NOT NULL filters.
                aicInfo.SetColumnNull("ItemCont_ItensAd")

                Me.AlterarAditivoItensContrato(aicInfo)

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns "Vinc." when the service has a quotation in either ItensSimuladosServ or
    ''' ItensSimulados, and NULL when neither has one. The column names are unqualified, so the
    ''' fragment only works inside a query whose FROM exposes the AditivoItensContrato columns.
    ''' </summary>
    Public Function RetornarCaseCotacaoAditivo() As String


        Try

            ' The fragment starts with a space and carries no leading comma, so callers append it
            ' straight after a comma in their select list, as RetornarSQLItensAditivoContrato and
            ' the item half of RetornarSQLEstruturaAditivoContrato do.
            Dim Sql As String = ""

            ' COALESCE takes the service quotation maximum first and falls back to the
            ' ItensSimulados maximum, which is matched through CodIns_Sim. For example, no
            ' ItensSimuladosServ row but one ItensSimulados row with a quotation still gives
            ' 'Vinc.'.
            Sql = Sql & " CASE  WHEN COALESCE(( " & vbNewLine & _
                        "                               SELECT MAX(Cotacao_SimServ) " & vbNewLine & _
                        "                               From ItensSimuladosServ " & vbNewLine & _
                        "                               Where ItensSimuladosServ.Empresa_SimServ = Empresa_ItensAd " & vbNewLine & _
                        "                                      AND ItensSimuladosServ.Serv_SimServ = Serv_ItensAd " & vbNewLine & _
                        "                                      AND ItensSimuladosServ.Contrato_simServ = Contrato_ItensAd " & vbNewLine & _
                        "                                       AND ItensSimuladosServ.NumAditivo_simServ = NumAditivo_ItensAd " & vbNewLine & _
                        "                           ), " & vbNewLine & _
                        "                           (  SELECT MAX(Cotacao_sim) " & vbNewLine & _
                        "                               From ItensSimulados " & vbNewLine & _
                        "                               Where ItensSimulados.Empresa_sim = Empresa_ItensAd " & vbNewLine & _
                        "                                       AND ItensSimulados.CodIns_Sim = Serv_ItensAd " & vbNewLine & _
                        "                                       AND ItensSimulados.Contrato_sim = Contrato_ItensAd " & vbNewLine & _
                        "                                      AND ItensSimulados.NumAditivo_sim = NumAditivo_ItensAd " & vbNewLine & _
                        "                           ) " & vbNewLine & _
                        "                       ) IS NULL THEN NULL " & vbNewLine & _
                        "                     Else 'Vinc.' " & vbNewLine & _
                        "                   END AS Cotacao_ItemsAd "

            Return Sql

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds, but does not run, the aditivo list of one contract. The INNER JOINs to Empresas,
    ''' Contratos and Obras drop an aditivo lacking those rows, and ValorAditivo sums the item
    ''' values, with ISNULL making an aditivo without items show 0. The contract-total subquery from
    ''' GerContratos is built first because String.Format takes it as argument {0}.
    ''' </summary>
    Public Function ConsultarAditivosContrato(ByVal empresa As Integer, ByVal contrato As Integer) As String

        Dim _gerContrato As New GerContratos

        Try

            ' Style 103 (dd/mm/yyyy) strips the time from each date, and style 108 cut to 5
            ' characters gives hh:mi. When ValorContrato_Aditivo is NULL, the contract total from
            ' {0} is used. That text is embedded as a subquery, so it must return a single value.
            Return String.Format(" SELECT AditivoContrato.*, " & vbNewLine &
                        "        CONVERT(DATETIME,CONVERT(VARCHAR(10),DataAprovou_Aditivo, 103),103)  As DataAprovacao," & vbNewLine &
                        "        LEFT(CONVERT(VARCHAR, AditivoContrato.DataAprovou_Aditivo, 108),5) As HoraAprovacao," & vbNewLine &
                        "        CONVERT(DATETIME,CONVERT(VARCHAR(10),AditivoContrato.DataCad_Aditivo, 103),103)  As DataCadastro," & vbNewLine &
                        "        LEFT(CONVERT(VARCHAR, AditivoContrato.DataCad_Aditivo, 108),5) As HoraCadastro," & vbNewLine &
                        "        CONVERT(DATETIME,CONVERT(VARCHAR(10),AditivoContrato.DataAlt_Aditivo, 103),103)  As DataAlteracao," & vbNewLine &
                        "        LEFT(CONVERT(VARCHAR, AditivoContrato.DataAlt_Aditivo, 108),5) As HoraAlteracao" & vbNewLine &
                        "        ,Desc_emp, Descr_obr, Cod_obr, " & vbNewLine &
                        "           Case When ValorContrato_Aditivo Is NULL Then " & vbNewLine &
                        "             COALESCE(({0}), 0) " & vbNewLine &
                        "          Else " & vbNewLine &
                        "              COALESCE(ValorContrato_Aditivo,0) " & vbNewLine &
                        "           End ValorContratoAditivo," & vbNewLine &
                        "      TabItensAditivo.ValorAditivo" & vbNewLine &
                        "    FROM AditivoContrato " & vbNewLine &
                        "    INNER JOIN Empresas On Empresas.Codigo_emp = Empresa_Aditivo " & vbNewLine &
                        "    INNER JOIN Contratos On Contratos.Empresa_Cont = Empresa_Aditivo " & vbNewLine &
                        "    And Contratos.Cod_Cont = Contrato_aditivo " & vbNewLine &
                        "    INNER JOIN Obras On Obras.Empresa_obr = Empresa_Aditivo " & vbNewLine &
                        "    And Obras.Cod_obr = Obra_cont" & vbNewLine &
                        "    OUTER APPLY(SELECT ISNULL(SUM(aic.ValorAditivo_ItensAd),0) As ValorAditivo " & vbNewLine &
                        "                FROM AditivoItensContrato aic" & vbNewLine &
                        "                WHERE aic.Empresa_ItensAd = aditivocontrato.Empresa_Aditivo" & vbNewLine &
                        "                  AND aic.Contrato_ItensAd = aditivocontrato.Contrato_Aditivo" & vbNewLine &
                        "                  AND aic.NumAditivo_ItensAd = aditivocontrato.Num_Aditivo) As TabItensAditivo" & vbNewLine &
                        "    WHERE Empresa_Aditivo = {1}" & vbNewLine &
                        "    And Contrato_Aditivo = {2}",
                        _gerContrato.MontaConsultaTotalRealContrato(empresa, contrato, False), empresa, contrato)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the item list of one aditivo as SQL text, without structure rows. While
    ''' Status_Aditivo is below 1, the measured quantity and total are summed live from ItensMedicao
    ''' for the same contract item and service; from 1 upward the values stored in
    ''' QtdeMedida_ItensAd and TotalMedido_ItensAd are shown instead.
    ''' </summary>
    Public Function RetornarSQLItensAditivoContrato(ByVal empresa As Integer, ByVal contrato As Integer, ByVal numAditivo As Integer) As String

        ' The fixed columns (QtdeServ 0, Sequencia '0', CodItem '' and Tipo '') give each row the
        ' same layout as the item half of RetornarSQLEstruturaAditivoContrato, so screens can read
        ' both results with the same column names.
        Try

            ' valAdContSi is the advance balance of the contract item: each AdContSi price minus
            ' its measured part, where the measured part leaves out the excess. For example, price
            ' 1000 with 300 measured, 50 of it excess, leaves 1000 − (300 − 50) = 750. The GROUP
            ' BY lists the non-aggregated columns so the ItensMedicao sums fold back to one row
            ' per item.
            Return "SELECT NumAditivo_ItensAd AS NumAditivo_ItensAd, Serv_ItensAd AS Serv_ItensAd, Descr_ItensAd AS Descr_ItensAd, Unid_ItensAd AS Unid_ItensAd, 0 AS QtdeServ, " & vbNewLine &
                   "       '0' AS Sequencia_ItensAd,  Origem_ItensAd AS Origem_ItensAd, '' AS CodItem_ItensAd, Qtde_ItensAd AS Qtde_ItensAd, " & vbNewLine &
                   "       Preco_ItensAd AS Preco_ItensAd, ValorContrato_ItensAd AS ValorContrato_ItensAd, ValorAditivo_ItensAd AS ValorAditivo_ItensAd, '' AS Tipo, TipoServMat_ItensAd AS TipoServMat_ItensAd," & RetornarCaseCotacaoAditivo() &
                   String.Format(" , Item_ItensAd , ItemCont_ItensAd , " & vbNewLine &
                        "      CASE " & vbNewLine &
                        "            WHEN ac.Status_Aditivo < 1 THEN COALESCE(SUM(Qtde_Item),0)" & vbNewLine &
                        "            ELSE COALESCE(QtdeMedida_ItensAd,0)" & vbNewLine &
                        "      END AS QtdeMed_ItensAd," & vbNewLine &
                        "      CASE " & vbNewLine &
                        "            WHEN ac.Status_Aditivo < 1 THEN COALESCE(SUM(Total_Item),0)" & vbNewLine &
                        "            ELSE COALESCE(TotalMedido_ItensAd,0)" & vbNewLine &
                        "      END AS TotalMed_ItensAd ,ISNULL(SaldoAdiantamento.SaldoAdiant,0) As valAdContSi,StatusItem_ItensAd," & vbNewLine &
                        "      CASE  WHEN StatusItem_ItensAd IN (1,2)  THEN 1 WHEN StatusItem_ItensAd = 3 THEN 2 ELSE 0 END AtualizaOrcamento" & vbNewLine &
                        "  FROM AditivoItensContrato" & vbNewLine &
                        "   INNER JOIN AditivoContrato ac" & vbNewLine &
                        "      ON ac.Empresa_Aditivo = Empresa_ItensAd" & vbNewLine &
                        "     AND ac.Contrato_Aditivo = Contrato_ItensAd" & vbNewLine &
                        "     AND ac.Num_Aditivo = NumAditivo_ItensAd" & vbNewLine &
                        "   LEFT JOIN ItensMedicao" & vbNewLine &
                        "      ON  ItensMedicao.Empresa_Item = AditivoItensContrato.Empresa_ItensAd" & vbNewLine &
                        "      AND ItensMedicao.Contrato_Item = AditivoItensContrato.Contrato_ItensAd" & vbNewLine &
                        "      AND ItensMedicao.ItensCont_Item = AditivoItensContrato.ItemCont_ItensAd" & vbNewLine &
                        "      AND ItensMedicao.Ins_Item = AditivoItensContrato.Serv_ItensAd" & vbNewLine &
                        "   OUTER APPLY (SELECT ISNULL(SUM(acs.Preco_AdSi - ISNULL(acsm.Valor_AdSiMed, 0)), 0) SaldoAdiant" & vbNewLine &
                        "                  FROM AdContSi AS acs WITH(NOLOCK)" & vbNewLine &
                        "                  OUTER APPLY (SELECT SUM(acsm.Valor_AdSiMed - ISNULL(acsm.ValorExcedente_AdSiMed, 0)) Valor_AdSiMed " & vbNewLine &
                        "                                 FROM AdContSiMed AS acsm WITH(NOLOCK)" & vbNewLine &
                        "                                 WHERE acsm.NumAdContSi_AdSiMed = acs.Num_AdSi) acsm" & vbNewLine &
                        "                  WHERE acs.Empresa_AdSi = AditivoItensContrato.Empresa_ItensAd" & vbNewLine &
                        "                    AND acs.NumContrato_AdSi = AditivoItensContrato.Contrato_ItensAd" & vbNewLine &
                        "                    AND acs.ItemCont_AdSi = AditivoItensContrato.ItemCont_ItensAd" & vbNewLine &
                        "               ) SaldoAdiantamento" & vbNewLine &
                        "   WHERE AditivoItensContrato.Empresa_itensAd = {0}" & vbNewLine &
                        "     And AditivoItensContrato.Contrato_ItensAd = {1}" & vbNewLine &
                        "     AND AditivoItensContrato.NumAditivo_itensAd = {2}" & vbNewLine &
                        "  GROUP BY Empresa_ItensAd,Contrato_ItensAd, NumAditivo_ItensAd,Serv_ItensAd,Descr_ItensAd,Unid_ItensAd,Origem_ItensAd,Qtde_ItensAd,Preco_ItensAd," & vbNewLine &
                        "           ValorContrato_ItensAd,ValorAditivo_ItensAd,TipoServMat_ItensAd, Item_ItensAd , ItemCont_ItensAd,QtdeMedida_ItensAd,TotalMedido_ItensAd,Status_Aditivo,SaldoAdiantamento.SaldoAdiant,StatusItem_ItensAd",
                        empresa, contrato, numAditivo)

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Aditivo Estrutura Contrato"

    ''' <summary>
    ''' The six-part key is passed in the order contrato, empresa, item, aditivo, sequência,
    ''' serviço, which differs from the parameter order of most other methods in this class.
    ''' </summary>
    Public Function ConsultarAditivoEstruturaContratoPorChave( _
            contrato As Integer, _
            empresa As Int16, _
            numItem As Int16, _
            numAditivo As Integer, _
            sequencia As String, _
            servico As String) As AditivoEstruturaContrato

        Dim _AditivoEstruturaContrato As New AditivoEstruturaContrato

        Try

            _AditivoEstruturaContrato.LoadByPrimaryKey(contrato, empresa, numItem, numAditivo, sequencia, servico)

            Return _AditivoEstruturaContrato

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Uses the same filters as the key lookup except sequência, so every structure row of one item
    ''' and service of the aditivo is loaded, in no order set here.
    ''' </summary>
    Public Function ConsultarAditivoEstruturaContratoPorItem( _
            contrato As Integer, _
            empresa As Int16, _
            numItem As Int16, _
            numAditivo As Integer, _
            servico As String) As AditivoEstruturaContrato

        Dim _AditivoEstruturaContrato As New AditivoEstruturaContrato

        Try

            With _AditivoEstruturaContrato
                .Where.Empresa_AdEst.Value = empresa
                .Where.Contrato_AdEst.Value = contrato
                .Where.NumAditivo_AdEst.Value = numAditivo
                .Where.Serv_AdEst.Value = servico
                .Where.Item_AdEst.Value = numItem
                .Query.Load()
            End With

            Return _AditivoEstruturaContrato

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Sends every structure row queued by AdicionarRegistroAditivoEstruturaContrato in one pass.
    ''' Queuing and saving must use the same instance, because the buffer is an instance field.
    ''' </summary>
    Public Function GravarAditivoEstruturaContrato() As ResultadoExecucao

        Dim _resultado As ResultadoExecucao = New ResultadoExecucao

        Dim _comandos As ComandosSQLNoQuery = New ComandosSQLNoQuery
        ' The count is taken once here and decides both whether anything is sent and how many
        ' slices the loop below makes.
        Dim qtdeTotalRegistros As Integer = ListaItensEstruturaAditivo.Count
        Const limitePorInsert As Integer = 1000
        Dim qtdeVezesInsert As Integer
        Dim contCiclos As Integer
        Dim _SqlClientEntity As New SqlClientEntity

        Try

            ' With nothing buffered, nothing is sent and no temp table is created.
            If qtdeTotalRegistros = 0 Then
                _resultado.Sucesso = True
                Return _resultado
            End If

            ' The temp table is session scoped, so it must be created, filled, merged and dropped
            ' on the same connection. The DROP guard lets a leftover table from an earlier failed
            ' run in that session be replaced.
            _comandos.AdicionarComando("IF OBJECT_ID('tempdb..#TempAditivoEstruturaContrato') IS NOT NULL DROP TABLE #TempAditivoEstruturaContrato;")
            ' SELECT TOP 0 INTO copies the column layout of AditivoEstruturaContrato without rows,
            ' so the temp table keeps the same types and the UPDATE/INSERT below can match on
            ' them.
            _comandos.AdicionarComando("SELECT TOP 0 * INTO #TempAditivoEstruturaContrato FROM AditivoEstruturaContrato;")
            ' The create batch runs on its own, before any slice is sent, so the INSERT statements
            ' of the loop find the temp table already in place.
            _comandos.ExecutarComandos("Criando tabela temporária para gravação de AditivoEstruturaContrato", True)

            ' A single INSERT ... VALUES in SQL Server accepts at most 1000 row constructors, so
            ' the buffer is sent in slices of limitePorInsert. For example, 2500 items give
            ' Ceiling(2.5) = 3 statements of 1000, 1000 and 500 rows.
            qtdeVezesInsert = Convert.ToInt32(Math.Ceiling(qtdeTotalRegistros / limitePorInsert))

            For contCiclos = 0 To (qtdeVezesInsert - 1)

                ' Skip and Take keep the queue order, so rows reach the temp table in the order
                ' they were added. For example, with 2500 rows the third pass (contCiclos 2) skips
                ' 2000 and takes the remaining 500.
                _SqlClientEntity.ExecuteSql(Me.MontarInsertTabTempAditivoEstruturaContrato(ListaItensEstruturaAditivo.Skip(contCiclos * limitePorInsert).Take(limitePorInsert).ToList()))

            Next

            ' Update runs before insert, and the insert takes only temp rows whose full key
            ' (empresa, contrato, aditivo, item, sequencia, serviço) has no match in
            ' AditivoEstruturaContrato. Together the two statements act as an upsert, so saving
            ' the same buffered row twice changes it rather than duplicating it.
            _comandos.AdicionarComando("UPDATE AditivoEstruturaContrato " & vbNewLine &
                                      "SET CodItem_AdEst = aux.CodItem_AdEst," & vbNewLine &
                                          "Qtde_AdEst = aux.Qtde_AdEst," & vbNewLine &
                                          "Tipo_AdEst = aux.Tipo_AdEst," & vbNewLine &
                                          "QtdeMedida_AdEst = aux.QtdeMedida_AdEst," & vbNewLine &
                                          "StatusItem_AdEst = aux.StatusItem_AdEst" & vbNewLine &
                                "FROM AditivoEstruturaContrato adc" & vbNewLine &
                                         "INNER JOIN #TempAditivoEstruturaContrato aux" & vbNewLine &
                                             "ON aux.Empresa_AdEst = adc.Empresa_AdEst" & vbNewLine &
                                             "AND aux.Contrato_AdEst = adc.Contrato_AdEst" & vbNewLine &
                                             "AND aux.NumAditivo_AdEst = adc.NumAditivo_AdEst" & vbNewLine &
                                             "AND aux.Item_AdEst = adc.Item_AdEst" & vbNewLine &
                                             "AND aux.Sequencia_AdEst = adc.Sequencia_AdEst" & vbNewLine &
                                             "AND aux.Serv_AdEst = adc.Serv_AdEst;")

            _comandos.AdicionarComando("INSERT INTO AditivoEstruturaContrato (Empresa_AdEst, Contrato_AdEst, NumAditivo_AdEst, Item_AdEst, Sequencia_AdEst, Serv_AdEst, CodItem_AdEst, Qtde_AdEst, Tipo_AdEst, QtdeMedida_AdEst, StatusItem_AdEst)" & vbNewLine &
                                "SELECT aux.Empresa_AdEst, aux.Contrato_AdEst, aux.NumAditivo_AdEst, aux.Item_AdEst, aux.Sequencia_AdEst, aux.Serv_AdEst, aux.CodItem_AdEst, aux.Qtde_AdEst, aux.Tipo_AdEst, aux.QtdeMedida_AdEst, aux.StatusItem_AdEst" & vbNewLine &
                                "FROM #TempAditivoEstruturaContrato aux" & vbNewLine &
                                   "LEFT JOIN AditivoEstruturaContrato adc" & vbNewLine &
                                       "ON aux.Empresa_AdEst = adc.Empresa_AdEst" & vbNewLine &
                                       "AND aux.Contrato_AdEst = adc.Contrato_AdEst" & vbNewLine &
                                       "AND aux.NumAditivo_AdEst = adc.NumAditivo_AdEst" & vbNewLine &
                                       "AND aux.Item_AdEst = adc.Item_AdEst" & vbNewLine &
                                       "AND aux.Sequencia_AdEst = adc.Sequencia_AdEst" & vbNewLine &
                                       "AND aux.Serv_AdEst = adc.Serv_AdEst" & vbNewLine &
                                   "WHERE adc.Empresa_AdEst IS NULL;")
            _comandos.AdicionarComando("DROP TABLE #TempAditivoEstruturaContrato;")
            _comandos.ExecutarComandos("Gravando AditivoEstruturaContrato", True)

            ' The buffer is cleared only after the merge batch has run. If anything throws, the
            ' items stay in the list and a later call sends them again.
            ListaItensEstruturaAditivo.Clear()

            Return _resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds one multi-row INSERT for the temp table. It is only called with non-empty slices,
    ''' since an empty list would leave a bare VALUES clause.
    ''' </summary>
    Private Function MontarInsertTabTempAditivoEstruturaContrato(itensDeEstrutura As List(Of AditivoEstruturaContratoInfo)) As String

        Dim sqlInsert As New StringBuilder
        Dim qtdeTotalItensEstrutura As Integer = itensDeEstrutura.Count
        ' Counting from 1 makes contItensEstrutura equal the slice size exactly on the final
        ' tuple, which is the one that closes the statement.
        Dim contItensEstrutura As Integer = 1

        Try
            ' The column list must stay in step with the tuple placeholders below: {0} to {3} are
            ' unquoted key numbers, {4} to {6} quoted text, {7} and {9} quantities, {8} the tipo
            ' and {10} the status.
            sqlInsert.AppendLine("INSERT INTO #TempAditivoEstruturaContrato (Empresa_AdEst, Contrato_AdEst, NumAditivo_AdEst ,Item_AdEst, Sequencia_AdEst, Serv_AdEst, CodItem_AdEst, Qtde_AdEst, Tipo_AdEst, QtdeMedida_AdEst,StatusItem_AdEst) VALUES ")

            For Each item As AditivoEstruturaContratoInfo In itensDeEstrutura
                ' Each tuple ends with a comma except the last, which ends with a semicolon. With
                ' three items the statement ends "(...),", "(...),", "(...);". Str writes doubles
                ' with a period decimal separator whatever the culture, and a leading space for
                ' non-negative values, e.g. Str(2.5) = " 2.5". Text fields go through
                ' FormatarTextoSql because they are embedded between quotes.
                sqlInsert.AppendLine(String.Format("({0}, {1}, {2}, {3}, '{4}', '{5}', '{6}', {7}, {8}, {9}, {10})", item.Empresa_AdEst, item.Contrato_AdEst, item.NumAditivo_AdEst, item.Item_AdEst, FormatarTextoSql(item.Sequencia_AdEst), FormatarTextoSql(item.Serv_AdEst), FormatarTextoSql(item.CodItem_AdEst), Str(item.Qtde_AdEst), item.Tipo_AdEst, Str(item.QtdeMedida_AdEst), item.StatusItem_AdEst) & If(contItensEstrutura < qtdeTotalItensEstrutura, ",", ";"))
                contItensEstrutura += 1
            Next

            Return sqlInsert.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal, e.g. d'água
    ''' becomes d''água. Nothing becomes an empty string through Convert.ToString.
    ''' </summary>
    Private Shared Function FormatarTextoSql(ByVal valor As Object) As String
        Return Replace(Convert.ToString(valor), "'", "''")
    End Function

    Public Sub AdicionarRegistroAditivoEstruturaContrato(ByVal info As AditivoEstruturaContratoInfo)

        Try
            ' Queuing only appends to the list; no key or duplicate check runs here, and nothing
            ' reaches the database until GravarAditivoEstruturaContrato is called on this same
            ' instance.
            ListaItensEstruturaAditivo.Add(info)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Changes one structure row straight from Info, with nothing loaded first and no header stamp.
    ''' Rows queued for GravarAditivoEstruturaContrato with the same key later overwrite CodItem,
    ''' quantities, tipo and status set here.
    ''' </summary>
    Public Function AlterarAditivoEstruturaContrato(ByVal Info As AditivoEstruturaContratoInfo) As ResultadoExecucao

        Dim _AditivoEstruturaContrato As AditivoEstruturaContrato = New AditivoEstruturaContrato
        Dim _Resultado As ResultadoExecucao = New ResultadoExecucao

        Try

            _AditivoEstruturaContrato.Alter(Info)

            _Resultado.Sucesso = True
            Return _Resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Removes the single structure row described by info; the Using block disposes the entity
    ''' whether Delete succeeds or throws.
    ''' </summary>
    Public Sub ExcluirAditivoEstruturaContrato(ByVal info As AditivoEstruturaContratoInfo)

        Try
            Using _AditivoEstruturaContrato As New AditivoEstruturaContrato
                _AditivoEstruturaContrato.Delete(info)
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes all structure rows of one aditivo, whatever item or service they belong to.
    ''' </summary>
    Public Function ExcluirAditivoEstruturaContratoPorAditivo(ByVal empresa As Short, ByVal contrato As Integer, ByVal numAditivo As Integer) As ResultadoExecucao

        Dim _AditivoEstruturaContrato As New AditivoEstruturaContrato
        Dim _Resultado As New ResultadoExecucao

        _Resultado.Sucesso = False

        Try

            With _AditivoEstruturaContrato
                .Where.Empresa_AdEst.Value = empresa
                .Where.Contrato_AdEst.Value = contrato
                .Where.NumAditivo_AdEst.Value = numAditivo

                ' The three filters leave item, serviço and sequência open, so this clears the
                ' structure of the whole aditivo while its item rows stay, to be removed
                ' separately by ExcluirAditivoItensContratoPorAditivo.
                .Query.DeleteFromQuery()
            End With

            _Resultado.Sucesso = True
            Return _Resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the combined item and structure list of one aditivo. obra is the only text parameter;
    ''' it is escaped and narrows the pending quantities from ItensCotServ_temp to that obra, while
    ''' empresa, contrato and numAditivo are written into the text as numbers.
    ''' </summary>
    Public Function RetornarSQLEstruturaAditivoContrato(ByVal empresa As Integer, ByVal obra As String,
                                                        ByVal contrato As Integer,
                                                        ByVal numAditivo As Integer) As String

        ' QtdeServ adds quotation quantities from ItensSimuladosServ to pending quantities from
        ' ItensCotServ_temp. In the item half both sums give 0 for a service with no row in
        ' AditivoEstruturaContrato, through CASE WHEN Empresa_AdEst IS NULL; in the structure half
        ' they are plain sums per aditivo and service.
        Try

            ' In the structure half, while Status_Aditivo is below 1, a level row (tipo '0') with
            ' a contract item link sums accompaniments of its descendant sequences for the same
            ' service that carry a measurement code above 0; other rows sum the AcompExecContrato
            ' rows joined on sequência, CodItem, contract item and a matching measurement. From 1
            ' upward the stored QtdeMedida_AdEst is shown.
            Dim Sql As String = ""

            ' Item rows and structure rows are merged with UNION, so both halves must keep the
            ' same column count, order and compatible types. Item rows carry Sequencia '0' and
            ' CodItem ''. Structure rows carry Origem 'E', which is why the item half casts
            ' Origem_ItensAd to VARCHAR. UNION also removes duplicate result rows.
            Sql = Sql & "  SELECT aic.NumAditivo_ItensAd                                                            AS NumAditivo_ItensAd, " & vbNewLine &
                        "          aic.Serv_ItensAd                                                                  AS Serv_ItensAd, " & vbNewLine &
                        "	                    aic.Descr_ItensAd                                                                 AS Descr_ItensAd, " & vbNewLine &
                        "	                    aic.Unid_ItensAd                                                                  AS Unid_ItensAd, " & vbNewLine &
                        "          (COALESCE(tabCotacao.QtdeSimu_SimServ, 0) + COALESCE(tabPedido.Qtde_Servtemp, 0)) AS QtdeServ, " & vbNewLine &
                        "          '0'                                                                               AS Sequencia_ItensAd, " & vbNewLine &
                        "	                    CAST(aic.Origem_ItensAd AS VARCHAR)                                               AS Origem_ItensAd, " & vbNewLine &
                        "	                    ''                                                                                AS CodItem_ItensAd, " & vbNewLine &
                        "          aic.Qtde_ItensAd                                                                  AS Qtde_ItensAd, " & vbNewLine &
                        "	                    aic.Preco_ItensAd                                                                 AS Preco_ItensAd, " & vbNewLine &
                        "	                    aic.ValorContrato_ItensAd                                                         AS ValorContrato_ItensAd, " & vbNewLine &
                        "          aic.ValorAditivo_ItensAd                                                          AS ValorAditivo_ItensAd," & vbNewLine &
                        "	                    ''                                                                                AS Tipo, " & vbNewLine &
                        "	                    aic.TipoServMat_ItensAd,   " & vbNewLine & RetornarCaseCotacaoAditivo() &
                        "          , Item_ItensAd , ItemCont_ItensAd , " & vbNewLine &
                        "	                       CASE " & vbNewLine &
                        "		                            WHEN ac.Status_Aditivo < 1 THEN COALESCE(SUM(Qtde_Item),0)" & vbNewLine &
                        "		                            ELSE COALESCE(aic.QtdeMedida_ItensAd,0)" & vbNewLine &
                        "	                           END AS QtdeMed_ItensAd," & vbNewLine &
                        "	                           CASE " & vbNewLine &
                        "		                            WHEN ac.Status_Aditivo < 1 THEN COALESCE(SUM(Total_Item),0)" & vbNewLine &
                        "		                            ELSE COALESCE(aic.TotalMedido_ItensAd,0)" & vbNewLine &
                        "	                            END AS TotalMed_ItensAd ,ISNULL(SaldoAdiantamento.SaldoAdiant,0) As valAdContSi, StatusItem_ItensAd," & vbNewLine &
                        "	                                Case  WHEN StatusItem_ItensAd IN (1,2) THEN 1 " & vbNewLine &
                        "                               WHEN StatusItem_ItensAd = 3 THEN 2 " & vbNewLine &
                        "                         ELSE 0 END AtualizaOrcamento" & vbNewLine &
                        "                        FROM AditivoItensContrato aic " & vbNewLine &
                        "		                      INNER JOIN AditivoContrato ac " & vbNewLine &
                        "			                      ON ac.Empresa_Aditivo = aic.Empresa_ItensAd" & vbNewLine &
                        "			                     AND ac.Contrato_Aditivo = aic.Contrato_ItensAd" & vbNewLine &
                        "			                     AND ac.Num_Aditivo = aic.NumAditivo_ItensAd" & vbNewLine &
                        "                           LEFT JOIN ItensMedicao" & vbNewLine &
                        "			                        ON  ItensMedicao.Empresa_Item = aic.Empresa_ItensAd" & vbNewLine &
                        "			                        AND ItensMedicao.Contrato_Item = aic.Contrato_ItensAd" & vbNewLine &
                        "			                        AND ItensMedicao.ItensCont_Item = aic.ItemCont_ItensAd" & vbNewLine &
                        "			                        AND ItensMedicao.Ins_Item = aic.Serv_ItensAd" & vbNewLine &
                        "                            OUTER APPLY (SELECT ISNULL(SUM(acs.Preco_AdSi - ISNULL(acsm.Valor_AdSiMed, 0)), 0) SaldoAdiant" & vbNewLine &
                        "			                                  FROM AdContSi AS acs WITH(NOLOCK)" & vbNewLine &
                        "			                                  OUTER APPLY (SELECT SUM(acsm.Valor_AdSiMed - ISNULL(acsm.ValorExcedente_AdSiMed, 0)) Valor_AdSiMed " & vbNewLine &
                        "										                   FROM AdContSiMed AS acsm WITH(NOLOCK)" & vbNewLine &
                        "										                   WHERE acsm.NumAdContSi_AdSiMed = acs.Num_AdSi) acsm" & vbNewLine &
                        "			                                  WHERE acs.Empresa_AdSi = aic.Empresa_ItensAd" & vbNewLine &
                        "                                                AND acs.NumContrato_AdSi = aic.Contrato_ItensAd" & vbNewLine &
                        "                                                AND acs.ItemCont_AdSi = aic.ItemCont_ItensAd" & vbNewLine &
                        "                                     ) SaldoAdiantamento" & vbNewLine &
                        "                            LEFT JOIN (SELECT Empresa_SimServ, Contrato_simServ, NumAditivo_simServ, Serv_SimServ, " & vbNewLine &
                        "                                            CASE WHEN Empresa_AdEst IS NULL THEN 0 " & vbNewLine &
                        "                                                 Else SUM (QtdeSimu_SimServ) " & vbNewLine &
                        "                                            END As QtdeSimu_SimServ " & vbNewLine &
                        "                                     From ItensSimuladosServ " & vbNewLine &
                        "                                            LEFT JOIN (SELECT DISTINCT Empresa_AdEst, Contrato_AdEst, NumAditivo_AdEst, Serv_AdEst " & vbNewLine &
                        "                                                     From AditivoEstruturaContrato " & vbNewLine &
                        "                                                 ) AS AditivoEstruturaContrato ON  AditivoEstruturaContrato.Empresa_AdEst = Empresa_SimServ " & vbNewLine &
                        "                                                 AND AditivoEstruturaContrato.Contrato_AdEst = Contrato_simServ " & vbNewLine &
                        "                                                 AND AditivoEstruturaContrato.NumAditivo_AdEst = NumAditivo_simServ " & vbNewLine &
                        "                                                 AND AditivoEstruturaContrato.Serv_AdEst = Serv_SimServ " & vbNewLine &
                        "                                     Where ItensSimuladosServ.Empresa_SimServ = " & empresa & vbNewLine &
                        "                                            AND ItensSimuladosServ.Contrato_simServ =  " & contrato & vbNewLine &
                        "                                     Group By Empresa_SimServ, AditivoEstruturaContrato.Empresa_AdEst, Contrato_simServ, NumAditivo_simServ, Serv_SimServ " & vbNewLine &
                        "                                 ) AS tabCotacao ON  tabCotacao.Empresa_SimServ = aic.Empresa_ItensAd " & vbNewLine &
                        "                                 AND tabCotacao.Contrato_SimServ = aic.Contrato_ItensAd " & vbNewLine &
                        "                                 AND tabCotacao.NumAditivo_SimServ = aic.NumAditivo_ItensAd " & vbNewLine &
                        "                                 AND tabCotacao.Serv_SimServ = aic.Serv_itensAd " & vbNewLine &
                        "                           LEFT JOIN (SELECT Empresa_ServTemp, Obra_ServTemp, Contrato_ServTemp, NumAditivo_ServTemp, Serv_ServTemp, " & vbNewLine &
                        "                                            CASE WHEN Empresa_AdEst IS NULL THEN 0 " & vbNewLine &
                        "                                                 Else SUM (Qtde_Servtemp) " & vbNewLine &
                        "                                            END As Qtde_Servtemp " & vbNewLine &
                        "                                     From ItensCotServ_temp " & vbNewLine &
                        "                                            LEFT JOIN (SELECT DISTINCT Empresa_AdEst, Contrato_AdEst, NumAditivo_AdEst, Serv_AdEst " & vbNewLine &
                        "                                                     From AditivoEstruturaContrato " & vbNewLine &
                        "                                                 ) AS AditivoEstruturaContrato ON  AditivoEstruturaContrato.Empresa_AdEst = Empresa_ServTemp " & vbNewLine &
                        "                                                 AND AditivoEstruturaContrato.Contrato_AdEst = Contrato_ServTemp " & vbNewLine &
                        "                                                 AND AditivoEstruturaContrato.NumAditivo_AdEst = NumAditivo_ServTemp " & vbNewLine &
                        "                                                 AND AditivoEstruturaContrato.Serv_AdEst = Serv_ServTemp " & vbNewLine &
                        "                                     Where ItensCotServ_temp.Empresa_ServTemp = " & empresa & vbNewLine &
                        "                                            AND ItensCotServ_temp.Contrato_ServTemp = " & contrato & vbNewLine &
                        "                                     Group By Empresa_ServTemp, AditivoEstruturaContrato.Empresa_AdEst, Obra_ServTemp, Contrato_ServTemp, NumAditivo_ServTemp, Serv_ServTemp " & vbNewLine &
                        "                                 ) AS tabPedido ON  tabPedido.Empresa_ServTemp = aic.Empresa_ItensAd " & vbNewLine &
                        "                                 AND tabPedido.Obra_ServTemp = '" & FormatarTextoSql(obra) & "'" & vbNewLine &
                        "                                 AND tabPedido.Contrato_ServTemp = aic.Contrato_ItensAd " & vbNewLine &
                        "                                 AND tabPedido.NumAditivo_ServTemp = aic.NumAditivo_ItensAd " & vbNewLine &
                        "                                 AND tabPedido.Serv_ServTemp = aic.Serv_itensAd " & vbNewLine &
                        "                       WHERE Empresa_ItensAd = " & empresa & vbNewLine &
                        "                            AND Contrato_ItensAd = " & contrato & vbNewLine &
                        "                            AND NumAditivo_ItensAd = " & numAditivo & vbNewLine &
                        "                       GROUP BY aic.NumAditivo_ItensAd, aic.Serv_ItensAd,aic.Descr_ItensAd, aic.Unid_ItensAd,tabCotacao.QtdeSimu_SimServ,tabPedido.Qtde_Servtemp," & vbNewLine &
                        "			                           aic.Origem_ItensAd,aic.Qtde_ItensAd,aic.Preco_ItensAd,aic.ValorContrato_ItensAd,aic.ValorAditivo_ItensAd," & vbNewLine &
                        "				                        aic.TipoServMat_ItensAd,aic.Empresa_ItensAd,aic.Contrato_ItensAd,aic.Item_ItensAd,aic.ItemCont_ItensAd," & vbNewLine &
                        "                                aic.QtdeMedida_ItensAd,ac.Status_Aditivo,aic.TotalMedido_ItensAd,SaldoAdiantamento.SaldoAdiant,StatusItem_ItensAd" & vbNewLine &
                        "                       UNION" & vbNewLine &
                        "                       SELECT NumAditivo_AdEst AS NumAditivo_ItensAd, Serv_AdEst AS Serv_ItensAd, Desc_cger AS Descr_ItensAd, '' AS Unid_ItensAd, " & vbNewLine &
                        "                            (COALESCE(tabCotacao.QtdeSimu_SimServ, 0) + COALESCE(tabPedido.Qtde_Servtemp, 0)) AS QtdeServ, " & vbNewLine &
                        "                            Sequencia_AdEst AS Sequencia_ItensAd, 'E' AS Origem_ItensAd, CodItem_AdEst AS CodItem_ItensAd, " & vbNewLine &
                        "                            Qtde_Adest AS Qtde_ItensAd, NULL AS Preco_ItensAd, 0 AS ValorContrato_ItensAd, 0 AS ValorAditivo_ItensAd, CAST(Tipo_AdEst AS VARCHAR) AS Tipo, TipoServMat_ItensAd, '' AS Cotacao_ItemsAd" & vbNewLine &
                        "                            ,Item_ItensAd , ItemCont_ItensAd," & vbNewLine &
                        "                           CASE" & vbNewLine &
                        "							      WHEN ac.Status_Aditivo < 1" & vbNewLine &
                        "								    THEN ( CASE" & vbNewLine &
                        "											 WHEN  CAST(Tipo_AdEst AS VARCHAR) = '0' AND ItemCont_ItensAd IS NOT NULL" & vbNewLine &
                        "												THEN (SELECT COALESCE(SUM(aec.Qtde_aec),0) AS Qtde FROM AcompExecContrato aec WHERE aec.Empresa_aec = Empresa_AdEst AND aec.Contrato_aec = Contrato_AdEst AND aec.Serv_aec = Serv_AdEst AND  COALESCE(aec.CodMed_aec,0)> 0 AND aec.Sequencia_aec LIKE Sequencia_AdEst + '.%')" & vbNewLine &
                        "								             ELSE" & vbNewLine &
                        "							               COALESCE(SUM(AcompExecContrato.Qtde_aec),0) " & vbNewLine &
                        "							        END" & vbNewLine &
                        "							  )" & vbNewLine &
                        "						     ELSE" & vbNewLine &
                        "								COALESCE(AditivoEstruturaContrato.QtdeMedida_AdEst,0)" & vbNewLine &
                        "                            END AS QtdeMed_ItensAd,0 AS TotalMed_ItensAd, 0 As valAdContSi,StatusItem_AdEst," & vbNewLine &
                        "								CASE  WHEN StatusItem_AdEst IN (1,2) THEN 1 WHEN StatusItem_AdEst = 3 THEN 2 ELSE 0 END AtualizaOrcamento" & vbNewLine &
                        "                       FROM AditivoEstruturaContrato " & vbNewLine &
                        "                            INNER JOIN AditivoContrato ac" & vbNewLine &
                        "								      ON AC.Empresa_Aditivo = AditivoEstruturaContrato.Empresa_AdEst" & vbNewLine &
                        "								     AND ac.Contrato_Aditivo = AditivoEstruturaContrato.Contrato_AdEst" & vbNewLine &
                        "								     AND ac.Num_Aditivo = AditivoEstruturaContrato.NumAditivo_AdEst" & vbNewLine &
                        "                            LEFT OUTER JOIN ItensDeEstrutura " & vbNewLine &
                        "                                 ON  Codigo_cger = CodItem_AdEst " & vbNewLine &
                        "                            INNER JOIN AditivoItensContrato " & vbNewLine &
                        "                                 ON  Empresa_ItensAd = Empresa_AdEst " & vbNewLine &
                        "                                 AND Contrato_ItensAd = Contrato_AdEst " & vbNewLine &
                        "                                 AND NumAditivo_ItensAd = NumAditivo_AdEst " & vbNewLine &
                        "                                 AND Serv_ItensAd = Serv_AdEst " & vbNewLine &
                        "                                 AND Item_ItensAd = Item_AdEst" & vbNewLine &
                        "                           LEFT JOIN ItensMedicao" & vbNewLine &
                        "							        ON  ItensMedicao.Empresa_Item = AditivoEstruturaContrato.Empresa_AdEst" & vbNewLine &
                        "							        AND ItensMedicao.Contrato_Item = AditivoEstruturaContrato.Contrato_AdEst" & vbNewLine &
                        "							        AND ItensMedicao.ItensCont_Item = AditivoItensContrato.ItemCont_ItensAd" & vbNewLine &
                        "							        AND ItensMedicao.Ins_Item = AditivoEstruturaContrato.Serv_AdEst" & vbNewLine &
                        "						   LEFT JOIN AcompExecContrato" & vbNewLine &
                        "									 ON AcompExecContrato.Empresa_aec = AditivoEstruturaContrato.Empresa_AdEst" & vbNewLine &
                        "									AND AcompExecContrato.Contrato_aec = AditivoEstruturaContrato.Contrato_AdEst" & vbNewLine &
                        "									 AND AcompExecContrato.CodMed_aec = ItensMedicao.CodMed_Item" & vbNewLine &
                        "									 AND AcompExecContrato.Sequencia_aec = AditivoEstruturaContrato.Sequencia_AdEst" & vbNewLine &
                        "									 AND AcompExecContrato.CodItem_aec = AditivoEstruturaContrato.CodItem_AdEst" & vbNewLine &
                        "                            AND AcompExecContrato.Item_aec = AditivoItensContrato.ItemCont_ItensAd" & vbNewLine &
                        "                            LEFT JOIN (SELECT Empresa_SimServ, Contrato_simServ, NumAditivo_simServ, Serv_SimServ, " & vbNewLine &
                        "                                            SUM(QtdeSimu_SimServ) As QtdeSimu_SimServ " & vbNewLine &
                        "                                     From ItensSimuladosServ " & vbNewLine &
                        "                                     Group By Empresa_SimServ, Contrato_simServ, NumAditivo_simServ, Serv_SimServ " & vbNewLine &
                        "                                 ) AS tabCotacao ON  tabCotacao.Empresa_SimServ = AditivoItensContrato.Empresa_ItensAd " & vbNewLine &
                        "                                 AND tabCotacao.Contrato_SimServ = AditivoItensContrato.Contrato_ItensAd " & vbNewLine &
                        "                                 AND tabCotacao.NumAditivo_SimServ = AditivoItensContrato.NumAditivo_ItensAd " & vbNewLine &
                        "                                 AND tabCotacao.Serv_SimServ = AditivoItensContrato.Serv_itensAd " & vbNewLine &
                        "                                 AND AditivoEstruturaContrato.Serv_AdEst = AditivoItensContrato.Serv_ItensAd " & vbNewLine &
                        "                                 AND AditivoEstruturaContrato.Item_AdEst = AditivoItensContrato.Item_ItensAd " & vbNewLine &
                        "                           LEFT JOIN (SELECT Empresa_ServTemp, Obra_ServTemp, Contrato_ServTemp, NumAditivo_ServTemp, Serv_ServTemp, " & vbNewLine &
                        "                                            SUM(Qtde_Servtemp) As Qtde_Servtemp " & vbNewLine &
                        "                                     From ItensCotServ_temp " & vbNewLine &
                        "                                     Group By Empresa_ServTemp, Obra_ServTemp, Contrato_ServTemp, NumAditivo_ServTemp, Serv_ServTemp " & vbNewLine &
                        "                                 ) AS tabPedido ON  tabPedido.Empresa_ServTemp = AditivoItensContrato.Empresa_ItensAd " & vbNewLine &
                        "                                 AND tabPedido.Obra_ServTemp = '" & FormatarTextoSql(obra) & "'" & vbNewLine &
                        "                                 AND tabPedido.Contrato_ServTemp = AditivoItensContrato.Contrato_ItensAd " & vbNewLine &
                        "                                 AND tabPedido.NumAditivo_ServTemp = AditivoItensContrato.NumAditivo_ItensAd " & vbNewLine &
                        "                                 AND tabPedido.Serv_ServTemp = AditivoItensContrato.Serv_itensAd " & vbNewLine &
                        "                                 AND AditivoEstruturaContrato.Serv_AdEst = AditivoItensContrato.Serv_ItensAd " & vbNewLine &
                        "                                 AND AditivoEstruturaContrato.Item_AdEst = AditivoItensContrato.Item_ItensAd " & vbNewLine &
                        "                       WHERE Empresa_AdEst = " & empresa & vbNewLine &
                        "                            AND Contrato_AdEst = " & contrato & vbNewLine &
                        "                            AND NumAditivo_Adest = " & numAditivo & vbNewLine &
                        "                       GROUP BY NumAditivo_AdEst,Serv_AdEst,Desc_cger,tabCotacao.QtdeSimu_SimServ,tabPedido.Qtde_Servtemp,Sequencia_AdEst,CodItem_AdEst,Qtde_AdEst,Tipo_AdEst,TipoServMat_ItensAd," & vbNewLine &
                        "			                           Item_ItensAd,ItemCont_ItensAd,Empresa_AdEst,Contrato_AdEst,QtdeMedida_AdEst,Status_Aditivo,StatusItem_AdEst" & vbNewLine &
                        "                       ORDER BY NumAditivo_ItensAd, Serv_ItensAd, Sequencia_ItensAd "

            ' ORDER BY applies to the whole UNION and compares sequences as text, so an item row
            ' ('0') sorts ahead of structure sequences such as '1' or '1.2', and '10' sorts before
            ' '2'. The LEFT JOIN to ItensDeEstrutura gives a NULL description for an unknown
            ' CodItem, while the INNER JOIN to AditivoItensContrato drops structure rows with no
            ' item row.
            Return Sql

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Reads a contract value from the session's #itensaditivo. The filter has no aditivo, service
    ''' or item number, so any row carrying that contract item can supply the value.
    ''' </summary>
    Public Function ObterValorItemContrato(ByVal itemContrato As Integer) As Double

        Dim _SqlClientEntity As New SqlClientEntity
        Dim _Recordset As UAUADODB.Recordset

        Try

            ' Reads from the session's #itensaditivo, which must exist on this connection. An
            ' absent item returns 0, and only the first matching row is used.
            _Recordset = _SqlClientEntity.LoadSqlRecordset(String.Format("SELECT valcont_tmp FROM #itensaditivo WHERE itemcont_tmp = {0}", itemContrato))

            If Not _Recordset.EOF Then
                Return _Recordset.Fields("valcont_tmp").Value
            End If

            Return 0

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs the same sum as the ValorAditivo column of ConsultarAditivosContrato, directly against
    ''' the database, for one aditivo.
    ''' </summary>
    Public Function RetornarValorDoAditivo(ByVal empresa As Integer, ByVal contrato As Integer, ByVal numAditivo As Integer) As Double

        Dim _SqlClientEntity As New SqlClientEntity
        Dim _Recordset As UAUADODB.Recordset

        Try

            ' COALESCE makes an aditivo without items return 0, not NULL.
            _Recordset = _SqlClientEntity.LoadSqlRecordset(String.Format("SELECT COALESCE(SUM(ValorAditivo_ItensAd),0) AS TotalAdit FROM AditivoItensContrato " &
                                                                         " WHERE Empresa_itensAd = {0} AND Contrato_itensAd = {1} AND NumAditivo_ItensAd = {2}", empresa, contrato, numAditivo))

            If Not _Recordset.EOF Then
                Return _Recordset.Fields("TotalAdit").Value
            End If

            Return 0

        Catch ex As Exception
            Throw
        End Try

    End Function

#Region "Itens do Orçamento"

    ''' <summary>
    ''' Recalculates one aditivo item from its row in the session's #itensaditivo. The values are
    ''' rounded to the contract's decimal places, and the item is marked as edited manually.
    ''' </summary>
    Public Function AtualizaItemAditivo(ByVal empresa As Integer, ByVal contrato As Integer, ByVal numAditivo As Integer,
                                        ByVal compIns As String, ByVal itemDoAditivo As Integer) As ResultadoExecucao

        Dim _resultado As ResultadoExecucao = New ResultadoExecucao
        Dim _info As AditivoItensContratoInfo
        Dim itensDoAditivo As Recordset

        Dim _gerContrato As New GerContratos
        Dim casaDec As New CasaDecimal
        ' Used here only for ValidaDescricao, applied to the description taken from #itensaditivo
        ' before it is stored.
        Dim _rescisao As New GerCalculoRescisao

        Dim _cmd As New ComandosSQLNoQuery

        Try

            _resultado.Sucesso = True

            ' The stored row supplies the columns not read from #itensaditivo, such as
            ' ValorContrato_ItensAd, which the aditivo value formula below subtracts.
            _info = Me.ConsultarAditivoItensContratoPorChave(contrato, empresa, itemDoAditivo, numAditivo, compIns).GetInfoData

            ' No sequência is passed, so the recordset holds every #itensaditivo row of this item
            ' and service.
            itensDoAditivo = Me.RetornarItemAditivoTemp(itemDoAditivo, numAditivo, compIns)

            ' casaDec carries separate decimal counts for quantities (Qtde), unit prices (Preco)
            ' and totals (Total), and each field below is rounded with its own count.
            casaDec = _gerContrato.ObterCasasDecimaisDoContrato(GerContratos.TipoConfigCasasDecimais.ContratosCadastrados, empresa, contrato)

            ' With no row in #itensaditivo, nothing is saved and Sucesso stays True. Only the
            ' first row returned is used.
            If Not itensDoAditivo.EOF Then

                With _info

                    .Qtde_ItensAd = MetodosGerais.ArredN(MetodosGerais.Dbl(itensDoAditivo.Fields.Item("qtde_tmp").Value), casaDec.Qtde)
                    .Preco_ItensAd = MetodosGerais.ArredN(MetodosGerais.Dbl(itensDoAditivo.Fields.Item("preco_tmp").Value), casaDec.Preco)
                    .Descr_ItensAd = _rescisao.ValidaDescricao(CType(itensDoAditivo.Fields.Item("descricao_tmp").Value, String))
                    .QtdeMedida_ItensAd = MetodosGerais.ArredN(MetodosGerais.Dbl(itensDoAditivo.Fields.Item("qtdeMed_tmp").Value), casaDec.Qtde)
                    .TotalMedido_ItensAd = MetodosGerais.ArredN(MetodosGerais.Dbl(itensDoAditivo.Fields.Item("valMed_tmp").Value), casaDec.Total)
                    ' Aditivo value = unmeasured quantity at the current price, plus the amount
                    ' already measured, minus the original contract value. For example, Qtde 10,
                    ' QtdeMedida 4, Preco 5, TotalMedido 20 and ValorContrato 40 give (6 × 5) + 20
                    ' − 40 = 10. Qtde and Preco are rounded first, so the result uses the rounded
                    ' values.
                    .ValorAditivo_ItensAd = MetodosGerais.ArredN(((.Qtde_ItensAd - .QtdeMedida_ItensAd) * .Preco_ItensAd) + .TotalMedido_ItensAd - .ValorContrato_ItensAd, casaDec.Total)
                    ' Manual overwrites any 1 or 2 left by the budget update, so the list queries
                    ' show AtualizaOrcamento 0 for this item afterwards.
                    .StatusItem_ItensAd = EnumStatusItemAditivo.Manual

                End With

                ' The result of the save replaces the True set at the start; unlike
                ' GravarAditivoItensContrato, this path leaves the aditivo header unstamped.
                _resultado = Me.AlterarAditivoItensContrato(_info)

                If _resultado.Sucesso Then

                    ' #itensaditivo is synchronised after the database save succeeds, so the temp
                    ' table shows the same aditivo value as AditivoItensContrato.
                    _cmd.AdicionarComando(String.Format("UPDATE #itensaditivo SET valadit_tmp = {0} WHERE aditivo_tmp = {1} AND servico_tmp = '{2}' AND item_tmp = {3}",
                                                         Str(_info.ValorAditivo_ItensAd), numAditivo, FormatarTextoSql(compIns), itemDoAditivo))

                    ' The database row is already saved when this runs; a failure here propagates
                    ' but does not undo that save.
                    _cmd.ExecutarComandos("Atualizando #itensaditivo")

                End If

            End If

            Return _resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Adds one link row to the session's #itenscontorcamento for the first budget line found by
    ''' numPla. Without a budget line nothing is inserted.
    ''' </summary>
    Public Sub VincularItemContratoComOrcamento(ByVal numItem As Integer, ByVal numContrato As Integer, ByVal numPla As Integer)

        Dim sql As StringBuilder = New StringBuilder
        Dim planil As Repositorio.Planilha = New Repositorio.Planilha
        Dim _gerOrcamento As New GerOrcamento
        Dim _cmd As New ComandosSQLNoQuery

        Try

            ' The lookup needs only numPla; the item, service, descriptions and budget number
            ' written below all come from the Planilha row it returns.
            planil = _gerOrcamento.ConsultarServicoOrcPorNumPla(numPla)

            If planil.RowCount = 0 Then Return

            ' Item and service codes and both descriptions are written as quoted text with single
            ' quotes doubled, while the contract item, contract and budget number go in as bare
            ' numbers. DescrItem_pla is read by column name through GetColumn.
            _cmd.AdicionarComando(String.Format("INSERT INTO #itenscontorcamento (item_tmp, descritem_tmp, serv_tmp,descrserv_tmp,itemcont_tmp,contrato_tmp,numorca_tmp) " &
                                    "VALUES ('{0}','{1}','{2}','{3}',{4},{5} ,{6})",
                                    FormatarTextoSql(planil.Item_pla), Replace(Convert.ToString(planil.GetColumn("DescrItem_pla")), "'", "''"), FormatarTextoSql(planil.Serv_pla), Replace(Convert.ToString(planil.Descr_pla), "'", "''"), numItem, numContrato, planil.NumOrca_pla))
            _cmd.ExecutarComandos("Vinculando item do contrato com o orçamento")

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "TmpAditivo"

    ''' <summary>
    ''' Recalculates a structured item from #itensaditivo inside one transaction. Level rows (tipo
    ''' "0") take the sum of their tipo 1 descendants. The item quantity is the sum of its tipo 1
    ''' structure rows, and the aditivo value is recomputed from it.
    ''' </summary>
    Public Function AtualizaItemDeEstrutura(ByVal empresa As Integer, ByVal contrato As Integer, ByVal numAditivo As Integer,
                                            ByVal servico As String, ByVal itemDoAditivo As Integer, Optional ByVal sequencia As String = "") As ResultadoExecucao

        Dim _gerContrato As New GerContratos
        Dim itensDoAditivo As Recordset
        Dim _info As New AditivoItensContratoInfo
        Dim casaDec As New CasaDecimal
        Dim _cmd As New ComandosSQLNoQuery
        Dim _resultado As New ResultadoExecucao
        Dim qtde As Double
        ' The manager is taken before the Try so that the Catch can roll back through the same
        ' object.
        Dim _transacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try

            _resultado.Sucesso = True

            ' The stored item row provides Preco_ItensAd, QtdeMedida_ItensAd, TotalMedido_ItensAd
            ' and ValorContrato_ItensAd for the value computed after the loop.
            _info = Me.ConsultarAditivoItensContratoPorChave(contrato, empresa, itemDoAditivo, numAditivo, servico).GetInfoData

            ' With a sequência only that branch is processed, e.g. "2.3" loads row "2" and every
            ' row under "2."; with the default empty string every row of the item and service is
            ' processed.
            itensDoAditivo = Me.RetornarItemAditivoTemp(itemDoAditivo, numAditivo, servico, sequencia)

            casaDec = _gerContrato.ObterCasasDecimaisDoContrato(GerContratos.TipoConfigCasasDecimais.ContratosCadastrados, empresa, contrato)

            ' The transaction starts only after the reads above, so a failure while loading does
            ' not reach the RollbackTransaction below with an open transaction.
            _transacao.BeginTransaction()

            While Not itensDoAditivo.EOF

                ' Level rows get their quantity from the tipo 1 rows under them, not from their
                ' own qtde_tmp. For example, children 1.1 = 2 and 1.2 = 3 give level 1 = 5.
                If itensDoAditivo.Fields.Item("tipo_tmp").Value = "0" Then

                    ' The commands are queued in _cmd and executed only at the end. This sum
                    ' therefore reads the child quantities already in #itensaditivo, before any
                    ' update from this loop.
                    qtde = MetodosGerais.ArredN(Me.RetornarQtdeDoNivelEstruturaTabTemp(CInt(itensDoAditivo.Fields.Item("aditivo_tmp").Value),
                                                                                        CInt(itensDoAditivo.Fields.Item("item_tmp").Value),
                                                                                        CStr(itensDoAditivo.Fields.Item("servico_tmp").Value),
                                                                                        CStr(itensDoAditivo.Fields.Item("sequencia_tmp").Value)), casaDec.Qtde)

                    ' The level row's new sum is queued for #itensaditivo with blnItemEstrutura
                    ' True, so only the origem 'E' row of that sequência and tipo changes there,
                    ' and only when its quantity differs.
                    _cmd.AdicionarComando(Me.MontarUpdateTabTempItensAditivo(qtde, CInt(itensDoAditivo.Fields.Item("aditivo_tmp").Value),
                                                                             CStr(itensDoAditivo.Fields.Item("servico_tmp").Value),
                                                                             CInt(itensDoAditivo.Fields.Item("item_tmp").Value),
                                                                             CStr(itensDoAditivo.Fields.Item("sequencia_tmp").Value),
                                                                             CInt(itensDoAditivo.Fields.Item("tipo_tmp").Value), True))

                Else

                    ' Rows other than tipo "0" keep their own #itensaditivo quantity, rounded to
                    ' the quantity decimals, and pass it on to the database update below.
                    qtde = MetodosGerais.ArredN(MetodosGerais.Dbl(itensDoAditivo.Fields.Item("qtde_tmp").Value), casaDec.Qtde)

                End If

                ' Queued for level and non-level rows alike, so AditivoEstruturaContrato holds the
                ' same quantities as #itensaditivo once the batch runs.
                _cmd.AdicionarComando(Me.MontarUpdateAtualizaDadosAditivoEstruturaContrato(empresa, contrato, numAditivo, itemDoAditivo, servico,
                                                                                          CStr(itensDoAditivo.Fields.Item("sequencia_tmp").Value), qtde))

                itensDoAditivo.MoveNext()

            End While

            With _info

                ' Sums only tipo 1 rows with origem 'E'. The level rows updated in the loop are
                ' tipo 0, so the sum is not affected by the queued updates that have not run yet.
                .Qtde_ItensAd = MetodosGerais.ArredN(Me.RetornarQtdeDoItemComEstruturaTabTemp(numAditivo, itemDoAditivo, servico), casaDec.Qtde)
                ' For example, a new total of 12 with QtdeMedida 4, Preco 5, TotalMedido 20 and
                ' ValorContrato 40 gives (8 × 5) + 20 − 40 = 20.
                .ValorAditivo_ItensAd = MetodosGerais.ArredN(((.Qtde_ItensAd - .QtdeMedida_ItensAd) * .Preco_ItensAd) + .TotalMedido_ItensAd - .ValorContrato_ItensAd, casaDec.Total)
                .StatusItem_ItensAd = EnumStatusItemAditivo.Manual

            End With

            ' The item row receives its new quantity and value in the same batch as the structure
            ' updates, so all of them commit or roll back together.
            _cmd.AdicionarComando(Me.MontarUpdateAtualizaDadosAditivoItensContrato(empresa, contrato, numAditivo, itemDoAditivo, servico, _info.Qtde_ItensAd, _info.ValorAditivo_ItensAd))

            ' This filter has no origem condition, so valadit_tmp changes on the item row and on
            ' its structure rows in #itensaditivo alike.
            _cmd.AdicionarComando(String.Format("UPDATE #itensaditivo SET valadit_tmp = {0} WHERE aditivo_tmp = {1} AND servico_tmp = '{2}' AND item_tmp = {3}",
                                                Str(_info.ValorAditivo_ItensAd), numAditivo, FormatarTextoSql(servico), itemDoAditivo))

            ' Called without blnItemEstrutura, so it targets the item row (origem <> 'E'), not its
            ' structure rows.
            _cmd.AdicionarComando(Me.MontarUpdateTabTempItensAditivo(_info.Qtde_ItensAd, _info.NumAditivo_ItensAd, _info.Serv_ItensAd, _info.Item_ItensAd))

            _cmd.ExecutarComandos("Atualizar Aditivo")

            _transacao.CommitTransaction()

            Return _resultado

        Catch ex As Exception
            _transacao.RollbackTransaction()
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The qtde_tmp &lt;&gt; filter leaves rows already at the target quantity untouched, so
    ''' StatusItem_tmp is reset to 0 only on a real change. blnItemEstrutura chooses between
    ''' structure rows (origem 'E') and the item row.
    ''' </summary>
    Private Function MontarUpdateTabTempItensAditivo(ByVal qtde As Double, ByVal numAditivo As Integer, ByVal compIns As String, ByVal numItem As Integer,
                                                     Optional ByVal sequencia As String = "", Optional ByVal tipoEstrutura As Integer = -1,
                                                     Optional ByVal blnItemEstrutura As Boolean = False) As String

        Try

            ' With qtde 5 the statement holds the same Str text twice, once as the new value and
            ' once in the guard, so a second run with the same quantity updates no rows.
            Dim sqlUpdate As String = String.Format(" UPDATE #itensaditivo SET qtde_tmp = {0}, StatusItem_tmp = 0 WHERE aditivo_tmp = {1} AND servico_tmp = '{2}' AND item_tmp = {3} AND qtde_tmp <> {4}",
                                                    Str(qtde), numAditivo, FormatarTextoSql(compIns), numItem, Str(qtde))

            ' An empty sequência adds no filter, so every row on the chosen origem side of the
            ' item and service is updated.
            If Not String.IsNullOrEmpty(sequencia) Then
                sqlUpdate += String.Format(" AND sequencia_tmp = '{0}'", FormatarTextoSql(sequencia))
            End If

            ' The default -1 leaves tipo open; 0 is a real filter, which AtualizaItemDeEstrutura
            ' passes for level rows.
            If tipoEstrutura >= 0 Then
                sqlUpdate += String.Format(" AND tipo_tmp = {0} ", tipoEstrutura)
            End If

            ' Structure rows carry origem 'E' in #itensaditivo and the item row of the same
            ' service and item carries another origem, which is how this single filter separates
            ' them.
            sqlUpdate += If(blnItemEstrutura, " AND origem_tmp = 'E'", " AND origem_tmp <> 'E'")

            Return sqlUpdate

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' LIKE 'seq.%' matches every tipo 1 descendant at any depth, e.g. '1.%' matches 1.2 and 1.2.3
    ''' but not 10.1. With no matching rows the result is 0.
    ''' </summary>
    Private Function RetornarQtdeDoNivelEstruturaTabTemp(ByVal numAditvo As Integer, ByVal numItem As Integer, ByVal servico As String, ByVal sequencia As String) As Double

        Dim _SqlClientEntity As New SqlClientEntity
        Dim _Recordset As UAUADODB.Recordset

        Try

            ' Nested rows are included: for sequência "1", tipo 1 rows 1.1 = 2 and 1.1.1 = 4 both
            ' match '1.%' and give 6, while a nested level such as 1.1 of tipo 0 would add
            ' nothing.
            _Recordset = _SqlClientEntity.LoadSqlRecordset(String.Format("SELECT COALESCE(SUM(qtde_tmp),0) As Qtde FROM #itensaditivo WHERE aditivo_tmp = {0} AND servico_tmp = '{1}' AND item_tmp = {2} AND sequencia_tmp LIKE '{3}.%' AND tipo_tmp = 1 ", numAditvo, FormatarTextoSql(servico), numItem, FormatarTextoSql(sequencia)))

            If Not _Recordset.EOF Then
                Return MetodosGerais.Dbl(_Recordset.Fields("Qtde").Value)
            End If

            Return 0

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sums the tipo 1 structure rows of the item and service across all sequências, so tipo 0 rows
    ''' never add to the total. For example, level 1 (tipo 0, 5), 1.1 = 2 and 2.1 = 3 (both tipo 1)
    ''' give 5.
    ''' </summary>
    Private Function RetornarQtdeDoItemComEstruturaTabTemp(ByVal numAditvo As Integer, ByVal numItem As Integer, ByVal servico As String) As Double

        Dim _SqlClientEntity As New SqlClientEntity
        Dim _Recordset As UAUADODB.Recordset

        Try

            _Recordset = _SqlClientEntity.LoadSqlRecordset(String.Format("SELECT COALESCE(SUM(qtde_tmp),0) As Qtde FROM #itensaditivo WHERE aditivo_tmp = {0} AND servico_tmp = '{1}' AND item_tmp = {2} AND tipo_tmp = 1 AND origem_tmp = 'E' ", numAditvo, FormatarTextoSql(servico), numItem))

            If Not _Recordset.EOF Then
                Return MetodosGerais.Dbl(_Recordset.Fields("Qtde").Value)
            End If

            Return 0

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the item list of one contract for one TipoServMat value. The LEFT JOINs keep items
    ''' without a composition, fiscal code or measurement, COALESCE turns a missing measurement into
    ''' Qtde_Med 0, and the GROUP BY folds the ItensMedicao rows back to one row per item.
    ''' </summary>
    Public Function RetornarSQLItensContrato(ByVal empresa As Integer, ByVal contrato As Integer, ByVal tipo As Integer) As String

        Try

            ' Qtde_Saldo = contracted quantity − measured quantity, e.g. 100 − 30 = 70. An origem
            ' outside 0–4 gets a NULL label.
            Return String.Format("Select Tab.* , TAB.Qtde_itens - TAB.Qtde_Med as Qtde_Saldo " & vbNewLine &
                        "FROM(SELECT Serv_Itens,Descr_itens,Unid_itens,Qtde_itens,Preco_itens," & vbNewLine &
                        "            CASE WHEN Origem_itens = 0 THEN '0 - Geral'" & vbNewLine &
                        "                 WHEN Origem_itens = 1 THEN '1 - Orçamento'" & vbNewLine &
                        "                 WHEN Origem_itens = 2 THEN '2 - Planejamento'" & vbNewLine &
                        "                 WHEN Origem_itens = 3 THEN '3 - Cotação'" & vbNewLine &
                        "                 WHEN Origem_itens = 4 THEN '4 - Pedido' END AS" & vbNewLine &
                        "            Origem_itens,Contrato_itens,NumCsf_comp,Descr_csf,Item_itens,CodigoCsrf_csf," & vbNewLine &
                        "            COALESCE(Sum(Qtde_Item),0) as Qtde_Med" & vbNewLine &
                        "     FROM ItensContrato" & vbNewLine &
                        "      LEFT JOIN Composicoes" & vbNewLine &
                        "        ON Cod_comp = ItensContrato.Serv_itens" & vbNewLine &
                        "      LEFT JOIN CodigoServicoFiscal" & vbNewLine &
                        "        ON Num_csf = Composicoes.NumCsf_comp" & vbNewLine &
                        "      LEFT JOIN ItensMedicao" & vbNewLine &
                        "        ON ItensMedicao.Empresa_Item = ItensContrato.Empresa_itens" & vbNewLine &
                        "          AND ItensMedicao.Contrato_Item = ItensContrato.Contrato_itens" & vbNewLine &
                        "	         AND ItensMedicao.ItensCont_Item = ItensContrato.Item_itens" & vbNewLine &
                        "	         AND ItensMedicao.Ins_Item = ItensContrato.Serv_itens" & vbNewLine &
                        "      WHERE Empresa_itens = {0}" & vbNewLine &
                        "         AND Contrato_itens = {1}" & vbNewLine &
                        "         AND TipoServMat_Itens = {2}" & vbNewLine &
                        "     GROUP BY   Serv_Itens,Descr_itens,Unid_itens,Qtde_itens,Preco_itens,Origem_itens,Contrato_itens,NumCsf_comp,Descr_csf,Item_itens,CodigoCsrf_csf) AS Tab",
                            empresa, contrato, tipo)

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "TmpAditivo"

    ''' <summary>
    ''' The service filter is always applied, so an empty compIns only matches rows whose
    ''' Servico_tmp is empty. A dotted sequência is cut to its first segment, and the whole branch
    ''' is loaded. For example, "3.1.4" loads "3" and every row starting with "3.".
    ''' </summary>
    Public Function RetornarItemAditivoTemp(ByVal itemAditivo As Integer, ByVal numAditivo As Integer,
                                            Optional ByVal compIns As String = "", Optional ByVal sequencia As String = "") As UAUADODB.Recordset

        Dim _SqlClientEntity As New SqlClientEntity
        Dim _Recordset As UAUADODB.Recordset

        Try

            ' No origem filter is applied, so item and structure rows of the same item and service
            ' come back together in one recordset.
            Dim Sql As String = String.Format("SELECT * FROM #itensaditivo WHERE Item_tmp = {0} AND Aditivo_tmp = {1} AND Servico_tmp = '{2}'", itemAditivo, numAditivo, FormatarTextoSql(compIns))

            If sequencia <> "" Then

                ' IndexOf > 0 requires text before the dot. A sequência starting with "." is
                ' matched as an exact value.
                If sequencia.IndexOf(".") > 0 Then

                    sequencia = sequencia.Substring(0, sequencia.IndexOf("."))

                    Sql += String.Format(" And (sequencia_tmp = '{0}' OR sequencia_tmp LIKE '{1}.%')", FormatarTextoSql(sequencia), FormatarTextoSql(sequencia))

                Else

                    ' A sequência without a dot, such as "3", matches only the row "3" and not its
                    ' children, while "3.1" loads the whole "3" branch.
                    Sql += String.Format(" AND sequencia_tmp = '{0}'", FormatarTextoSql(sequencia))

                End If

            End If

            _Recordset = _SqlClientEntity.LoadSqlRecordset(Sql)

            ' The recordset is handed back unread; callers check EOF themselves and, like
            ' AtualizaItemDeEstrutura, may walk it with MoveNext.
            Return _Recordset

        Catch ex As Exception
            Throw
        End Try


    End Function

#End Region


    ''' <summary>
    ''' Both updates run in one batch. The structure update reads the item's ItemCont_ItensAd but
    ''' not the values the first update writes, so their order does not change the result.
    ''' </summary>
    Public Function AtualizarDadosMedicaoDoAditivo(ByVal empresa As Integer, ByVal numContrato As Integer, ByVal numAditivo As Integer) As ResultadoExecucao

        Dim _resultado As ResultadoExecucao = New ResultadoExecucao

        Dim _cmd As New ComandosSQLNoQuery

        Try

            ' Both statements are built for the same empresa, contract and aditivo, so a run
            ' changes no other aditivo of the contract.
            _cmd.AdicionarComando(Me.MontarUpdateAtualizaDadosMedicaoAditivoItensContrato(empresa, numContrato, numAditivo))

            _cmd.AdicionarComando(Me.MontarUpdateAtualizaDadosMedicaoAditivoEstruturaContrato(empresa, numContrato, numAditivo))

            _cmd.ExecutarComandos("Atualizar Aditivo")

            Return _resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The measurement sums match on the contract item only, whereas
    ''' RetornarSQLItensAditivoContrato also matches the service, and the computed value is not
    ''' rounded to contract decimals as in AtualizaItemAditivo. Example: Qtde 8, measured 3 for 30,
    ''' Preco 10 and ValorContrato 60 give (5 × 10) + 30 − 60 = 20.
    ''' </summary>
    Private Function MontarUpdateAtualizaDadosMedicaoAditivoItensContrato(ByVal empresa As Integer, ByVal numContrato As Integer, ByVal numAditivo As Integer) As String

        ' Tab re-reads AditivoItensContrato with the measurement sums attached and is joined back
        ' on all five key columns, so each item row is paired with its own sums.
        Try

            ' Measured quantity and total come from ItensMedicao rows whose measurement header
            ' exists in Medicoes, matched through ItemCont_ItensAd. Items with no contract item
            ' link, or no measurement, get 0 for both. The aditivo value is recomputed with the
            ' same formula as AtualizaItemAditivo.
            Return String.Format(" UPDATE AditivoItensContrato " & vbNewLine & _
                           "SET" & vbNewLine & _
                           "	AditivoItensContrato.QtdeMedida_ItensAd = Tab.QtdeMedida," & vbNewLine & _
                           "    AditivoItensContrato.TotalMedido_ItensAd = Tab.TotalMedido," & vbNewLine & _
                        "    AditivoItensContrato.ValorAditivo_ItensAd =  ((AditivoItensContrato.Qtde_ItensAd - Tab.QtdeMedida) * AditivoItensContrato.Preco_ItensAd + Tab.TotalMedido - AditivoItensContrato.ValorContrato_ItensAd)" & vbNewLine & _
                   "      FROM  AditivoItensContrato" & vbNewLine & _
                           "	INNER JOIN (SELECT aic.*, COALESCE(DadosMed.Qtde_Item, 0) AS QtdeMedida, COALESCE(DadosMed.Total_Item, 0) AS TotalMedido" & vbNewLine & _
                           "				FROM AditivoItensContrato aic" & vbNewLine & _
                           "					OUTER APPLY (SELECT SUM(im.Qtde_Item) AS Qtde_Item," & vbNewLine & _
                           "									   SUM(im.Total_Item) AS Total_Item" & vbNewLine & _
                        "                                   FROM ItensMedicao im" & vbNewLine & _
                           "                                               INNER JOIN Medicoes m" & vbNewLine & _
                           "                                                ON im.Empresa_Item = m.Empresa_med" & vbNewLine & _
                        "                                                       AND im.Contrato_Item = m.Contrato_med" & vbNewLine & _
                        "                                                       AND im.CodMed_Item = m.Cod_med" & vbNewLine & _
                           "                       WHERE im.Empresa_Item = aic.Empresa_ItensAd" & vbNewLine & _
                           "                         AND im.Contrato_Item = aic.Contrato_ItensAd" & vbNewLine & _
                           "                         AND im.ItensCont_Item = aic.ItemCont_ItensAd) AS DadosMed" & vbNewLine & _
                           "             ) AS Tab" & vbNewLine & _
                           "	              ON Tab.Empresa_ItensAd =  AditivoItensContrato.Empresa_ItensAd" & vbNewLine & _
                           "                 AND Tab.Contrato_ItensAd = AditivoItensContrato.Contrato_ItensAd" & vbNewLine & _
                        "                    AND Tab.NumAditivo_ItensAd = AditivoItensContrato.NumAditivo_ItensAd" & vbNewLine & _
                        "                    AND Tab.Item_ItensAd = AditivoItensContrato.Item_ItensAd" & vbNewLine & _
                        "                    AND Tab.Serv_ItensAd = AditivoItensContrato.Serv_ItensAd" & vbNewLine & _
                           "        WHERE AditivoItensContrato.Empresa_ItensAd = {0}" & vbNewLine & _
                           "          AND AditivoItensContrato.Contrato_ItensAd = {1}" & vbNewLine & _
                        "          AND AditivoItensContrato.NumAditivo_ItensAd = {2} ",
                                empresa, numContrato, numAditivo)


        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' For example, a level row "2" (tipo 0) sums accompaniments at "2.1" and "2.1.3" but not "2"
    ''' itself or "20.1". Structure rows whose item row or aditivo header is missing are left out by
    ''' the INNER JOINs, and the aditivo status is not consulted here.
    ''' </summary>
    Private Function MontarUpdateAtualizaDadosMedicaoAditivoEstruturaContrato(ByVal empresa As Integer, ByVal numContrato As Integer, ByVal numAditivo As Integer) As String

        Try

            ' Level rows (Tipo_AdEst 0) take the accompanied quantity of every descendant
            ' sequence. Other types need the exact sequência and CodItem. Only accompaniments that
            ' belong to an existing measurement are counted, and no match gives 0.
            Return String.Format(" UPDATE AditivoEstruturaContrato" & vbNewLine & _
                       "SET QtdeMedida_AdEst =  Tab2.QtdeMedida" & vbNewLine & _
                       "FROM AditivoEstruturaContrato aec" & vbNewLine & _
                               "INNER JOIN ( SELECT aec.*, COALESCE(Tab.QtdeMedida,0) AS QtdeMedida " & vbNewLine & _
                            "                     FROM AditivoEstruturaContrato aec" & vbNewLine & _
                            "	                           INNER JOIN AditivoContrato ac" & vbNewLine & _
                            "	                            ON ac.Empresa_Aditivo = aec.Empresa_AdEst" & vbNewLine & _
                            "	                           AND ac.Contrato_Aditivo = aec.Contrato_AdEst" & vbNewLine & _
                            "	                           AND ac.Num_Aditivo = aec.NumAditivo_AdEst" & vbNewLine & _
                            "	                           INNER JOIN AditivoItensContrato  aic" & vbNewLine & _
                            "	                           ON  aic.Empresa_ItensAd = aec.Empresa_AdEst " & vbNewLine & _
                            "	                           AND aic.Contrato_ItensAd = aec.Contrato_AdEst " & vbNewLine & _
                            "	                           AND aic.NumAditivo_ItensAd = aec.NumAditivo_AdEst " & vbNewLine & _
                            "	                           AND aic.Serv_ItensAd = aec.Serv_AdEst " & vbNewLine & _
                            "	                           AND aic.Item_ItensAd = aec.Item_AdEst" & vbNewLine & _
                            "	                           OUTER APPLY (SELECT SUM(aec1.Qtde_aec) AS QtdeMedida " & vbNewLine & _
                            "				                                                    FROM AcompExecContrato aec1" & vbNewLine & _
                            "				                                                    INNER JOIN Medicoes m" & vbNewLine & _
                            "				                                                     ON m.Empresa_med = aec1.Empresa_aec" & vbNewLine & _
                            "	                                                                    AND m.Contrato_med = aec1.Contrato_aec" & vbNewLine & _
                            "	                                                                    AND m.Cod_med = aec1.CodMed_aec" & vbNewLine & _
                            "				                                                     WHERE aec1.Empresa_aec = aec.Empresa_AdEst" & vbNewLine & _
                            "				                                                     AND aec1.Contrato_aec = aec.Contrato_AdEst" & vbNewLine & _
                            "				                                                     AND aec1.Item_aec = aic.ItemCont_ItensAd" & vbNewLine & _
                            "				                                                     AND ((aec.Tipo_AdEst = 0  AND aec1.Sequencia_aec LIKE aec.Sequencia_AdEst + '.%') OR (aec.Tipo_AdEst <>  0 AND aec1.Sequencia_aec = aec.Sequencia_AdEst AND aec1.CodItem_aec = aec.CodItem_AdEst))" & vbNewLine & _
                            "				                                                         ) AS Tab " & vbNewLine & _
                            "                        ) AS Tab2" & vbNewLine & _
                            "	                                         ON Tab2.Empresa_AdEst = aec.Empresa_AdEst" & vbNewLine & _
                            "		                                     AND Tab2.Contrato_AdEst = aec.Contrato_AdEst" & vbNewLine & _
                        "	                                         AND Tab2.NumAditivo_AdEst = aec.NumAditivo_AdEst" & vbNewLine & _
                            "		                                     AND Tab2.Serv_AdEst = aec.Serv_AdEst" & vbNewLine & _
                            "		                                     AND Tab2.Sequencia_AdEst = aec.Sequencia_AdEst" & vbNewLine & _
                        "	                                         AND Tab2.Item_AdEst = aec.Item_AdEst" & vbNewLine & _
                            "		                        WHERE aec.Empresa_AdEst = {0}" & vbNewLine & _
                            "		                        AND aec.Contrato_AdEst = {1}" & vbNewLine & _
                            "		                        AND aec.NumAditivo_AdEst = {2} ",
                                empresa, numContrato, numAditivo)


        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same guard as the temp table update: StatusItem_AdEst goes back to 0 (Manual) only when the
    ''' stored quantity actually changes.
    ''' </summary>
    Private Function MontarUpdateAtualizaDadosAditivoEstruturaContrato(ByVal empresa As Integer, ByVal numContrato As Integer, ByVal numAditivo As Integer, ByVal itemAditivo As Integer, ByVal compIns As String,
                                                                       ByVal sequencia As String, ByVal qtde As Double) As String
        Try

            ' With qtde 2.5 Str writes " 2.5" in both places, so the SET and the guard use the
            ' same literal and a row already holding 2.5 is left alone.
            Return String.Format(" UPDATE AditivoEstruturaContrato" & vbNewLine &
                     "SET Qtde_AdEst = {0}," & vbNewLine &
                     "    StatusItem_AdEst = 0" & vbNewLine &
                     "FROM AditivoEstruturaContrato aec" & vbNewLine &
                     "WHERE aec.Empresa_AdEst = {1}" & vbNewLine &
                     "AND aec.Contrato_AdEst = {2}" & vbNewLine &
                     "AND aec.NumAditivo_AdEst = {3}" & vbNewLine &
                     "AND aec.Serv_AdEst = '{4}'" & vbNewLine &
                     "AND aec.Sequencia_AdEst = '{5}'" & vbNewLine &
                     "AND aec.Item_AdEst = {6}" & vbNewLine &
                     "AND aec.Qtde_AdEst <> {7}",
                     Str(qtde), empresa, numContrato, numAditivo, FormatarTextoSql(compIns), FormatarTextoSql(sequencia), itemAditivo, Str(qtde))

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Writes quantity and aditivo value for one item row, with no change guard and no status
    ''' column; AtualizaItemDeEstrutura queues it in its transaction batch. itemAditivo is written
    ''' as a quoted literal, which SQL Server converts for the comparison with the item column.
    ''' </summary>
    Private Function MontarUpdateAtualizaDadosAditivoItensContrato(ByVal empresa As Integer, ByVal numContrato As Integer, ByVal numAditivo As Integer, ByVal itemAditivo As Integer, ByVal compIns As String,
                                                                  ByVal qtde As Double, ByVal valorAditivo As Double) As String
        Try

            Return String.Format(" UPDATE AditivoItensContrato" & vbNewLine &
                    "	                SET Qtde_ItensAd =  {0}," & vbNewLine &
                    "                       ValorAditivo_ItensAd = {1}" & vbNewLine &
                    "	                    FROM AditivoItensContrato aic" & vbNewLine &
                    "			               WHERE aic.Empresa_ItensAd = {2}" & vbNewLine &
                    "			                 AND aic.Contrato_ItensAd = {3}" & vbNewLine &
                    "			                 AND aic.NumAditivo_ItensAd = {4}" & vbNewLine &
                    "                           AND aic.Serv_ItensAd = '{5}'" & vbNewLine &
                    "                           AND aic.Item_ItensAd = '{6}'",
                                Str(qtde), Str(valorAditivo), empresa, numContrato, numAditivo, FormatarTextoSql(compIns), itemAditivo)


        Catch ex As Exception
            Throw
        End Try

    End Function


#Region "Validações"

    ''' <summary>
    ''' Fails when the approved advance balance, rounded to the price decimals, is greater than the
    ''' remaining unmeasured value. For example, qtdTotal 10, qtdMedida 4 and preço 5 give 30: a
    ''' balance of 31 fails and 30 passes. bytTpValida 0 picks the quantity wording, and any other
    ''' value picks the price wording.
    ''' </summary>
    Public Function ValidarValorAprovadoItemAditivo(ByVal qtdTotal As Double, ByVal qtdMedida As Double, ByVal preco As Double, ByVal saldoAdiantamento As Double, ByVal bytTpValida As Byte, ByVal intPrecoCasaDec As Integer) As ResultadoExecucao

        Dim _result As ResultadoExecucao = New ResultadoExecucao
        Dim fUtil As New FormatarUtil
        Dim vlrTotAtu As Double
        Dim msgValida As String

        Try

            vlrTotAtu = MetodosGerais.ArredN(((qtdTotal - qtdMedida) * preco), intPrecoCasaDec)

            If MetodosGerais.ArredN(saldoAdiantamento, intPrecoCasaDec) > vlrTotAtu Then

                If bytTpValida = 0 Then
                    msgValida = "A quantidade informada multiplicada pelo preço do item não é suficiente para cobrir os valores já aprovados." & vbCrLf & vbCrLf
                Else
                    msgValida = "Não é possível incluir este preço unitário ao item, pois isso resultaria em um saldo do contrato inferior ao valor já aprovado." & vbCrLf & vbCrLf
                End If

                ' The message adds the remaining value and the approved balance, both shown with
                ' the price decimal pattern that FormatarUtil builds from intPrecoCasaDec.
                msgValida = msgValida & "Valor atualizado: " & Format(vlrTotAtu, fUtil.FormatarCasasDecPreco(intPrecoCasaDec)) &
                    vbCrLf & "Valor aprovado no contrato: " & Format(saldoAdiantamento, fUtil.FormatarCasasDecPreco(intPrecoCasaDec)) & vbCrLf

                _result.Sucesso = False
                ' Sucesso False with this message is the only failure signal; nothing is thrown
                ' for a failed check, so callers must read Sucesso.
                _result.AddMensagem(msgValida)

            Else

                _result.Sucesso = True

            End If

            Return _result

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Adds qtdItem to the item's current qtde_tmp, then applies the approved advance check with
    ''' that total. If #itensaditivo has no row, the check passes. When several rows come back, only
    ''' the first is used.
    ''' </summary>
    Public Function ValidarValorAprovadoItemDeEstrutura(ByVal qtdItem As Double, ByVal itemAditivo As Integer, ByVal numAditivo As Integer, ByVal codServMat As String, ByVal intPrecoCasaDec As Integer) As ResultadoExecucao

        Dim _resultado As ResultadoExecucao = New ResultadoExecucao
        Dim itensDoAditivo As Recordset
        Dim totalQtdeItemComEstrutura As Double

        Try

            _resultado.Sucesso = True

            itensDoAditivo = Me.RetornarItemAditivoTemp(itemAditivo, numAditivo, codServMat)

            If Not itensDoAditivo.EOF Then

                totalQtdeItemComEstrutura = MetodosGerais.Dbl(itensDoAditivo.Fields.Item("qtde_tmp").Value) + qtdItem

                ' Passes 0 for bytTpValida, so a failure uses the quantity wording, and
                ' valAdContSi_tmp supplies the approved balance. Example: qtde_tmp 7 plus qtdItem
                ' 3 gives 10; with 2 measured and price 4 the remaining value is 32, so a balance
                ' of 35 fails.
                _resultado = Me.ValidarValorAprovadoItemAditivo(totalQtdeItemComEstrutura, MetodosGerais.Dbl(itensDoAditivo.Fields.Item("qtdeMed_tmp").Value),
                                                                MetodosGerais.Dbl(itensDoAditivo.Fields.Item("preco_tmp").Value),
                                                                MetodosGerais.Dbl(itensDoAditivo.Fields.Item("valAdContSi_tmp").Value), 0, intPrecoCasaDec)

            End If

            Return _resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region


    ''' <summary>
    ''' Stamps the aditivo header with the current user from the security context, escaped and
    ''' quoted, and the server time. GravarAditivoItensContrato calls it after each item save; when
    ''' no header matches the three keys, the UPDATE changes nothing.
    ''' </summary>
    Public Sub GravarInfoUsuarioAlteracaoAditivo(ByVal empresa As Integer, ByVal contrato As Integer, ByVal numAditivo As Integer)

        Dim _cmd As New ComandosSQLNoQuery

        Try

            ' DataAlt_Aditivo takes the database server's clock (GETDATE), not the client's.
            _cmd.AdicionarComando(String.Format("UPDATE AditivoContrato SET  " &
                " UsrAlt_Aditivo = '{0}' , DataAlt_Aditivo = GETDATE() WHERE Empresa_Aditivo = {1} AND Contrato_Aditivo = {2} AND Num_Aditivo = {3}",
                FormatarTextoSql(UAUInfra.ContextoSeguranca.UsuarioUAU), empresa, contrato, numAditivo))

            _cmd.ExecutarComandos("Gravar Info Usuario Alteração Aditivo")

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Sets StatusItem_tmp and clears AtlOrc_tmp for an item in #itensaditivo. The structure rows
    ''' (origem 'E') are updated only when blnItemEstrutura is True, narrowed by sequência and tipo
    ''' when these are given. The statement for the item's own row is always queued.
    ''' </summary>
    Public Sub AtualizarStatusItemTabTempAditivo(ByVal numAditivo As Integer, ByVal status As Byte, ByVal CompIns As String, ByVal numItem As Integer, Optional ByVal sequencia As String = "", Optional ByVal tipoEstrutura As Integer = -1, Optional ByVal blnItemEstrutura As Boolean = False)

        Dim _cmd As New ComandosSQLNoQuery

        Try

            Dim sqlUpdate As String

            Dim sqlUpdateTempAdi As String = String.Format(" UPDATE #itensaditivo SET StatusItem_tmp = {0} , AtlOrc_tmp =  0 WHERE aditivo_tmp = {1} AND servico_tmp = '{2}' AND item_tmp = {3}", status, numAditivo, FormatarTextoSql(CompIns), numItem)

            If blnItemEstrutura Then

                ' The structure statement starts from the base text before the item filter is
                ' appended below, so both statements share the status, aditivo, service and item
                ' conditions and differ only in their origem and optional filters.
                sqlUpdate = sqlUpdateTempAdi

                If Not String.IsNullOrEmpty(sequencia) Then
                    sqlUpdate += String.Format(" AND sequencia_tmp = '{0}'", FormatarTextoSql(sequencia))
                End If

                If tipoEstrutura >= 0 Then
                    sqlUpdate += String.Format(" AND tipo_tmp = {0} ", tipoEstrutura)
                End If

                sqlUpdate += " AND origem_tmp = 'E'"

                ' Queued ahead of the item statement; both run in the single ExecutarComandos call
                ' at the end.
                _cmd.AdicionarComando(sqlUpdate)

            End If

            sqlUpdateTempAdi = sqlUpdateTempAdi + "AND origem_tmp <> 'E'"

            _cmd.AdicionarComando(sqlUpdateTempAdi)

            _cmd.ExecutarComandos("Atualizar status item tabela #itensaditivo")

        Catch ex As Exception
            Throw
        End Try

    End Sub

#Region "ATUALIZACOES"

    ''' <summary>
    ''' Brings the aditivo's linked items and their structure rows in line with the approved budget.
    ''' The steps run in a fixed order: link check, creation of #ItensNaoAtualizar, the
    ''' accompanied-quantity check that fills it, then one batch that deletes, updates items,
    ''' updates structure, inserts structure and drops the table. Items recorded in
    ''' #ItensNaoAtualizar are excluded from the delete, both updates and the insert.
    ''' </summary>
    Public Function AtualizarItensAditivoOrcamento(ByVal empresa As Integer, ByVal contrato As Integer, ByVal numAditivo As Integer) As ResultadoExecucao

        Dim resultado As ResultadoExecucao
        Dim _resultado As New ResultadoExecucao
        Dim _cmd As New ComandosSQLNoQuery
        ' Decimal places are read before the Try, so a failure here propagates without passing
        ' through the handler.
        Dim casaDec As CasaDecimal = New GerContratos().ObterCasasDecimaisDoContrato(GerContratos.TipoConfigCasasDecimais.ContratosCadastrados,
                                                                                    empresa, contrato)

        Try

            _resultado.Sucesso = True

            ' Nothing is changed unless at least one item with ItemCont_ItensAd is linked to a
            ' budget whose approval is not deleted.
            resultado = Me.ValidarVinculoItensAditivoComOrcamento(empresa, contrato, numAditivo)

            ' A failed link check returns its own result and message before any temp table is
            ' created or data is changed.
            If resultado.Sucesso = False Then
                Return resultado
            End If

            _cmd.AdicionarComando("IF OBJECT_ID('tempdb..#ItensNaoAtualizar') IS NOT NULL DROP TABLE #ItensNaoAtualizar;")
            ' Temp tables take tempdb's collation. COLLATE DATABASE_DEFAULT keeps comparisons of
            ' ServMaterial against Serv_ItensAd from failing on a collation conflict.
            _cmd.AdicionarComando("CREATE TABLE #ItensNaoAtualizar (ItemContrato INT, ServMaterial VARCHAR(10) COLLATE DATABASE_DEFAULT);")
            ' The table is created in its own batch, before the check runs, because
            ' ValidarQuantidadeAcompanhadaXOrcamento inserts into it straight away.
            _cmd.ExecutarComandos("Criando tabela temporária para controle de itens")

            ' The result is kept for the return value but does not stop the method; the batch
            ' below runs whether or not items were held back.
            resultado = Me.ValidarQuantidadeAcompanhadaXOrcamento(empresa, contrato, numAditivo, casaDec)


            Me._EventosAcoesValue.onExecutarAcao("Excluindo itens de estrutura que não existem no contrato.")
            _cmd.AdicionarComando(Me.MontarDeleteEstruturaAditivoNaoVinculadaContrato(empresa, contrato, numAditivo))

            Me._EventosAcoesValue.onExecutarAcao("Atualizando os itens do aditivo de acordo com as quantidades e preços do orçamento.")
            ' The item update and the structure update are independent: one writes Qtde_ItensAd
            ' and ValorAditivo_ItensAd, the other Qtde_AdEst, and neither reads what the other
            ' writes.
            _cmd.AdicionarComando(Me.MontarUpdateItensAditivoPorOrcamento(empresa, contrato, numAditivo, casaDec))

            Me._EventosAcoesValue.onExecutarAcao("Atualizando a estrutura do aditivo de acordo com as quantidades do orçamento.")
            _cmd.AdicionarComando(Me.MontarUpdateEstruturaAditivoPorOrcamento(empresa, contrato, numAditivo, casaDec))

            Me._EventosAcoesValue.onExecutarAcao("Incluindo itens de estrutura no aditivo que estão presentes no orçamento e não existem no aditivo.")
            ' Queued after the structure update, so rows added here keep status 1; with the order
            ' swapped, a new row whose contract structure quantity differs from the budget would
            ' be picked up by the update and set to 2.
            _cmd.AdicionarComando(Me.MontarInsertEstruturaAditivoPorOrcamento(empresa, contrato, numAditivo, casaDec))

            ' If the batch stops before this DROP, the guard at the start of the method removes
            ' the leftover table on the next call in the same session.
            _cmd.AdicionarComando("DROP TABLE #ItensNaoAtualizar;")
            _cmd.ExecutarComandos("Atualizar Aditivo pelo Orçamento")

            ' The value returned is the quantity check's result, not the batch's. Sucesso is False
            ' when some items were held back, while the rest were still updated from the budget.
            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The check needs at least one item with ItemCont_ItensAd linked through ItensContOrcamento to
    ''' a budget approval where UsrDel_OrcAp is null. An empty recordset or a zero count both give
    ''' the failure message.
    ''' </summary>
    Private Function ValidarVinculoItensAditivoComOrcamento(ByVal empresa As Integer, ByVal contrato As Integer, ByVal numAditivo As Integer) As ResultadoExecucao

        Dim _resultado As New ResultadoExecucao
        Dim _SqlClientEntity As New SqlClientEntity
        Dim _Recordset As UAUADODB.Recordset

        Try

            _resultado.Sucesso = False

            ' COUNT(*) yields one row even when nothing matches, so the decision rests on the
            ' count. The join requires an approval row with UsrDel_OrcAp NULL, the same link the
            ' later update, insert and delete statements use.
            _Recordset = _SqlClientEntity.LoadSqlRecordset(
                String.Format("SELECT COUNT(*) AS TotalRegistros " & vbNewLine &
                    "FROM AditivoItensContrato" & vbNewLine &
                    "INNER JOIN ItensContOrcamento" & vbNewLine &
                    "ON Empresa_ItensAd = Empresa_icorc" & vbNewLine &
                    "AND Contrato_ItensAd = Contrato_icorc" & vbNewLine &
                    "AND ItemCont_ItensAd = ItemCont_icorc" & vbNewLine &
                    "INNER JOIN  OrcamentoAprov" & vbNewLine &
                    "ON Empresa_icorc = Empresa_OrcAp" & vbNewLine &
                    "AND Obra_icorc = Obra_OrcAp" & vbNewLine &
                    "AND NumOrca_icorc = CodOrc_OrcAp" & vbNewLine &
                    "AND UsrDel_OrcAp IS NULL" & vbNewLine &
                    "WHERE Empresa_ItensAd = {0}" & vbNewLine &
                    "AND Contrato_ItensAd = {1}" & vbNewLine &
                    "AND NumAditivo_ItensAd = {2}" & vbNewLine &
                    "AND ItemCont_ItensAd IS NOT NULL", empresa, contrato, numAditivo))

            If Not _Recordset.EOF AndAlso MetodosGerais.Dbl(_Recordset.Fields("TotalRegistros").Value) > 0 Then
                _resultado.Sucesso = True
            Else
                _resultado.AddMensagem("Não será possível atualizar os itens do aditivo pelo orçamento, uma vez que não existem itens de origem 6 - Contratos com vínculo ao orçamento, e/ou o orçamento associado aos itens não se encontra aprovado.")
            End If

            Return _resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Copies the budget quantity (qdade_pla) into each linked item and recomputes
    ''' ValorAditivo_ItensAd with the same formula used elsewhere. The quantity is cast to
    ''' casaDec.Qtde decimals and the value to casaDec.Total decimals. StatusItem_ItensAd 2 is
    ''' ItemAtualizadoPorOrcamento.
    ''' </summary>
    Private Function MontarUpdateItensAditivoPorOrcamento(ByVal empresa As Integer, ByVal contrato As Integer, ByVal numAditivo As Integer,
                                                          ByVal casaDec As CasaDecimal) As String

        Try
            ' The change guard compares at the quantity decimals, so with 2 decimals a stored
            ' 10.001 and a budget 10.004 both become 10.00 and the item is skipped, keeping its
            ' status. Contratos and ItensContrato add no columns; their INNER JOINs only require
            ' the contract and contract item to exist.
            Return String.Format(" UPDATE AditivoItensContrato" & vbNewLine &
                     "SET Qtde_ItensAd = TabOrcamento.qdade_pla," & vbNewLine &
                     "    ValorAditivo_ItensAd = CAST(((TabOrcamento.qdade_pla - AditivoItensContrato.QtdeMedida_ItensAd) * AditivoItensContrato.Preco_ItensAd) + AditivoItensContrato.TotalMedido_ItensAd - AditivoItensContrato.ValorContrato_ItensAd AS NUMERIC(18,{0}))," & vbNewLine &
                     "    StatusItem_ItensAd = 2" & vbNewLine &
                     "FROM AditivoItensContrato" & vbNewLine &
                     "INNER JOIN (" & vbNewLine &
                     "SELECT Empresa_ItensAd, Contrato_ItensAd, NumAditivo_ItensAd, Item_ItensAd, " & vbNewLine &
                     "      CAST(qdade_pla AS NUMERIC(18,{1})) As qdade_pla" & vbNewLine &
                     "FROM AditivoItensContrato" & vbNewLine &
                     "   INNER JOIN ItensContOrcamento" & vbNewLine &
                     "      ON Empresa_ItensAd = Empresa_icorc" & vbNewLine &
                     "         AND Contrato_ItensAd = Contrato_icorc" & vbNewLine &
                     "         AND ItemCont_ItensAd = ItemCont_icorc" & vbNewLine &
                     "   INNER JOIN ItensContrato" & vbNewLine &
                     "      ON Empresa_ItensAd = Empresa_itens" & vbNewLine &
                     "         AND Contrato_ItensAd = Contrato_itens" & vbNewLine &
                     "         AND ItemCont_ItensAd = Item_itens" & vbNewLine &
                     "    INNER JOIN Contratos" & vbNewLine &
                     "      ON Empresa_cont = Empresa_ItensAd" & vbNewLine &
                     "         AND Cod_cont = Contrato_ItensAd" & vbNewLine &
                     "   INNER JOIN Planilha" & vbNewLine &
                     "      ON Empresa_icorc = Empresa_pla" & vbNewLine &
                     "         AND NumOrca_icorc = NumOrca_pla" & vbNewLine &
                     "         AND Obra_icorc = Obra_pla" & vbNewLine &
                     "         AND Item_icorc = Item_pla" & vbNewLine &
                     "         AND Serv_icorc = Serv_pla" & vbNewLine &
                     "   INNER JOIN  OrcamentoAprov" & vbNewLine &
                     "	    ON Empresa_icorc = Empresa_OrcAp" & vbNewLine &
                     "		   AND Obra_icorc = Obra_OrcAp" & vbNewLine &
                     "		   AND NumOrca_icorc = CodOrc_OrcAp" & vbNewLine &
                     "         AND UsrDel_OrcAp IS NULL" & vbNewLine &
                     "   LEFT JOIN #ItensNaoAtualizar tmp" & vbNewLine &
                     "    ON tmp.ItemContrato = AditivoItensContrato.ItemCont_ItensAd" & vbNewLine &
                     "    AND tmp.ServMaterial = AditivoItensContrato.Serv_ItensAd" & vbNewLine &
                     "WHERE Empresa_ItensAd = {2}" & vbNewLine &
                     "      AND Contrato_ItensAd = {3}" & vbNewLine &
                     "      AND NumAditivo_ItensAd = {4}" & vbNewLine &
                     "      AND tmp.ItemContrato IS NULL" & vbNewLine &
                     "      AND ItemCont_ItensAd IS NOT NULL" & vbNewLine &
                     "      AND CAST(Qtde_ItensAd AS NUMERIC(18,{5})) <> CAST(qdade_pla AS NUMERIC(18,{6}))" & vbNewLine &
                     ") AS TabOrcamento" & vbNewLine &
                     "   ON TabOrcamento.Empresa_ItensAd = AditivoItensContrato.Empresa_ItensAd" & vbNewLine &
                     "      AND TabOrcamento.Contrato_ItensAd = AditivoItensContrato.Contrato_ItensAd" & vbNewLine &
                     "      AND TabOrcamento.NumAditivo_ItensAd = AditivoItensContrato.NumAditivo_ItensAd" & vbNewLine &
                     "      AND TabOrcamento.Item_ItensAd = AditivoItensContrato.Item_ItensAd" & vbNewLine &
                     "WHERE AditivoItensContrato.Empresa_ItensAd = {7}" & vbNewLine &
                     "  AND AditivoItensContrato.Contrato_ItensAd = {8}" & vbNewLine &
                     "  AND AditivoItensContrato.NumAditivo_ItensAd = {9}",
                     casaDec.Total, casaDec.Qtde, empresa, contrato, numAditivo, casaDec.Qtde, casaDec.Qtde,
                     empresa, contrato, numAditivo)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sets structure quantities to the budget structure quantity (Qtde_eo) and marks them with
    ''' status 2. Rows are matched on sequência, tipo and CodItem in both EstruturaOrca and
    ''' EstruturaContrato. Items listed in #ItensNaoAtualizar are skipped.
    ''' </summary>
    Private Function MontarUpdateEstruturaAditivoPorOrcamento(ByVal empresa As Integer, ByVal contrato As Integer, ByVal numAditivo As Integer,
                                                              ByVal casaDec As CasaDecimal) As String

        Try

            ' A row is picked when the contract structure differs from the budget or the aditivo
            ' differs from the contract structure. For example, Qtde_Est 8, Qtde_eo 8 and
            ' Qtde_AdEst 10 set the row to 8; Qtde_Est 8 with Qtde_eo and Qtde_AdEst both 12 still
            ' rewrites 12 and marks status 2.
            Return String.Format(" UPDATE AditivoEstruturaContrato" & vbNewLine &
                     "SET Qtde_AdEst = TabOrcamento.Qtde_eo," & vbNewLine &
                     "    StatusItem_AdEst = 2" & vbNewLine &
                    "FROM AditivoEstruturaContrato" & vbNewLine &
                    "INNER JOIN (" & vbNewLine &
                    "     SELECT Empresa_AdEst, Contrato_AdEst, NumAditivo_AdEst, Serv_AdEst, " & vbNewLine &
                    "            Sequencia_AdEst, Tipo_AdEst, CodItem_AdEst, Item_AdEst, CAST(Qtde_eo AS NUMERIC(18,{0})) As Qtde_eo" & vbNewLine &
                    "     FROM AditivoEstruturaContrato" & vbNewLine &
                    "        INNER JOIN AditivoItensContrato" & vbNewLine &
                    "         ON Empresa_AdEst = Empresa_ItensAd" & vbNewLine &
                    "            AND Contrato_AdEst = Contrato_ItensAd" & vbNewLine &
                    "            AND NumAditivo_AdEst = NumAditivo_ItensAd" & vbNewLine &
                    "            AND Item_AdEst = Item_ItensAd" & vbNewLine &
                    "         INNER JOIN ItensContrato" & vbNewLine &
                    "         ON Empresa_ItensAd = Empresa_itens" & vbNewLine &
                     "            AND Contrato_ItensAd = Contrato_itens" & vbNewLine &
                     "            AND ItemCont_ItensAd = Item_itens" & vbNewLine &
                    "        INNER JOIN ItensContOrcamento" & vbNewLine &
                    "            ON Empresa_ItensAd = Empresa_icorc" & vbNewLine &
                    "            AND Contrato_ItensAd = Contrato_icorc" & vbNewLine &
                    "            AND ItemCont_ItensAd = ItemCont_icorc" & vbNewLine &
                     "    INNER JOIN Contratos" & vbNewLine &
                     "      ON Empresa_cont = Empresa_ItensAd" & vbNewLine &
                     "         AND Cod_cont = Contrato_ItensAd" & vbNewLine &
                     "   INNER JOIN Planilha" & vbNewLine &
                     "      ON Empresa_icorc = Empresa_pla" & vbNewLine &
                     "         AND NumOrca_icorc = NumOrca_pla" & vbNewLine &
                     "         AND Obra_icorc = Obra_pla" & vbNewLine &
                     "         AND Item_icorc = Item_pla" & vbNewLine &
                     "         AND Serv_icorc = Serv_pla" & vbNewLine &
                    "   INNER JOIN OrcamentoAprov" & vbNewLine &
                    "      ON Empresa_icorc = Empresa_OrcAp" & vbNewLine &
                    "         AND Obra_icorc = Obra_OrcAp" & vbNewLine &
                    "         AND NumOrca_icorc = CodOrc_OrcAp" & vbNewLine &
                    "         AND UsrDel_OrcAp IS NULL       " & vbNewLine &
                    "    INNER JOIN EstruturaOrca" & vbNewLine &
                    "      ON Empresa_eo = Empresa_pla" & vbNewLine &
                    "         AND Obra_eo = Obra_pla" & vbNewLine &
                    "         AND NumOrca_eo = NumOrca_pla" & vbNewLine &
                    "         AND Item_eo = Item_pla" & vbNewLine &
                    "         AND Serv_eo = Serv_pla" & vbNewLine &
                    "         AND Sequencia_eo = Sequencia_AdEst" & vbNewLine &
                    "         AND Tipo_eo = Tipo_AdEst" & vbNewLine &
                    "         AND CodItem_eo = CodItem_AdEst" & vbNewLine &
                    "    INNER JOIN EstruturaContrato" & vbNewLine &
                    "       ON Empresa_est = Empresa_AdEst" & vbNewLine &
                    "          AND Contrato_est = Contrato_AdEst" & vbNewLine &
                    "          AND Item_est = ItemCont_ItensAd" & vbNewLine &
                    "          AND Serv_est = Serv_AdEst" & vbNewLine &
                    "          AND Sequencia_est = Sequencia_AdEst" & vbNewLine &
                    "          AND Tipo_est = Tipo_AdEst" & vbNewLine &
                    "          AND CodItem_est = CodItem_AdEst" & vbNewLine &
                    "   LEFT JOIN #ItensNaoAtualizar tmp" & vbNewLine &
                    "      ON tmp.ItemContrato = AditivoItensContrato.ItemCont_ItensAd" & vbNewLine &
                    "     AND tmp.ServMaterial = AditivoItensContrato.Serv_ItensAd" & vbNewLine &
                    "     WHERE Empresa_ItensAd = {1}" & vbNewLine &
                    "       AND Contrato_ItensAd = {2}" & vbNewLine &
                    "       AND NumAditivo_ItensAd = {3}" & vbNewLine &
                    "       AND tmp.ItemContrato IS NULL" & vbNewLine &
                    "       AND ItemCont_ItensAd IS NOT NULL" & vbNewLine &
                    "       AND (CAST(Qtde_Est AS NUMERIC(18,{4})) <> CAST(Qtde_eo AS NUMERIC(18,{5})) " & vbNewLine &
                    "              OR (CAST(Qtde_AdEst AS NUMERIC(18,{6})) <> CAST(Qtde_Est AS NUMERIC(18,{7}))))" & vbNewLine &
                    ") AS TabOrcamento" & vbNewLine &
                    "    ON TabOrcamento.Empresa_AdEst = AditivoEstruturaContrato.Empresa_AdEst" & vbNewLine &
                    "       AND TabOrcamento.Contrato_AdEst = AditivoEstruturaContrato.Contrato_AdEst" & vbNewLine &
                    "       AND TabOrcamento.NumAditivo_AdEst = AditivoEstruturaContrato.NumAditivo_AdEst" & vbNewLine &
                    "       AND TabOrcamento.Serv_AdEst = AditivoEstruturaContrato.Serv_AdEst" & vbNewLine &
                    "       AND TabOrcamento.Sequencia_AdEst = AditivoEstruturaContrato.Sequencia_AdEst" & vbNewLine &
                    "       AND TabOrcamento.Item_AdEst = AditivoEstruturaContrato.Item_AdEst" & vbNewLine &
                    "WHERE AditivoEstruturaContrato.Empresa_AdEst = {8}" & vbNewLine &
                    "  AND AditivoEstruturaContrato.Contrato_AdEst = {9}" & vbNewLine &
                    "  AND AditivoEstruturaContrato.NumAditivo_AdEst = {10}",
                    casaDec.Qtde, empresa, contrato, numAditivo, casaDec.Qtde, casaDec.Qtde, casaDec.Qtde, casaDec.Qtde,
                     empresa, contrato, numAditivo)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Adds budget structure rows that the aditivo item lacks, found through the LEFT JOIN ...
    ''' Empresa_AdEst IS NULL. They get QtdeMedida_AdEst 0 and StatusItem_AdEst 1, the value of
    ''' ItemAdicionadoPorOrcamento. The quantity is cast to the contract's quantity decimals.
    ''' </summary>
    Private Function MontarInsertEstruturaAditivoPorOrcamento(ByVal empresa As Integer, ByVal contrato As Integer, ByVal numAditivo As Integer,
                                                               ByVal casaDec As CasaDecimal) As String

        Try
            ' The existence test matches tipo and CodItem as well as the item key and sequência,
            ' so an aditivo row at the same sequência with another CodItem does not count as
            ' present. Serv_AdEst takes Serv_eo from the budget structure row.
            Return String.Format("INSERT INTO AditivoEstruturaContrato " & vbNewLine &
                       "(Empresa_AdEst, Contrato_AdEst, NumAditivo_AdEst, Item_AdEst,Sequencia_AdEst, Serv_AdEst, CodItem_AdEst, Qtde_AdEst, Tipo_AdEst, QtdeMedida_AdEst,StatusItem_AdEst)" & vbNewLine &
                    "    SELECT AditivoItensContrato.Empresa_ItensAd," &
                    "           AditivoItensContrato.Contrato_ItensAd, " &
                    "           NumAditivo_ItensAd, " &
                    "           Item_ItensAd, " &
                    "           Sequencia_eo, " &
                    "           Serv_eo," &
                    "           CodItem_eo, " &
                    "           CAST(Qtde_eo AS NUMERIC(18,{0})) As Qtde_eo," &
                    "           Tipo_eo," &
                    "           0 As QtdeMedida_AdEst," &
                    "           1 As StatusItem_AdEst" & vbNewLine &
                    "    FROM AditivoItensContrato" & vbNewLine &
                    "       INNER JOIN ItensContOrcamento" & vbNewLine &
                    "         ON Empresa_ItensAd = Empresa_icorc" & vbNewLine &
                    "         AND Contrato_ItensAd = Contrato_icorc" & vbNewLine &
                    "         AND ItemCont_ItensAd = ItemCont_icorc" & vbNewLine &
                    "        INNER JOIN Contratos" & vbNewLine &
                    "         ON Empresa_cont = Empresa_ItensAd" & vbNewLine &
                    "        AND Cod_cont = Contrato_ItensAd" & vbNewLine &
                    "       INNER JOIN Planilha" & vbNewLine &
                    "         ON Empresa_icorc = Empresa_pla" & vbNewLine &
                    "         AND NumOrca_icorc = NumOrca_pla" & vbNewLine &
                    "         AND Obra_icorc = Obra_pla" & vbNewLine &
                    "         AND Item_icorc = Item_pla" & vbNewLine &
                    "         AND Serv_icorc = Serv_pla" & vbNewLine &
                    "       INNER JOIN OrcamentoAprov" & vbNewLine &
                    "         ON Empresa_icorc = Empresa_OrcAp" & vbNewLine &
                    "         AND Obra_icorc = Obra_OrcAp" & vbNewLine &
                    "         AND NumOrca_icorc = CodOrc_OrcAp" & vbNewLine &
                    "         AND UsrDel_OrcAp IS NULL" & vbNewLine &
                    "       INNER JOIN EstruturaOrca" & vbNewLine &
                    "         ON Empresa_pla = Empresa_eo" & vbNewLine &
                    "         AND Obra_pla = Obra_eo" & vbNewLine &
                    "         AND NumOrca_pla = NumOrca_eo" & vbNewLine &
                    "         AND Item_pla = Item_eo" & vbNewLine &
                    "         AND Serv_pla = Serv_eo" & vbNewLine &
                    "     LEFT JOIN AditivoEstruturaContrato " & vbNewLine &
                    "         ON Empresa_eo = Empresa_AdEst" & vbNewLine &
                    "         AND Contrato_ItensAd = Contrato_AdEst" & vbNewLine &
                    "         AND NumAditivo_ItensAd = NumAditivo_AdEst" & vbNewLine &
                    "         AND Item_ItensAd = Item_AdEst" & vbNewLine &
                    "         AND Serv_eo = Serv_AdEst" & vbNewLine &
                    "         AND Sequencia_eo = Sequencia_AdEst" & vbNewLine &
                    "         AND Tipo_eo = Tipo_AdEst" & vbNewLine &
                    "         AND CodItem_eo = CodItem_AdEst" & vbNewLine &
                    "      LEFT JOIN #ItensNaoAtualizar tmp" & vbNewLine &
                    "         ON tmp.ItemContrato = AditivoItensContrato.ItemCont_ItensAd" & vbNewLine &
                    "          AND tmp.ServMaterial = AditivoItensContrato.Serv_ItensAd" & vbNewLine &
                    "   WHERE Empresa_ItensAd = {1}" & vbNewLine &
                    "      AND Contrato_ItensAd = {2}" & vbNewLine &
                    "      AND NumAditivo_ItensAd = {3}" & vbNewLine &
                    "      AND tmp.ItemContrato IS NULL" & vbNewLine &
                    "      AND ItemCont_ItensAd IS NOT NULL" & vbNewLine &
                    "      AND Empresa_AdEst IS NULL",
                    casaDec.Qtde, empresa, contrato, numAditivo)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Fills #ItensNaoAtualizar with items whose budget quantity is below the total accompanied
    ''' quantity, then lists them for the user. For example, budget 100 and accompanied 120 give
    ''' Diferença 20, and that item is left out of the budget update. Callers must create
    ''' #ItensNaoAtualizar in the same session first.
    ''' </summary>
    Public Function ValidarQuantidadeAcompanhadaXOrcamento(ByVal empresa As Integer, ByVal contrato As Integer, ByVal numAditivo As Integer, ByVal casaDec As CasaDecimal) As ResultadoExecucao

        Dim _resultado As New ResultadoExecucao
        Dim _Recordset As Recordset
        Dim _SqlClientEntity As New SqlClientEntity
        Dim _cmd As New ComandosSQLNoQuery
        Dim sql As String
        Dim msg As New StringBuilder

        Try

            _resultado.Sucesso = True

            ' The accompanied total sums every AcompExecContrato row of the contract item,
            ' whatever the measurement. The strict < lets an item whose accompanied quantity
            ' equals the budget still be updated.
            sql = String.Format("INSERT INTO #ItensNaoAtualizar (ItemContrato, ServMaterial)
              SELECT ItemCont_ItensAd, Serv_ItensAd
              FROM AditivoItensContrato
                 INNER JOIN ItensContOrcamento
                    ON Empresa_ItensAd = Empresa_icorc
                       AND Contrato_ItensAd = Contrato_icorc
                       AND ItemCont_ItensAd = ItemCont_icorc
                 INNER JOIN ItensContrato
                    ON Empresa_ItensAd = Empresa_itens
                       AND Contrato_ItensAd = Contrato_itens
                       AND ItemCont_ItensAd = Item_itens
                 INNER JOIN Contratos
                    ON Empresa_cont = Empresa_ItensAd
                       AND Cod_cont = Contrato_ItensAd
                 INNER JOIN Planilha
                    ON Empresa_icorc = Empresa_pla
                       AND NumOrca_icorc = NumOrca_pla
                       AND Obra_icorc = Obra_pla
                       AND Item_icorc = Item_pla
                       AND Serv_icorc = Serv_pla
                 INNER JOIN OrcamentoAprov
                    ON Empresa_icorc = Empresa_OrcAp
                       AND Obra_icorc = Obra_OrcAp
                       AND NumOrca_icorc = CodOrc_OrcAp
                       AND UsrDel_OrcAp IS NULL
                 OUTER APPLY (SELECT COALESCE(SUM(Qtde_aec), 0) As QtdAcomp 
                              FROM AcompExecContrato
                              WHERE Empresa_aec = Empresa_ItensAd
                                AND Contrato_aec = Contrato_ItensAd
                                AND Item_aec = ItemCont_ItensAd) AS AcOrc
              WHERE Empresa_ItensAd = {0}
                AND Contrato_ItensAd = {1}
                AND NumAditivo_ItensAd = {2}
                AND Planilha.qdade_pla < AcOrc.QtdAcomp", empresa, contrato, numAditivo)

            ' The insert runs at once in its own batch, before the caller queues its delete,
            ' update and insert statements, so those statements can already exclude the items
            ' recorded here.
            _cmd.AdicionarComando(sql)
            _cmd.ExecutarComandos("Armazenando itens que não devem ser atualizados")

            ' The listing reaches the held-back items through #ItensNaoAtualizar and recomputes
            ' the accompanied total the same way as the insert; Diferenca is QtdAcomp minus
            ' qdade_pla.
            sql = String.Format("SELECT Serv_ItensAd As CodServico, " &
                     "Descr_ItensAd As DescricaoServico, " &
                     "qdade_pla AS QtdOrcamento, " &
                     "AcOrc.QtdAcomp," &
                     "(AcOrc.QtdAcomp - qdade_pla) AS Diferenca" & vbNewLine &
              "FROM AditivoItensContrato" & vbNewLine &
              "   INNER JOIN #ItensNaoAtualizar tmp" & vbNewLine &
              "      ON tmp.ItemContrato = AditivoItensContrato.ItemCont_ItensAd" & vbNewLine &
              "       AND tmp.ServMaterial = AditivoItensContrato.Serv_ItensAd" & vbNewLine &
              "   INNER JOIN ItensContOrcamento" & vbNewLine &
              "      ON Empresa_ItensAd = Empresa_icorc" & vbNewLine &
              "       AND Contrato_ItensAd = Contrato_icorc" & vbNewLine &
              "       AND AditivoItensContrato.ItemCont_ItensAd = ItemCont_icorc" & vbNewLine &
              "   INNER JOIN Planilha" & vbNewLine &
              "      ON Empresa_icorc = Empresa_pla" & vbNewLine &
              "       AND NumOrca_icorc = NumOrca_pla" & vbNewLine &
              "       AND Obra_icorc = Obra_pla" & vbNewLine &
              "       AND Item_icorc = Item_pla" & vbNewLine &
              "       AND Serv_icorc = Serv_pla" & vbNewLine &
              "   OUTER APPLY (SELECT COALESCE(SUM(Qtde_aec), 0) As QtdAcomp " & vbNewLine &
              "                FROM AcompExecContrato" & vbNewLine &
              "                WHERE Empresa_aec = Empresa_ItensAd" & vbNewLine &
              "                  AND Contrato_aec = Contrato_ItensAd" & vbNewLine &
              "                  AND Item_aec = AditivoItensContrato.ItemCont_ItensAd) AS AcOrc" & vbNewLine &
              "WHERE Empresa_ItensAd = {0}" & vbNewLine &
              "  AND Contrato_ItensAd = {1}" & vbNewLine &
              "  AND NumAditivo_ItensAd = {2}", empresa, contrato, numAditivo)

            _Recordset = _SqlClientEntity.LoadSqlRecordset(sql)

            If Not _Recordset.EOF Then

                ' Sucesso False here means "partially applied", not "nothing applied". The caller
                ' still runs the updates for the remaining items.
                _resultado.Sucesso = False

                msg.AppendLine("Alguns itens apresentam quantidade acompanhada superior à orçada e, por isso, não tiveram suas quantidades atualizadas. Os demais itens foram atualizados conforme o orçamento.")
                msg.AppendLine()
                msg.AppendLine("Itens com quantidade acompanhada superior à orçada:" & vbCrLf)

                While Not _Recordset.EOF
                    msg.AppendLine(String.Format("Serviço: {0} - {1}", _Recordset.Fields("CodServico").Value, _Recordset.Fields("DescricaoServico").Value))
                    ' Numbers use the contract's quantity decimals, e.g. with 2 decimals 120 shows
                    ' as "120.00" or "120,00", depending on the current culture.
                    msg.AppendLine(String.Format("  Quantidade Orçada: {0}", MetodosGerais.Dbl(_Recordset.Fields("QtdOrcamento").Value).ToString("F" & casaDec.Qtde)))
                    msg.AppendLine(String.Format("  Quantidade Acompanhada: {0}", MetodosGerais.Dbl(_Recordset.Fields("QtdAcomp").Value).ToString("F" & casaDec.Qtde)))
                    msg.AppendLine(String.Format("  Diferença: {0}", MetodosGerais.Dbl(_Recordset.Fields("Diferenca").Value).ToString("F" & casaDec.Qtde)))
                    msg.AppendLine()
                    _Recordset.MoveNext()
                End While

                ' The whole list goes in as one message, after the loop has read every row of the
                ' recordset.
                _resultado.AddMensagem(msg.ToString())

            End If

            Return _resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Removes aditivo structure rows that match a structure row of the approved budget but have no
    ''' counterpart in EstruturaContrato for the contract item. These rows still exist in
    ''' EstruturaOrca. The insert later in the same batch therefore adds them back with the budget
    ''' quantity, QtdeMedida_AdEst 0 and status 1.
    ''' </summary>
    Private Function MontarDeleteEstruturaAditivoNaoVinculadaContrato(ByVal empresa As Integer, ByVal contrato As Integer, ByVal numAditivo As Integer) As String

        Try

            ' EstruturaContrato.Sequencia_est IS NULL after the LEFT JOIN marks rows with no
            ' contract structure counterpart; items recorded in #ItensNaoAtualizar keep their
            ' structure rows, as they are also kept out of the insert that follows.
            Return String.Format(" DELETE AditivoEstruturaContrato" & vbNewLine &
                          "  FROM AditivoEstruturaContrato" & vbNewLine &
                          "     INNER JOIN AditivoItensContrato" & vbNewLine &
                          "        ON Empresa_AdEst = Empresa_ItensAd" & vbNewLine &
                          "           AND Contrato_AdEst = Contrato_ItensAd" & vbNewLine &
                          "           AND NumAditivo_AdEst = NumAditivo_ItensAd" & vbNewLine &
                          "           AND Item_AdEst = Item_ItensAd" & vbNewLine &
                          "     INNER JOIN ItensContrato" & vbNewLine &
                          "        ON Empresa_ItensAd = Empresa_itens" & vbNewLine &
                          "           AND Contrato_ItensAd = Contrato_itens" & vbNewLine &
                          "           AND ItemCont_ItensAd = Item_itens" & vbNewLine &
                          "     INNER JOIN ItensContOrcamento" & vbNewLine &
                          "        ON Empresa_ItensAd = Empresa_icorc" & vbNewLine &
                          "           AND Contrato_ItensAd = Contrato_icorc" & vbNewLine &
                          "           AND ItemCont_ItensAd = ItemCont_icorc" & vbNewLine &
                          "     INNER JOIN Contratos" & vbNewLine &
                          "        ON Empresa_cont = Empresa_ItensAd" & vbNewLine &
                          "           AND Cod_cont = Contrato_ItensAd" & vbNewLine &
                          "     INNER JOIN Planilha" & vbNewLine &
                          "        ON Empresa_icorc = Empresa_pla" & vbNewLine &
                          "           AND NumOrca_icorc = NumOrca_pla" & vbNewLine &
                          "           AND Obra_icorc = Obra_pla" & vbNewLine &
                          "           AND Item_icorc = Item_pla" & vbNewLine &
                          "           AND Serv_icorc = Serv_pla" & vbNewLine &
                          "     INNER JOIN OrcamentoAprov" & vbNewLine &
                          "        ON Empresa_icorc = Empresa_OrcAp" & vbNewLine &
                          "           AND Obra_icorc = Obra_OrcAp" & vbNewLine &
                          "           AND NumOrca_icorc = CodOrc_OrcAp" & vbNewLine &
                          "           AND UsrDel_OrcAp IS NULL" & vbNewLine &
                          "     INNER JOIN EstruturaOrca" & vbNewLine &
                          "        ON Empresa_eo = Empresa_pla" & vbNewLine &
                          "           AND Obra_eo = Obra_pla" & vbNewLine &
                          "           AND NumOrca_eo = NumOrca_pla" & vbNewLine &
                          "           AND Item_eo = Item_pla" & vbNewLine &
                          "           AND Serv_eo = Serv_pla" & vbNewLine &
                          "           AND Sequencia_eo = Sequencia_AdEst" & vbNewLine &
                          "           AND Tipo_eo = Tipo_AdEst" & vbNewLine &
                          "           AND CodItem_eo = CodItem_AdEst" & vbNewLine &
                          "     LEFT JOIN EstruturaContrato" & vbNewLine &
                          "        ON Empresa_est = Empresa_AdEst" & vbNewLine &
                          "           AND Contrato_est = Contrato_AdEst" & vbNewLine &
                          "           AND Item_est = ItemCont_ItensAd" & vbNewLine &
                          "           AND Serv_est = Serv_AdEst" & vbNewLine &
                          "           AND Sequencia_est = Sequencia_AdEst" & vbNewLine &
                          "           AND Tipo_est = Tipo_AdEst" & vbNewLine &
                          "           AND CodItem_est = CodItem_AdEst" & vbNewLine &
                          "     LEFT JOIN #ItensNaoAtualizar tmp" & vbNewLine &
                          "               ON tmp.ItemContrato = AditivoItensContrato.ItemCont_ItensAd" & vbNewLine &
                          "               AND tmp.ServMaterial = AditivoItensContrato.Serv_ItensAd" & vbNewLine &
                          "  WHERE Empresa_ItensAd = {0}" & vbNewLine &
                          "     AND Contrato_ItensAd = {1}" & vbNewLine &
                          "     AND NumAditivo_ItensAd = {2}" & vbNewLine &
                          "     AND ItemCont_ItensAd IS NOT NULL" & vbNewLine &
                          "     AND EstruturaContrato.Sequencia_est IS NULL" & vbNewLine &
                          "     AND tmp.ItemContrato IS NULL",
                          empresa, contrato, numAditivo)

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region


End Class
