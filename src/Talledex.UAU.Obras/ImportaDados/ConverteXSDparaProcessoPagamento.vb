' Turns one payment-process integration object into flat lists of data-layer Info rows, one list
' for each row type: process data, parcels, items, SI items, parameters, additions and discounts,
' tributes and tribute links. The constructor stores the object, and each RetornarLista method
' independently walks its tcProcessoPagamento collection, going down through Processos or Tributos
' to the nested entries it needs. No method changes the stored object or shares state with
' another, so they can be called in any order and any number of times, and each call builds a new
' list. Optional source values that are absent become explicit column nulls through SetColumnNull
' rather than assignments. A shared method returns the XSD schema text kept in the project
' resources.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Namespace ImportaDados
Public Class ConverteXSDparaProcessoPagamento

    ''' <summary>
    ''' Source object read by every list method. It is set only in the constructor and no method
    ''' writes to it. The constructor accepts Nothing, and the error then appears only when a list
    ''' method dereferences it.
    ''' </summary>
    Private _processo As ProcessoPagamentoIntegracao

    Public Sub New(ByVal processo As ProcessoPagamentoIntegracao)
        _processo = processo
    End Sub

    ''' <summary>
    ''' ComVisible(False) hides this method from COM clients, as it does on every list method here,
    ''' while the shared schema method has no such attribute.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function RetornarListaObjetoDadosProcIntegracao() As List(Of DadosProcIntegracaoInfo)
        ' The list is built fresh on each call, so callers never share rows between calls, and the
        ' output order follows the input order.
        Dim listProcPgto As New List(Of DadosProcIntegracaoInfo)
        ' Every list method has the same Try/Catch, and its bare Throw rethrows the original
        ' exception with its stack trace. A failure part way through therefore discards the partly
        ' filled list instead of returning it.
        Try
            ' Each process inside each tcProcessoPagamento entry produces exactly one row. For
            ' example, two payment entries holding three and one processes give four rows.
            For Each tcProcPagto In _processo.tcProcessoPagamento
                tcProcPagto.Processos.ForEach(
                (Sub(tcdadosProcessoIntegracao)

                     Dim IntDadosprocesso As New DadosProcIntegracaoInfo

                     With IntDadosprocesso

                         .Empresa_Proc = tcdadosProcessoIntegracao.EmpresaProc
                         .Num_Proc = tcdadosProcessoIntegracao.NumProc
                         .Obra_Proc = tcdadosProcessoIntegracao.ObraProc
                         .CodForn_Proc = tcdadosProcessoIntegracao.CodFornProc
                         ' When the Specified flag is False, the column is marked null instead of
                         ' being assigned, so an absent element ends up as a database null rather
                         ' than as the property's default value.
                         If (tcdadosProcessoIntegracao.EmpFaturaProcSpecified) Then
                             .EmpFatura_Proc = tcdadosProcessoIntegracao.EmpFaturaProc
                         Else
                             .SetColumnNull(IntDadosprocesso.ColumnNames.EmpFatura_Proc)
                         End If
                         If (tcdadosProcessoIntegracao.EmpPagaProcSpecified) Then
                             .EmpPaga_Proc = tcdadosProcessoIntegracao.EmpPagaProc
                         Else
                             .SetColumnNull(IntDadosprocesso.ColumnNames.EmpPaga_Proc)
                         End If
                         ' This is the single-line If form of the same Specified rule, applied
                         ' here and below to NumProcUau_Proc, GrupoRateioRecibo_proc and
                         ' DtDocFiscal_Proc.
                         If (tcdadosProcessoIntegracao.NumProcUauProcSpecified) Then .NumProcUau_Proc = tcdadosProcessoIntegracao.NumProcUauProc Else .SetColumnNull(IntDadosprocesso.ColumnNames.NumProcUau_Proc)
                         .LogErros_Proc = tcdadosProcessoIntegracao.LogErrosProc
                         .StatusRegistro_Proc = tcdadosProcessoIntegracao.StatusRegistroProc
                         .LoteRegistros_Proc = tcdadosProcessoIntegracao.LoteRegistrosProc
                         ' The numeric source becomes a Boolean: any non-zero value is True and
                         ' only 0 is False. For example, 1 and 2 both give True.
                         ' GerarDocFiscal_proc below follows the same rule.
                         .ReplanejarAutomatico_Proc = tcdadosProcessoIntegracao.ReplanejarAutomaticoProc <> 0
                         If (tcdadosProcessoIntegracao.GrupoRateioReciboProcSpecified) Then .GrupoRateioRecibo_proc = tcdadosProcessoIntegracao.GrupoRateioReciboProc Else .SetColumnNull(IntDadosprocesso.ColumnNames.GrupoRateioRecibo_proc)
                         .GerarDocFiscal_proc = tcdadosProcessoIntegracao.GerarDocFiscalProc <> 0
                         If (tcdadosProcessoIntegracao.dtDocFiscalProcSpecified) Then .DtDocFiscal_Proc = tcdadosProcessoIntegracao.dtDocFiscalProc Else .SetColumnNull(IntDadosprocesso.ColumnNames.DtDocFiscal_Proc)
                         ' The document-type column is filled from TipoProcesso, whose name does
                         ' not follow the column-name pattern used by the other fields.
                         .TipoDoc_Proc = tcdadosProcessoIntegracao.TipoProcesso
                     End With

                     ' The row is added only after every column has been either assigned or nulled
                     ' inside the With block.
                     listProcPgto.Add(IntDadosprocesso)
                 End Sub))
            Next
        Catch ex As Exception
            Throw
        End Try
        Return listProcPgto
    End Function

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function RetornarListaObjetoTributoVincIntegracao() As List(Of TributoVincProcIntegracaoInfo)
        Dim listTributoVinc As New List(Of TributoVincProcIntegracaoInfo)
        Try
            ' This walks the tributes of each payment entry and then each tribute's link entries,
            ' giving one row per link. A tribute with an empty link list adds nothing, and the
            ' tribute itself still appears in RetornarListaObjetoTributoIntegracao.
            For Each tcProcPagto In _processo.tcProcessoPagamento
                tcProcPagto.Tributos.ForEach(
                (Sub(tcTributo)
                     tcTributo.TributoVincProcIntegracao.ForEach(
                    (Sub(triVinc)
                         Dim IntTributoVincprocesso As New TributoVincProcIntegracaoInfo
                         With IntTributoVincprocesso
                             ' All six link columns are copied without any Specified check, so
                             ' every link row has a value in each of them.
                             .Empresa_tvp = triVinc.Empresatvp
                             .NumTri_tvp = triVinc.NumTritvp
                             .TipoTri_tvp = triVinc.TipoTritvp
                             .ObraProc_tvp = triVinc.ObraProctvp
                             .NumProc_tvp = triVinc.NumProctvp
                             .NumParcProc_tvp = triVinc.NumParcProctvp
                         End With
                         listTributoVinc.Add(IntTributoVincprocesso)
                     End Sub))
                 End Sub))
            Next
        Catch ex As Exception
            Throw
        End Try
        Return listTributoVinc
    End Function

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function RetornarListaObjetoTributoIntegracao() As List(Of TributoIntegracaoInfo)
        Dim listTributo As New List(Of TributoIntegracaoInfo)
        Try
            For Each tcProcPagto In _processo.tcProcessoPagamento
                ' This produces one row per tribute, over the same Tributos collections walked by
                ' the link method, so the two lists are built from the same tributes.
                tcProcPagto.Tributos.ForEach(
                (Sub(tcTributo)

                     Dim IntTributoProcesso As New TributoIntegracaoInfo

                     With IntTributoProcesso
                         .Empresa_tri = tcTributo.Empresatri
                         .Num_tri = tcTributo.Numtri
                         .Tipo_tri = tcTributo.Tipotri
                         .LoteRegistros_tri = tcTributo.LoteRegistrostri
                         ' Obs_tri, the three amounts, LacreParcela_tri, Referencia_tri and
                         ' CodPes_tri are the optional tribute columns, and each follows the
                         ' Specified-or-null rule.
                         If tcTributo.ObstriSpecified Then
                             .Obs_tri = tcTributo.Obstri
                         Else
                             .SetColumnNull(IntTributoProcesso.ColumnNames.Obs_tri)
                         End If
                         .CodPgto_tri = tcTributo.CodPgtotri
                         .CodPgtoVariacao_tri = tcTributo.CodPgtoVariacaotri
                         .Status_tri = tcTributo.Statustri
                         .DataComp_tri = tcTributo.DataComptri
                         .TipoIdent_tri = tcTributo.TipoIdenttri
                         .Ident_tri = tcTributo.Identtri
                         If tcTributo.ValJurotriSpecified Then
                             .ValJuro_tri = Convert.ToDouble(tcTributo.ValJurotri)
                         Else
                             .SetColumnNull(IntTributoProcesso.ColumnNames.ValJuro_tri)
                         End If
                         If tcTributo.ValMultatriSpecified Then
                             .ValMulta_tri = Convert.ToDouble(tcTributo.ValMultatri)
                         Else
                             .SetColumnNull(IntTributoProcesso.ColumnNames.ValMulta_tri)
                         End If
                         If tcTributo.ValCorrecaotriSpecified Then
                             .ValCorrecao_tri = Convert.ToDouble(tcTributo.ValCorrecaotri)
                         Else
                             .SetColumnNull(IntTributoProcesso.ColumnNames.ValCorrecao_tri)
                         End If
                         If tcTributo.LacreParcelatriSpecified Then
                             .LacreParcela_tri = tcTributo.LacreParcelatri
                         Else
                             .SetColumnNull(IntTributoProcesso.ColumnNames.LacreParcela_tri)
                         End If
                         If tcTributo.ReferenciatriSpecified Then
                             .Referencia_tri = tcTributo.Referenciatri
                         Else
                             .SetColumnNull(IntTributoProcesso.ColumnNames.Referencia_tri)
                         End If
                         ' The due date and tax type are always copied, so they have no null path.
                         .DataVenc_tri = tcTributo.DataVenctri
                         .TipoImposto_tri = tcTributo.TipoImpostotri
                         If tcTributo.CodPestriSpecified Then
                             .CodPes_tri = tcTributo.CodPestri
                         Else
                             .SetColumnNull(IntTributoProcesso.ColumnNames.CodPes_tri)
                         End If
                     End With
                     listTributo.Add(IntTributoProcesso)
                 End Sub))
            Next
        Catch ex As Exception
            Throw
        End Try
        Return listTributo
    End Function

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function RetornarListaObjetoItemProcSiIntegracao() As List(Of ItemProcSiIntegracaoInfo)
        Dim listitensProcSI As New List(Of ItemProcSiIntegracaoInfo)
        Try
            ' Each process contributes one row per entry in its ItemProcSiIntegracao list.
            ' Processes with an empty list add no rows, so this list's length does not match the
            ' process count.
            For Each tcProcPagto In _processo.tcProcessoPagamento
                tcProcPagto.Processos.ForEach(
                (Sub(tcProc)
                     tcProc.ItemProcSiIntegracao.ForEach(
                    (Sub(itemProcSI)
                         Dim IntItemProcSI As New ItemProcSiIntegracaoInfo
                         With IntItemProcSI
                             .Empresa_itsi = itemProcSI.Empresaitsi
                             .NumProc_itsi = itemProcSI.NumProcitsi
                             .Obra_itsi = itemProcSI.Obraitsi
                             .InsumoProc_itsi = itemProcSI.InsumoProcitsi
                             .Item_itsi = itemProcSI.Itemitsi
                             .Prod_itsi = itemProcSI.Proditsi
                             .Contrato_itsi = itemProcSI.Contratoitsi
                             .Serv_itsi = itemProcSI.Servitsi
                             .InsumoPL_itsi = itemProcSI.InsumoPLitsi
                             .PLMes_itsi = itemProcSI.PLMesitsi
                             ' Quantity and price are always converted to Double. They have no
                             ' Specified check, so they are never nulled here.
                             .Qtde_itsi = Convert.ToDouble(itemProcSI.Qtdeitsi)
                             .Preco_itsi = Convert.ToDouble(itemProcSI.Precoitsi)
                         End With
                         listitensProcSI.Add(IntItemProcSI)
                     End Sub))
                 End Sub))
            Next
        Catch ex As Exception
            Throw
        End Try
        Return listitensProcSI
    End Function

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function RetornarListaObjetoItensProcIntegracao() As List(Of ItensProcIntegracaoInfo)
        Dim listItens As New List(Of ItensProcIntegracaoInfo)
        Try
            For Each tcProcPagto In _processo.tcProcessoPagamento
                ' The outer lambda parameter receives each process, and the inner one receives
                ' each entry of that process's ItensProcIntegracao list, giving one row per entry.
                tcProcPagto.Processos.ForEach(
                (Sub(tcItensParc)
                     tcItensParc.ItensProcIntegracao.ForEach(
                    (Sub(itensParc)
                         Dim IntItensProc As New ItensProcIntegracaoInfo
                         With IntItensProc
                             .Empresa_item = itensParc.Empresaitem
                             .NumProc_item = itensParc.NumProcitem
                             .ObraProc_item = itensParc.ObraProcitem
                             .CodInsProc_item = itensParc.CodInsProcitem
                             ' Quantity, unit value and subtotal are each converted on their own.
                             ' The subtotal is copied as given and is not recomputed from quantity
                             ' times unit value.
                             .QtdeProc_item = Convert.ToDouble(itensParc.QtdeProcitem)
                             .ValUnitProc_item = Convert.ToDouble(itensParc.ValUnitProcitem)
                             .SubTotal_item = Convert.ToDouble(itensParc.SubTotalitem)
                             ' Nullness here depends on the string content rather than a Specified
                             ' flag. Nothing or "" gives a null column, while a value such as " "
                             ' (a single space) is stored as it is.
                             If String.IsNullOrEmpty(itensParc.CategMovFinitem) Then
                                 .SetColumnNull(IntItensProc.ColumnNames.CategMovFin_item)
                             Else
                                 .CategMovFin_item = itensParc.CategMovFinitem
                             End If
                         End With
                         listItens.Add(IntItensProc)
                     End Sub))
                 End Sub))
            Next
        Catch ex As Exception
            Throw
        End Try
        Return listItens
    End Function

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function RetornarListaObjetoParcProcIntegracao() As List(Of ParcProcIntegracaoInfo)
        Dim listParcelas As New List(Of ParcProcIntegracaoInfo)
        Try
            For Each tcProcPagto In _processo.tcProcessoPagamento
                ' This builds one parcel row per entry in each process's ParcProcIntegracao list,
                ' in input order.
                tcProcPagto.Processos.ForEach(
               (Sub(tcProc)
                    tcProc.ParcProcIntegracao.ForEach(
                   (Sub(tcParcProc)

                        Dim IntParcProc As New ParcProcIntegracaoInfo

                        With IntParcProc
                            .Empresa_Proc = tcParcProc.Empresa_Proc
                            .Num_Proc = tcParcProc.Num_Proc
                            ' The parcel's construction-site column is filled from ObraParcProc.
                            ' Empresa_Proc and Num_Proc are read from properties that carry the
                            ' same names as the row columns.
                            .Obra_Proc = tcParcProc.ObraParcProc
                            .NumParc_Proc = tcParcProc.NumParc_Proc
                            ' Dates, value, provision flag, cheque name, additions, discounts,
                            ' notes and the tax construction site are always copied, with no null
                            ' path.
                            .DtVencParc_Proc = tcParcProc.DtVencParcProc
                            .DtPagParc_Proc = tcParcProc.DtPagParcProc
                            .ValorParc_Proc = tcParcProc.ValorParcProc
                            .ProvParc_Proc = tcParcProc.ProvParcProc
                            .ChqNome_Proc = tcParcProc.ChqNomeProc
                            .AcrescParc_Proc = tcParcProc.AcrescParcProc
                            .DescParc_Proc = tcParcProc.descParcProc
                            .ObsPag_Proc = tcParcProc.ObsPagProc
                            .ObsEntreg_Proc = tcParcProc.ObsEntregProc
                            .ObraFisc_Proc = tcParcProc.ObraFiscProc
                            ' From here on, each optional parcel field is assigned only when its
                            ' Specified flag is True and is otherwise explicitly nulled.
                            If tcParcProc.EndEntrProcSpecified Then
                                .EndEntr_Proc = tcParcProc.EndEntrProc
                            Else
                                .SetColumnNull(IntParcProc.ColumnNames.EndEntr_Proc)
                            End If
                            If tcParcProc.EndPagProcSpecified Then
                                .EndPag_Proc = tcParcProc.EndPagProc
                            Else
                                .SetColumnNull(IntParcProc.ColumnNames.EndPag_Proc)
                            End If

                            If tcParcProc.HistLancProcSpecified Then
                                .HistLanc_Proc = tcParcProc.HistLancProc
                            Else
                                .SetColumnNull(IntParcProc.ColumnNames.HistLanc_Proc)
                            End If
                            If tcParcProc.CategMovFinProcSpecified Then
                                .CategMovFin_Proc = tcParcProc.CategMovFinProc
                            Else
                                .SetColumnNull(IntParcProc.ColumnNames.CategMovFin_Proc)
                            End If

                            If tcParcProc.HistLancPagoProcSpecified Then
                                .HistLancPago_Proc = tcParcProc.HistLancPagoProc
                            Else
                                .SetColumnNull(IntParcProc.ColumnNames.HistLancPago_Proc)
                            End If

                            If tcParcProc.UsrConfDtProcSpecified Then
                                .UsrConfDt_Proc = tcParcProc.UsrConfDtProc
                            Else
                                .SetColumnNull(IntParcProc.ColumnNames.UsrConfDt_Proc)
                            End If

                            If tcParcProc.UsrConfVlProcSpecified Then
                                .UsrConfVl_Proc = tcParcProc.UsrConfVlProc
                            Else
                                .SetColumnNull(IntParcProc.ColumnNames.UsrConfVl_Proc)
                            End If

                            If tcParcProc.UsrConfQdadeProcSpecified Then
                                .UsrConfQdade_Proc = tcParcProc.UsrConfQdadeProc
                            Else
                                .SetColumnNull(IntParcProc.ColumnNames.UsrConfQdade_Proc)
                            End If

                            ' Bank, account and cheque type are always copied. Only the agreement
                            ' field just below tests for an empty string instead of a Specified
                            ' flag.
                            .Banco_Proc = tcParcProc.BancoProc
                            .Conta_Proc = tcParcProc.ContaProc
                            ' The source ConvenioProc goes to the column ConvenioConta_Proc.
                            ' Nothing or "" leaves that column null.
                            If String.IsNullOrEmpty(tcParcProc.ConvenioProc) Then .SetColumnNull(IntParcProc.ColumnNames.ConvenioConta_Proc) Else .ConvenioConta_Proc = tcParcProc.ConvenioProc
                            .TipoChq_Proc = tcParcProc.TipoChqProc
                            If tcParcProc.EspecieDocprocSpecified Then
                                .EspecieDoc_proc = tcParcProc.EspecieDocproc
                            Else
                                .SetColumnNull(IntParcProc.ColumnNames.EspecieDoc_proc)
                            End If
                            If tcParcProc.FormaPgtoprocSpecified Then
                                .FormaPgto_proc = tcParcProc.FormaPgtoproc
                            Else
                                .SetColumnNull(IntParcProc.ColumnNames.FormaPgto_proc)
                            End If
                            If tcParcProc.TipoPgtoprocSpecified Then
                                .TipoPgto_proc = tcParcProc.TipoPgtoproc
                            Else
                                .SetColumnNull(IntParcProc.ColumnNames.TipoPgto_proc)

                            End If
                            If tcParcProc.CodigoBarraprocSpecified Then
                                .CodigoBarra_proc = tcParcProc.CodigoBarraproc
                            Else
                                .SetColumnNull(IntParcProc.ColumnNames.CodigoBarra_proc)
                            End If
                            ' NovoBeneficiario is stored in CodPesNovoBeneficiario_proc when
                            ' present, and is nulled otherwise.
                            If tcParcProc.NovoBeneficiarioSpecified Then
                                .CodPesNovoBeneficiario_proc = tcParcProc.NovoBeneficiario
                            Else
                                .SetColumnNull(IntParcProc.ColumnNames.CodPesNovoBeneficiario_proc)
                            End If
                        End With

                        listParcelas.Add(IntParcProc)
                    End Sub))
                End Sub))
            Next

        Catch ex As Exception
            Throw
        End Try
        Return listParcelas
    End Function

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function RetornarListaObjetoDadosProcParamIntegracao() As List(Of DadosProcParamIntegracaoInfo)
        Dim list As New List(Of DadosProcParamIntegracaoInfo)
        Try
            For Each tcProcPagto In _processo.tcProcessoPagamento
                ' Each process holds at most one DadosProcParamIntegracao object rather than a
                ' list, so this method yields at most one row per process.
                tcProcPagto.Processos.ForEach(
                (Sub(tcproc)
                     ' Processes without parameter data are skipped entirely instead of producing
                     ' a row of nulls. This list can therefore be shorter than the process-data
                     ' list.
                     If Not tcproc.DadosProcParamIntegracao Is Nothing Then

                         Dim IntTributoProcesso As New DadosProcParamIntegracaoInfo

                         With IntTributoProcesso
                             .Empresa_ProcPar = tcproc.DadosProcParamIntegracao.EmpresaProcPar
                             .NumProc_ProcPar = tcproc.DadosProcParamIntegracao.NumProcProcPar
                             .Obra_ProcPar = tcproc.DadosProcParamIntegracao.ObraProcPar
                             ' The decimal-place counts for quantity and price, and the department
                             ' code, are always copied. Only the comment and beneficiary fields
                             ' are optional.
                             .CasaDecQtde_ProcPar = tcproc.DadosProcParamIntegracao.CasaDecQtdeProcPar
                             .CasaDecPreco_ProcPar = tcproc.DadosProcParamIntegracao.CasaDecPrecoProcPar
                             .CodDepartamento_ProcPar = tcproc.DadosProcParamIntegracao.CodDepartamentoProcPar
                             If tcproc.DadosProcParamIntegracao.ComentarioProcParSpecified Then
                                 .Comentario_ProcPar = tcproc.DadosProcParamIntegracao.ComentarioProcPar
                             Else
                                 .SetColumnNull(IntTributoProcesso.ColumnNames.Comentario_ProcPar)
                             End If
                             ' BeneficiarioProcPar feeds the column
                             ' CodPesNovoBeneficiario_ProcPar, following the Specified-or-null
                             ' rule.
                             If tcproc.DadosProcParamIntegracao.BeneficiarioProcParSpecified Then
                                 .CodPesNovoBeneficiario_ProcPar = tcproc.DadosProcParamIntegracao.BeneficiarioProcPar
                             Else
                                 .SetColumnNull(IntTributoProcesso.ColumnNames.CodPesNovoBeneficiario_ProcPar)
                             End If
                         End With

                         list.Add(IntTributoProcesso)
                     End If
                 End Sub))
            Next
        Catch ex As Exception
            Throw
        End Try
        Return list
    End Function
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function RetornarListaObjetoAcresDescProcIntegracao() As List(Of AcrescDescProcIntegracaoInfo)
        Dim list As New List(Of AcrescDescProcIntegracaoInfo)
        Try
            For Each tcProcPagto In _processo.tcProcessoPagamento
                ' Each process contributes one row per entry in its AcrescDescProcIntegracao list.
                ' Every column except the value is copied directly, with no null handling.
                tcProcPagto.Processos.ForEach(
                (Sub(tcproc)
                     tcproc.AcrescDescProcIntegracao.ForEach(
                    (Sub(tcAcresDesc)
                         Dim IntAcresDesc As New AcrescDescProcIntegracaoInfo
                         With IntAcresDesc
                             .Empresa_acd = tcAcresDesc.Empresaacd
                             .Obra_acd = tcAcresDesc.Obraacd
                             .NumProc_acd = tcAcresDesc.NumProcacd
                             .NumParc_acd = tcAcresDesc.NumParcacd
                             .Numero_acd = tcAcresDesc.Numeroacd
                             .Tipo_acd = tcAcresDesc.Tipoacd
                             .Descricao_acd = tcAcresDesc.Descricaoacd
                             ' The addition or discount amount is always converted to Double, with
                             ' no Specified check.
                             .Valor_acd = Convert.ToDouble(tcAcresDesc.Valoracd)
                             .Cap_acd = tcAcresDesc.Capacd
                             .HistLanc_acd = tcAcresDesc.HistLancacd
                         End With
                         list.Add(IntAcresDesc)
                     End Sub))
                 End Sub))
            Next
        Catch ex As Exception
            Throw
        End Try
        Return list
    End Function
    ''' <summary>
    ''' Being Shared, this method needs no instance or process object. It returns the
    ''' ProcPagamentoXSD string resource, and its Catch only rethrows any error from the resource
    ''' lookup.
    ''' </summary>
    Public Shared Function RetornarSchemaXSDProcPagamento() As String
        Try
            Return My.Resources.Repositorio.ProcPagamentoXSD
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
End Namespace
