' Reads every obra (Obras row) that has at least one matching row in the VwRecebAutoTempNovo view
' and turns each one into a ReimpressaoBoletoOffline.ObrasXML object for export. The single method
' builds a fixed SQL join, runs it through a SqlClientEntity into an ADO recordset, then walks the
' recordset forward once, copying each column into a new object that is appended to the returned
' list. Nullable columns are given an empty string, zero, False or Date.MinValue, while the other
' columns are converted directly. A NULL or out-of-range value in one of the directly converted
' columns therefore ends the whole read with an exception.
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Timers
Imports UAU.Interfaces.Infra
Imports Talledex.UAU.Comp.ClassesApi
Imports System.Net.Mail
Imports UAU.Helpers.RichFormatter.NET
Imports Newtonsoft.Json
Imports Talledex.UAU.Comp.ClassesXML

Partial Public Class GerBoletoOffLine
    Implements IDisposable

#Region "Métodos"
    ''' <summary>
    ''' Returns one ObrasXML per distinct obra referenced by the view, in whatever order the
    ''' database returns them. When the view has no matching rows the loop never runs and an empty
    ''' list is returned, not Nothing.
    ''' </summary>
    Private Function ConsultarObrasExportar() As List(Of ClassesXML.ReimpressaoBoletoOffline.ObrasXML)

        ' This first instance is never added to the list, because the loop replaces it before any
        ' use. It only keeps the variable non-null when there are no rows.
        Dim obrasXML As New ClassesXML.ReimpressaoBoletoOffline.ObrasXML
        Dim obrasXMLs As New List(Of ClassesXML.ReimpressaoBoletoOffline.ObrasXML)
        Dim sSqlCommand As New System.Text.StringBuilder

        Dim rsAux As Recordset = New RecordsetClass()
        Dim Connection = New SqlClientEntity()

        ' No recovery happens here: any failure while connecting, querying or converting a column
        ' is rethrown unchanged to the caller.
        Try
            With sSqlCommand
                ' DISTINCT is needed because the INNER JOIN repeats the Obras row once per
                ' matching view row. For example, 3 view rows for obra A01 of company 1 produce 3
                ' identical Obras rows, which collapse to one, so each obra is exported once.
                .Append("SELECT DISTINCT Obras.* ")
                .Append("FROM dbo.VwRecebAutoTempNovo ")
                .Append("INNER JOIN Obras ")
                ' The join matches on both company and obra code, so an obra code that exists in
                ' two companies is only picked up for the company the view row names.
                .Append("ON Empresa_obr = Empresa_rea ")
                .Append("AND cod_obr = ObraPrc_rea")
            End With

            ' The same SQL text is stored on the entity before it is passed again to
            ' LoadSqlRecordset on the next line.
            Connection.QuerySource() = sSqlCommand.ToString

            ' No parameters are passed (Nothing), and adCmdText makes the string run as literal
            ' SQL rather than as a table or procedure name.
            rsAux = Connection.LoadSqlRecordset(sSqlCommand.ToString, Nothing, CommandTypeEnum.adCmdText)

            Do Until rsAux.EOF

                ' A new object is created on every pass. Reusing one instance would fill the list
                ' with references to the same object, all holding the last row's values.
                obrasXML = New ClassesXML.ReimpressaoBoletoOffline.ObrasXML

                ' Columns read without an IsDBNull guard must never be NULL, because converting
                ' DBNull with CStr, CDate, CByte, CShort, CDbl or CBool throws
                ' InvalidCastException.
                obrasXML.Codigo = CStr(rsAux.Fields("Cod_obr").Value)
                obrasXML.Fisc = CStr(rsAux.Fields("Fisc_obr").Value)
                obrasXML.Descricao = CStr(rsAux.Fields("Descr_obr").Value)
                ' IIf evaluates both of its branches before choosing one, and it returns Object,
                ' which CStr then converts. This pattern maps a NULL address to an empty string.
                obrasXML.Endereco = CStr(IIf(IsDBNull(rsAux.Fields("Ender_obr").Value), String.Empty, rsAux.Fields("Ender_obr").Value))
                obrasXML.Setor = CStr(IIf(IsDBNull(rsAux.Fields("Setor_obr").Value), String.Empty, rsAux.Fields("Setor_obr").Value))
                obrasXML.Cidade = CStr(IIf(IsDBNull(rsAux.Fields("Cid_obr").Value), String.Empty, rsAux.Fields("Cid_obr").Value))
                obrasXML.Uf = CStr(IIf(IsDBNull(rsAux.Fields("Uf_obr").Value), String.Empty, rsAux.Fields("Uf_obr").Value))
                obrasXML.Cep = CStr(rsAux.Fields("Cep_obr").Value)
                ' CDate here has no null guard, so both the start and end dates must be present on
                ' every exported obra.
                obrasXML.DataInicio = CDate(rsAux.Fields("Dtini_obr").Value)
                obrasXML.DataFim = CDate(rsAux.Fields("Dtfim_obr").Value)
                ' CByte accepts only 0 to 255. A stored Status_obr of 300, for example, raises
                ' OverflowException and aborts the export.
                obrasXML.Status = CByte(rsAux.Fields("Status_obr").Value)
                obrasXML.Fone = CStr(IIf(IsDBNull(rsAux.Fields("Fone_obr").Value), String.Empty, rsAux.Fields("Fone_obr").Value))
                obrasXML.Fax = CStr(IIf(IsDBNull(rsAux.Fields("Fax_obr").Value), String.Empty, rsAux.Fields("Fax_obr").Value))
                obrasXML.CodigoGrupo = CStr(IIf(IsDBNull(rsAux.Fields("CodGrupo_obr").Value), String.Empty, rsAux.Fields("CodGrupo_obr").Value))
                obrasXML.TipoObra = CByte(rsAux.Fields("TipoObra_obr").Value)
                obrasXML.FiscRec = CStr(rsAux.Fields("FiscRec_obr").Value)
                obrasXML.EnderecoEntr = CStr(IIf(IsDBNull(rsAux.Fields("EnderEntr_obr").Value), String.Empty, rsAux.Fields("EnderEntr_obr").Value))
                obrasXML.SetorEntr = CStr(IIf(IsDBNull(rsAux.Fields("SetorEntr_obr").Value), String.Empty, rsAux.Fields("SetorEntr_obr").Value))
                obrasXML.CidadeEntr = CStr(IIf(IsDBNull(rsAux.Fields("CidEntr_obr").Value), String.Empty, rsAux.Fields("CidEntr_obr").Value))
                obrasXML.UfEntr = CStr(IIf(IsDBNull(rsAux.Fields("UfEntr_obr").Value), String.Empty, rsAux.Fields("UfEntr_obr").Value))
                obrasXML.CepEntr = CStr(rsAux.Fields("CepEntr_obr").Value)
                ' Passing Nothing to CByte yields 0, so a NULL TipoOC_obr is indistinguishable
                ' from a stored 0 in the exported object.
                obrasXML.TipoOC = CByte(IIf(IsDBNull(rsAux.Fields("TipoOC_obr").Value), Nothing, rsAux.Fields("TipoOC_obr").Value))
                ' A NULL company code becomes 0 here, the same value a NULL yields in the other
                ' numeric fields that use this pattern.
                obrasXML.EmpPaga = CInt(IIf(IsDBNull(rsAux.Fields("EmpPaga_obr").Value), 0, rsAux.Fields("EmpPaga_obr").Value))
                obrasXML.EmpFatura = CInt(IIf(IsDBNull(rsAux.Fields("EmpFatura_obr").Value), 0, rsAux.Fields("EmpFatura_obr").Value))
                obrasXML.CodigoObrNet = CStr(IIf(IsDBNull(rsAux.Fields("CodObrNet_obr").Value), String.Empty, rsAux.Fields("CodObrNet_obr").Value))
                obrasXML.CodigoCentroCustoNet = CStr(IIf(IsDBNull(rsAux.Fields("CodCentroCustoNet_obr").Value), String.Empty, rsAux.Fields("CodCentroCustoNet_obr").Value))
                obrasXML.CodigoEnderecoEntregaNet = CStr(IIf(IsDBNull(rsAux.Fields("CodEnderEntregaNet_obr").Value), String.Empty, rsAux.Fields("CodEnderEntregaNet_obr").Value))
                obrasXML.CodigoRegiaoNet = CStr(IIf(IsDBNull(rsAux.Fields("CodRegiaoNet_obr").Value), String.Empty, rsAux.Fields("CodRegiaoNet_obr").Value))
                ' CDate(Nothing) yields Date.MinValue (01/01/0001 00:00), so a NULL creation date
                ' is exported as that minimum date rather than as an empty value.
                obrasXML.DataCad = CDate(IIf(IsDBNull(rsAux.Fields("DataCad_obr").Value), Nothing, rsAux.Fields("DataCad_obr").Value))
                obrasXML.UsrCad = CStr(IIf(IsDBNull(rsAux.Fields("UsrCad_obr").Value), String.Empty, rsAux.Fields("UsrCad_obr").Value))
                obrasXML.DataAlt = CDate(IIf(IsDBNull(rsAux.Fields("DataAlt_obr").Value), Nothing, rsAux.Fields("DataAlt_obr").Value))
                obrasXML.UsrAlt = CStr(IIf(IsDBNull(rsAux.Fields("UsrAlt_obr").Value), String.Empty, rsAux.Fields("UsrAlt_obr").Value))
                obrasXML.Anexos = CByte(IIf(IsDBNull(rsAux.Fields("Anexos_obr").Value), Nothing, rsAux.Fields("Anexos_obr").Value))
                obrasXML.CarenciaAtraso = CByte(IIf(IsDBNull(rsAux.Fields("CarenciaAtraso_obr").Value), Nothing, rsAux.Fields("CarenciaAtraso_obr").Value))
                ' A NULL fine or interest rate is exported as 0 through CDbl, so consumers cannot
                ' tell a missing rate from a zero rate.
                obrasXML.Multa = CDbl(IIf(IsDBNull(rsAux.Fields("Multa_obr").Value), 0, rsAux.Fields("Multa_obr").Value))
                obrasXML.Juros = CDbl(IIf(IsDBNull(rsAux.Fields("Juros_obr").Value), 0, rsAux.Fields("Juros_obr").Value))
                obrasXML.JurosContrato = CByte(rsAux.Fields("JurosContrato_obr").Value)
                obrasXML.CorrecaoAtraso = CByte(rsAux.Fields("CorrecaoAtr_obr").Value)
                obrasXML.TipoUtilFis = CByte(rsAux.Fields("TipoUtilFis_Obr").Value)
                obrasXML.TipoUtilFin = CByte(rsAux.Fields("TipoUtilFin_Obr").Value)
                obrasXML.FoneEntr = CStr(IIf(IsDBNull(rsAux.Fields("FoneEntr_obr").Value), String.Empty, rsAux.Fields("FoneEntr_obr").Value))
                obrasXML.FaxEntr = CStr(IIf(IsDBNull(rsAux.Fields("FaxEntr_obr").Value), String.Empty, rsAux.Fields("FaxEntr_obr").Value))
                obrasXML.MesReplanejar = CDate(IIf(IsDBNull(rsAux.Fields("MesReplanejar_obr").Value), Nothing, rsAux.Fields("MesReplanejar_obr").Value))
                obrasXML.ContaPlc = CStr(IIf(IsDBNull(rsAux.Fields("ContaPlc_obr").Value), String.Empty, rsAux.Fields("ContaPlc_obr").Value))
                obrasXML.ContaBanco = CStr(IIf(IsDBNull(rsAux.Fields("ContaBanco_obr").Value), String.Empty, rsAux.Fields("ContaBanco_obr").Value))
                ' CShort limits bank numbers to -32768 to 32767. Larger stored values throw
                ' OverflowException, and NULL becomes 0.
                obrasXML.NumeroBanco = CShort(IIf(IsDBNull(rsAux.Fields("NumeroBanco_obr").Value), 0, rsAux.Fields("NumeroBanco_obr").Value))
                obrasXML.Carteira = CStr(IIf(IsDBNull(rsAux.Fields("Carteira_obr").Value), String.Empty, rsAux.Fields("Carteira_obr").Value))
                obrasXML.LotacaoFolha = CStr(IIf(IsDBNull(rsAux.Fields("LotacaoFolha_obr").Value), String.Empty, rsAux.Fields("LotacaoFolha_obr").Value))
                obrasXML.CEI = CStr(IIf(IsDBNull(rsAux.Fields("CEI_obr").Value), String.Empty, rsAux.Fields("CEI_obr").Value))
                obrasXML.NumeroCid = CInt(IIf(IsDBNull(rsAux.Fields("NumCid_obr").Value), 0, rsAux.Fields("NumCid_obr").Value))
                obrasXML.NumeroCidEntr = CInt(IIf(IsDBNull(rsAux.Fields("NumCidEntr_obr").Value), 0, rsAux.Fields("NumCidEntr_obr").Value))
                obrasXML.PorcTolEntrega = CDbl(IIf(IsDBNull(rsAux.Fields("PorcTolEntrega_obr").Value), 0, rsAux.Fields("PorcTolEntrega_obr").Value))
                obrasXML.ContaBancoPg = CStr(IIf(IsDBNull(rsAux.Fields("ContaBancoPg_obr").Value), String.Empty, rsAux.Fields("ContaBancoPg_obr").Value))
                obrasXML.NumeroBancoPg = CShort(IIf(IsDBNull(rsAux.Fields("NumeroBancoPg_obr").Value), 0, rsAux.Fields("NumeroBancoPg_obr").Value))
                obrasXML.Empresa = CShort(rsAux.Fields("Empresa_obr").Value)
                obrasXML.NumeroBancoAdm = CShort(IIf(IsDBNull(rsAux.Fields("NumeroBancoAdm_obr").Value), 0, rsAux.Fields("NumeroBancoAdm_obr").Value))
                obrasXML.ContaBancoAdm = CStr(IIf(IsDBNull(rsAux.Fields("ContaBancoAdm_obr").Value), String.Empty, rsAux.Fields("ContaBancoAdm_obr").Value))
                obrasXML.CarteiraAdm = CStr(IIf(IsDBNull(rsAux.Fields("CarteiraAdm_obr").Value), String.Empty, rsAux.Fields("CarteiraAdm_obr").Value))
                obrasXML.ValidaFeriado = CByte(rsAux.Fields("ValidaFeriado_Obr").Value)
                obrasXML.NumSet = CShort(IIf(IsDBNull(rsAux.Fields("NumSet_obr").Value), 0, rsAux.Fields("NumSet_obr").Value))
                obrasXML.NumContEmpree = CStr(IIf(IsDBNull(rsAux.Fields("NumContEmpree_obr").Value), String.Empty, rsAux.Fields("NumContEmpree_obr").Value))
                obrasXML.NumEmpree = CStr(IIf(IsDBNull(rsAux.Fields("NumEmpree_obr").Value), String.Empty, rsAux.Fields("NumEmpree_obr").Value))
                obrasXML.ReajusteAnual = CByte(rsAux.Fields("ReajusteAnual_obr").Value)
                obrasXML.DataLancamento = CDate(IIf(IsDBNull(rsAux.Fields("DataLancamento_obr").Value), Nothing, rsAux.Fields("DataLancamento_obr").Value))
                obrasXML.NumeroCreci = CInt(IIf(IsDBNull(rsAux.Fields("NumCreci_obr").Value), 0, rsAux.Fields("NumCreci_obr").Value))
                obrasXML.TipoCreci = CStr(IIf(IsDBNull(rsAux.Fields("TipoCreci_obr").Value), String.Empty, rsAux.Fields("TipoCreci_obr").Value))
                obrasXML.FimAnuncio = CStr(IIf(IsDBNull(rsAux.Fields("FimAnuncio_obr").Value), String.Empty, rsAux.Fields("FimAnuncio_obr").Value))
                ' CBool maps any non-zero numeric value to True and 0 to False. This column has no
                ' null guard, so it must be filled.
                obrasXML.DiaUtil = CBool(rsAux.Fields("DiaUtil_Obr").Value)
                obrasXML.EmpresaIntermediadora = CShort(IIf(IsDBNull(rsAux.Fields("EmpresaIntermediadora_Obr").Value), 0, rsAux.Fields("EmpresaIntermediadora_Obr").Value))
                obrasXML.EmpSet = CShort(IIf(IsDBNull(rsAux.Fields("EmpSet_obr").Value), 0, rsAux.Fields("EmpSet_obr").Value))
                obrasXML.CustoDesembolso = CBool(rsAux.Fields("CustoDesembolso_Obr").Value)
                obrasXML.DDDFone = CStr(IIf(IsDBNull(rsAux.Fields("DDDFone_Obr").Value), String.Empty, rsAux.Fields("DDDFone_Obr").Value))
                obrasXML.DDDFoneEntr = CStr(IIf(IsDBNull(rsAux.Fields("DDDFoneEntr_Obr").Value), String.Empty, rsAux.Fields("DDDFoneEntr_Obr").Value))
                obrasXML.DDDFax = CStr(IIf(IsDBNull(rsAux.Fields("DDDFax_Obr").Value), String.Empty, rsAux.Fields("DDDFax_Obr").Value))
                obrasXML.DDDFaxEnt = CStr(IIf(IsDBNull(rsAux.Fields("DDDFaxEnt_Obr").Value), String.Empty, rsAux.Fields("DDDFaxEnt_Obr").Value))
                obrasXML.BoletoDetalhado = CBool(rsAux.Fields("BoletoDetalhado_obr").Value)
                obrasXML.PorcTaxaAdm = CDbl(IIf(IsDBNull(rsAux.Fields("PorcTxAdm_Obr").Value), 0, rsAux.Fields("PorcTxAdm_Obr").Value))
                obrasXML.FecharMesAutomatico = CBool(rsAux.Fields("FecharMesAutomatico_obr").Value)
                ' CBool(Nothing) yields False, so a NULL TipoCaucaoTxAdm_Obr reads the same as an
                ' explicit False.
                obrasXML.TipoCaucaoTaxaAdm = CBool(IIf(IsDBNull(rsAux.Fields("TipoCaucaoTxAdm_Obr").Value), Nothing, rsAux.Fields("TipoCaucaoTxAdm_Obr").Value))
                ' Both administration-fee amounts are read without a null guard and must hold a
                ' number on every exported row.
                obrasXML.CaucaoTaxaAdm = CDbl(rsAux.Fields("CaucaoTxAdm_Obr").Value)
                obrasXML.ImpostosTaxaAdm = CDbl(rsAux.Fields("ImpostosTxAdm_Obr").Value)
                obrasXML.NumeroPcbObra = CInt(IIf(IsDBNull(rsAux.Fields("NumPcbObra_obr").Value), 0, rsAux.Fields("NumPcbObra_obr").Value))
                obrasXML.NumeroPcbAdm = CInt(IIf(IsDBNull(rsAux.Fields("NumPcbAdm_obr").Value), 0, rsAux.Fields("NumPcbAdm_obr").Value))
                obrasXML.NumeroPcbAvulso = CInt(IIf(IsDBNull(rsAux.Fields("NumPcbAvulso_obr").Value), 0, rsAux.Fields("NumPcbAvulso_obr").Value))
                obrasXML.AtInat = CBool(rsAux.Fields("AtInat_obr").Value)
                obrasXML.TipoTaxaAdm = CBool(IIf(IsDBNull(rsAux.Fields("TipoTxAdm_Obr").Value), Nothing, rsAux.Fields("TipoTxAdm_Obr").Value))
                obrasXML.ApropriarCustoDataPagamento = CBool(rsAux.Fields("ApropriarCustoDtPgto_Obr").Value)
                obrasXML.ProcessoPago = CBool(rsAux.Fields("ProcessoPago_Obr").Value)
                obrasXML.NumeroBancoBI = CShort(IIf(IsDBNull(rsAux.Fields("NumeroBancoBI_obr").Value), 0, rsAux.Fields("NumeroBancoBI_obr").Value))
                obrasXML.ContaBI = CStr(IIf(IsDBNull(rsAux.Fields("ContaBi_obr").Value), String.Empty, rsAux.Fields("ContaBi_obr").Value))
                obrasXML.PorcTotalPrecoUnit = CDbl(IIf(IsDBNull(rsAux.Fields("PorcTotPrecoUnit_Obr").Value), 0, rsAux.Fields("PorcTotPrecoUnit_Obr").Value))
                obrasXML.ApontSiAplic = CBool(rsAux.Fields("ApontSiAplic_obr").Value)
                obrasXML.ControlaEstornoPL = CBool(rsAux.Fields("ControlaEstornoPL_obr").Value)
                ' FiscFolha_obr is converted with no null guard, unlike most of the text columns
                ' around it.
                obrasXML.FiscFolha = CStr(rsAux.Fields("FiscFolha_obr").Value)
                obrasXML.ParcCustaAdm = CBool(IIf(IsDBNull(rsAux.Fields("ParcCustaAdm_obr").Value), Nothing, rsAux.Fields("ParcCustaAdm_obr").Value))
                obrasXML.ConvenioBancoPg = CStr(IIf(IsDBNull(rsAux.Fields("ConvenioBancoPg_obr").Value), String.Empty, rsAux.Fields("ConvenioBancoPg_obr").Value))

                ' Rows are added in recordset order, so the list keeps the database's row order.
                obrasXMLs.Add(obrasXML)

                ' Advancing the cursor is what eventually makes EOF true. Without this call the
                ' loop would run forever, adding the same row again and again.
                rsAux.MoveNext()

            Loop

            ' Assigning to the function name sets the return value, which is handed back when the
            ' Try block ends normally.
            ConsultarObrasExportar = obrasXMLs

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact, so callers
            ' see where the failure actually happened.
            Throw
        End Try

    End Function
#End Region

End Class
