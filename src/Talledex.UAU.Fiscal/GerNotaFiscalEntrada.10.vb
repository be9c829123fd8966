' Turns an electronic invoice, received as an NFe.Destinatario.NFDados, into a
' DTONotaFiscalEntrada for an incoming note: header, up to three address records, one item per
' invoice item, totals and transport data. The recipient CNPJ must match a registered company,
' which becomes the bookkeeping company (EmpresaEscr_nfe). Its records, together with the tax
' settings of the `empresa` argument, supply the payment place, the ICMS contributor type, the
' CFOP inputs and the application lookups. The note-level ISSQN flag sends every item through
' either the service path (NFCalcularValoresItemServico) or the product path
' (NFCalcularValoresItemProduto), and then picks the matching totals routine. Besides filling the
' DTO, the method registers each non-empty item NCM through GerNCM.InserirNCMParaImportacao while
' it reads the items.
#Region "Imports"

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

#End Region

Partial Public Class GerNotaFiscalEntrada

#Region "Métodos Públicos"
#Region "TraduzirNFDadosParaDTONotaFiscalEntrada"
    ''' <summary>
    ''' Builds and returns the DTO without saving it. If the recipient CNPJ matches no company, the
    ''' DTO still comes back, with only Empresa_nfe and Obra_nfe filled, so callers must check the
    ''' result themselves. codigoPessoa selects the supplier whose address, UF and nation code feed
    ''' the CFOP. obra and processo matter only for an ISSQN note, where they locate the payment
    ''' process service code and are passed to PreencheNFTotalServico.
    ''' </summary>
    Public Function TraduzirNFDadosParaDTONotaFiscalEntrada(ByVal NotaFiscalInfo As NFe.Destinatario.NFDados, ByVal empresa As Short, ByVal usuario As String, ByVal codigoPessoa As Int32, ByVal obra As String, ByVal processo As Integer) As DTONotaFiscalEntrada
        ' Set to 1 when the company's IpiIsenta_emp is 0, and to 0 otherwise. It is read only at
        ' the end of each product item, where a still-null CreditaIPI_infep becomes mvarNumNatPis
        ' <> 0. When the company tax query returns no row, it keeps the Byte default of 0, so
        ' those items get CreditaIPI False.
        Dim mvarNumNatPis As Byte
        Dim result As New Comp.ResultadoExecucao
        Dim DTONF As New DTONotaFiscalEntrada
        Dim ItemNotaFiscalProduto As ItensNotaFiscalEntProdutoInfoExt
        Dim EnderecoNotaFiscalInfo As NotaFiscalEntEnderecoInfoExt
        Dim mvarNotaFiscalEntTotalProdutoInfo As New NotaFiscalEntTotalProdutoInfo
        Dim ClassGerUsuarios As New Comp.GerUsuarios
        Dim mvarGerEmpresas As New Comp.GerEmpresas
        Dim RecordsetEmpresa As New UAUADODB.Recordset
        Dim RecordsetApi As New UAUADODB.Recordset
        Dim rstServico As New UAUADODB.Recordset
        Dim rsPessoa As New Repositorio.Pessoas
        Dim mvarGerCFOP As New GerCFOP
        Dim mvarGerPessoas As New Comp.GerPessoas
        Dim mvarAplicacaoProdInsumoPesq As New AplicacaoProdInsumo
        Dim rstAplicacao As New UAUADODB.Recordset
        Dim GerAplicacao As New GerAplicacao
        Dim mvarGerNCM As New GerNCM
        Dim ItemNotaFiscalServico As ItensNotaFiscalEntInfoExt
        ' These six strings are overwritten by every service item. After the loop they therefore
        ' hold the last item's values, and those values go to PreencherTotaisServicoNFSe as the
        ' note's rates and bases. If the note has ISSQN but no items, they stay empty strings.
        Dim mvarAliqPISCofins_nfetm As String = ""
        Dim mvarAliqCSLL_nfetm As String = ""
        Dim mvarAliqISS_nfetm As String = ""
        Dim mvarBasePIS_nfetm As String = ""
        Dim mvarBaseCSLL_nfetm As String = ""
        Dim mvarAliqINSS_nfetm As String = ""
        ' Company-wide default application code, read from NumApiEntrada_efisc. A value of 0
        ' (including a DB null, which leaves it unassigned) means no default, because the item
        ' branches use it only when it is above 0.
        Dim mvarNumCodigoServico As Integer = 0

        Dim GerProcessoPagamento As New Comp.GerProcessoPagamento

        Try
            DTONF.infoNotasFiscaisEnt.Empresa_nfe = empresa
            DTONF.infoNotasFiscaisEnt.Obra_nfe = obra

            'Prepara o objeto NotaFiscalEntradaInfo

            RecordsetEmpresa = mvarGerEmpresas.BuscarDadosImpostosEmpresa(empresa)

            ' An ADO recordset has BOF and EOF both true only when it is empty, so this test reads
            ' the company's default application and IPI exemption only when the tax query returned
            ' a row.
            If Not RecordsetEmpresa.BOF Then

                If Not IsDBNull(RecordsetEmpresa.Fields.Item("NumApiEntrada_efisc").Value) Then mvarNumCodigoServico = RecordsetEmpresa.Fields.Item("NumApiEntrada_efisc").Value

                ' Example: IpiIsenta_emp = 0 gives mvarNumNatPis = 1, so product items whose
                ' application left CreditaIPI null will credit IPI. Any other value gives 0 and
                ' CreditaIPI False.
                If RecordsetEmpresa.Fields.Item("IpiIsenta_emp").Value = 0 Then
                    mvarNumNatPis = 1
                Else
                    mvarNumNatPis = 0
                End If

            End If

            Dim RSEmpresa As Repositorio.Empresas

            RSEmpresa = New Repositorio.Empresas

            ' The bookkeeping company is chosen by the invoice's recipient CNPJ, not by the
            ' `empresa` argument. Its code is reused below for the payment place, the type-2
            ' address and the application query of every item, and its UF becomes the note's
            ' UFNf_nfe.
            RSEmpresa = mvarGerEmpresas.ConsultarEmpresaPorCNPJ(NotaFiscalInfo.DestinatarioCGC_emp)

            If Not RSEmpresa.DefaultView.EOF Then
                DTONF.infoNotasFiscaisEnt.EmpresaEscr_nfe = RSEmpresa.DefaultView.Fields.Item("Codigo_emp").Value
                DTONF.infoNotasFiscaisEnt.UFNf_nfe = RSEmpresa.DefaultView.Fields.Item("UF_emp").Value
            Else
                ' Early exit when no company has the recipient CNPJ. The returned DTO has no
                ' addresses, items, totals or transport data, and no exception is raised, so the
                ' caller cannot tell this case from success by catching errors.
                Return DTONF
            End If

            DTONF.infoNotasFiscaisEnt.Usuario_nfe = usuario
            DTONF.infoNotasFiscaisEnt.Serie_nfe = NotaFiscalInfo.NotaFiscalSerie_nf
            DTONF.infoNotasFiscaisEnt.Especie_nfe = NotaFiscalInfo.NotaFiscalEspecie_nfe
            DTONF.infoNotasFiscaisEnt.NumNfAux_nfe = NotaFiscalInfo.NotaFiscalNumNfAux_nfe
            ' Starts as the invoice's product total, even for a service note. The same column is
            ' later passed to NFCalcularValorTotalNotaFiscal in both totals branches.
            DTONF.infoNotasFiscaisEnt.ValorTotNota_nfe = NotaFiscalInfo.NotaFiscalValTotProd_nfetp
            DTONF.infoNotasFiscaisEnt.Tipo_nfe = 0

            RecordsetEmpresa = mvarGerEmpresas.ConsultarEmpresaNotaFiscal(DTONF.infoNotasFiscaisEnt.EmpresaEscr_nfe)

            ' The payment place comes from the bookkeeping company's record. When that record is
            ' missing, all three payment columns are explicitly set to null rather than left
            ' unassigned.
            If Not RecordsetEmpresa.EOF Then
                DTONF.infoNotasFiscaisEnt.PracaPgto_nfe = Trim(RecordsetEmpresa.Fields.Item("Cidade").Value & "")

                ' A null or empty city code nulls only NumCid_nfe, while city name and UF are
                ' still copied. Concatenating & "" turns a DB null into an empty string before
                ' Trim, so those two never receive a null.
                If Not String.IsNullOrEmpty(RecordsetEmpresa.Fields.Item("CodigoCidade").Value) Then
                    DTONF.infoNotasFiscaisEnt.NumCid_nfe = Trim(RecordsetEmpresa.Fields.Item("CodigoCidade").Value & "")
                Else
                    DTONF.infoNotasFiscaisEnt.SetColumnNull(DTONF.infoNotasFiscaisEnt.ColumnNames.NumCid_nfe)
                End If

                DTONF.infoNotasFiscaisEnt.UfPgto_nfe = Trim(RecordsetEmpresa.Fields.Item("UF").Value & "")
            Else
                DTONF.infoNotasFiscaisEnt.SetColumnNull(DTONF.infoNotasFiscaisEnt.ColumnNames.PracaPgto_nfe)
                DTONF.infoNotasFiscaisEnt.SetColumnNull(DTONF.infoNotasFiscaisEnt.ColumnNames.NumCid_nfe)
                DTONF.infoNotasFiscaisEnt.SetColumnNull(DTONF.infoNotasFiscaisEnt.ColumnNames.UfPgto_nfe)
            End If

            ' Tipo_nfe, first set to 0 above, is decided here by the note-level ISSQN flag: 1 for
            ' a service note, 0 for a product note. The same flag later chooses the item branch
            ' and the totals branch.
            If NotaFiscalInfo.NotaFiscalPossuiISSQN Then
                DTONF.infoNotasFiscaisEnt.Tipo_nfe = 1
            Else
                DTONF.infoNotasFiscaisEnt.Tipo_nfe = 0
            End If

            ' DataCad_nfe gets today's date as a short-date string formatted by the current
            ' culture, and DataSaiEnt_nfe below gets Now.Date. The invoice's own emission date
            ' goes only to DataEmis_nfe, and only when present.
            DTONF.infoNotasFiscaisEnt.DataCad_nfe = Now.ToString("d")
            DTONF.infoNotasFiscaisEnt.CodPes_nfe = codigoPessoa
            ' The invoice's model code is converted to the internal model number by
            ' ListarModeloNFPorCodigoModelo of this class. The note is always flagged as
            ' electronic.
            DTONF.infoNotasFiscaisEnt.NumMnf_nfe = ListarModeloNFPorCodigoModelo(NotaFiscalInfo.NotaFiscalModelo_nfe)
            DTONF.infoNotasFiscaisEnt.NfEletronica_nfe = True

            DTONF.NotaFiscalAvulsa = NotaFiscalInfo.NotaFiscalAvulsa

            DTONF.VincCaixaObra = False

            DTONF.infoNotasFiscaisEnt.SPEDPisCofins_nfe = True
            ' The REINF flag depends only on the invoice species, because the model type, the 0,
            ' the True and the Entrada direction are fixed. It therefore does not change with the
            ' ISSQN flag.
            DTONF.infoNotasFiscaisEnt.EnviarSPEDReinf_nfe = MarcarParaEnviarReinf(NotaFiscalInfo.NotaFiscalEspecie_nfe, TiposModelosNotasFiscais.Estadual, 0, True, TipoNotaFiscais.Entrada)


            ' Unlike the payment place lookup, this query uses the `empresa` argument, so the ICMS
            ' contributor type follows the operating company. A null value gives 9, and no row at
            ' all leaves the column unassigned.
            RecordsetEmpresa = mvarGerEmpresas.ConsultarEmpresaNotaFiscal(empresa)

            If Not RecordsetEmpresa.BOF Then
                If Not IsDBNull(RecordsetEmpresa.Fields.Item("TipoContribuinteICMS_efisc").Value) Then
                    DTONF.infoNotasFiscaisEnt.TipoContribuinteICMS_nfe = RecordsetEmpresa.Fields.Item("TipoContribuinteICMS_efisc").Value
                Else
                    DTONF.infoNotasFiscaisEnt.TipoContribuinteICMS_nfe = 9
                End If
            End If

            DTONF.NaoRealizouApuracaoICMS = True

            If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalIESubst_nfe) Then
                DTONF.infoNotasFiscaisEnt.IESubst_nfe = NotaFiscalInfo.NotaFiscalIESubst_nfe
            End If

            ' Optional invoice fields are copied only when non-empty. A missing emission date,
            ' observation, substitute state registration or access key leaves the DTO column
            ' unassigned instead of writing an empty string.
            If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalDataEmis_nfe) Then
                DTONF.infoNotasFiscaisEnt.DataEmis_nfe = NotaFiscalInfo.NotaFiscalDataEmis_nfe
            End If

            DTONF.infoNotasFiscaisEnt.DataSaiEnt_nfe = Now.Date

            If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalObs_nfe) Then
                DTONF.infoNotasFiscaisEnt.Obs_nfe = NotaFiscalInfo.NotaFiscalObs_nfe
            End If

            If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalIESubst_nfe) Then
                DTONF.infoNotasFiscaisEnt.CodServAux_nfe = NotaFiscalInfo.NotaFiscalIESubst_nfe
            End If

            If Not String.IsNullOrEmpty(NotaFiscalInfo.FornecedorOptanteSimplesNacional_nfe) Then
                ' With the string compared against the number 3, VB converts it to a number. A
                ' supplier value of "3" gives 0, any other non-empty numeric value such as "1"
                ' gives 1, and the Else branch gives 1 when the value is missing.
                DTONF.infoNotasFiscaisEnt.OptanteSimplesNacional_nfe = IIf(NotaFiscalInfo.FornecedorOptanteSimplesNacional_nfe = 3, 0, 1)
            Else
                DTONF.infoNotasFiscaisEnt.OptanteSimplesNacional_nfe = 1
            End If

            If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalChaveNFe_nfe) Then
                DTONF.infoNotasFiscaisEnt.ChaveNFe_nfe = NotaFiscalInfo.NotaFiscalChaveNFe_nfe
            End If

            ' The REINF prize fields are always reset to the same state: value 0, null draw date
            ' and no prize payment, whatever the invoice contains.
            DTONF.infoNotasFiscaisEnt.ValorPremioREINF_nfe = 0
            DTONF.infoNotasFiscaisEnt.SetColumnNull(DTONF.infoNotasFiscaisEnt.ColumnNames.DataSorteioREINF_nfe)
            DTONF.infoNotasFiscaisEnt.PgtoPremiacaoREINF_nfe = False

            DTONF.infoNotasFiscaisEnt.Origem_nfe = 1

            DTONF.infoNotasFiscaisEnt.RatearImpostosRetidos_nfe = False

            ' Up to three address records are added, told apart by Tipo_nfee: 0 for the supplier
            ' (codigoPessoa), 1 for the `empresa` company and 2 for the bookkeeping company. Each
            ' is added only if its source row exists. Each uses a new
            ' NotaFiscalEntEnderecoInfoExt, so the records never share an instance.
            EnderecoNotaFiscalInfo = New NotaFiscalEntEnderecoInfoExt

            ' rsPessoa stays in use for the whole method. The item loop reads its UF and CodNacao
            ' again to build CFOPs, and it skips CFOP building when this query found no person.
            rsPessoa = mvarGerPessoas.ConsultarPessoasComEnderecoPorChave(codigoPessoa)

            If Not rsPessoa.DefaultView.EOF Then
                With EnderecoNotaFiscalInfo
                    .Tipo_nfee = 0
                    .UFFornecedor = rsPessoa.DefaultView.Fields.Item("UF").Value
                    ' CodIBGE is converted with ToString. DBNull.Value.ToString returns an empty
                    ' string, so a missing code becomes empty rather than failing.
                    .CodIBGE = rsPessoa.DefaultView.Fields.Item("CodIBGE").Value.ToString

                    If Not IsDBNull(rsPessoa.DefaultView.Fields.Item("NumBairro").Value) Then
                        .NumBrrLogBrr_nfee = rsPessoa.DefaultView.Fields.Item("NumBairro").Value
                    Else
                        .SetColumnNullBase(.ColumnNames.NumBrrLogBrr_nfee)
                    End If

                    If Not IsDBNull(rsPessoa.DefaultView.Fields.Item("NumLogradouro").Value) Then
                        .NumLogrLogBrr_nfee = rsPessoa.DefaultView.Fields.Item("NumLogradouro").Value
                    Else
                        .SetColumnNullBase(.ColumnNames.NumLogrLogBrr_nfee)
                    End If

                    If Not IsDBNull(rsPessoa.DefaultView.Fields.Item("NumEndereco").Value) Then
                        .NumEnd_nfee = rsPessoa.DefaultView.Fields.Item("NumEndereco").Value.ToString
                    Else
                        .SetColumnNullBase(.ColumnNames.NumEnd_nfee)
                    End If

                    ' AndAlso short-circuits, so the DBNull test runs first and
                    ' String.IsNullOrEmpty is never reached with a DBNull value. A null or empty
                    ' complement nulls Compl_nfee.
                    If Not IsDBNull(rsPessoa.DefaultView.Fields.Item("Complemento").Value) AndAlso Not String.IsNullOrEmpty(rsPessoa.DefaultView.Fields.Item("Complemento").Value) Then
                        ' A complement longer than 60 characters is cut with Substring(0, 59),
                        ' which keeps 59 characters. For example, a 75-character value keeps its
                        ' first 59, while a value of exactly 60 is stored whole.
                        If Len(rsPessoa.DefaultView.Fields.Item("Complemento").Value.ToString) > 60 Then
                            .Compl_nfee = rsPessoa.DefaultView.Fields.Item("Complemento").Value.ToString.Substring(0, 59)
                        Else
                            .Compl_nfee = rsPessoa.DefaultView.Fields.Item("Complemento").Value.ToString
                        End If
                    Else
                        .SetColumnNullBase(.ColumnNames.Compl_nfee)
                    End If

                    If Not IsDBNull(rsPessoa.DefaultView.Fields.Item("TipoPes").Value) Then
                        .TipoPes_Nfee = rsPessoa.DefaultView.Fields.Item("TipoPes").Value
                    Else
                        .SetColumnNullBase(.ColumnNames.TipoPes_Nfee)
                    End If

                    If Not IsDBNull(rsPessoa.DefaultView.Fields.Item("CNPJ").Value) Then
                        .CNPJ_Nfee = rsPessoa.DefaultView.Fields.Item("CNPJ").Value
                    Else
                        .SetColumnNullBase(.ColumnNames.CNPJ_Nfee)
                    End If

                    If Not IsDBNull(rsPessoa.DefaultView.Fields.Item("InscEstadual").Value) Then
                        .InscrEst_Nfee = rsPessoa.DefaultView.Fields.Item("InscEstadual").Value.ToString
                    Else
                        .SetColumnNullBase(.ColumnNames.InscrEst_Nfee)
                    End If

                    If Not IsDBNull(rsPessoa.DefaultView.Fields.Item("InscMunicipal").Value) Then
                        .InscrMunic_Nfee = rsPessoa.DefaultView.Fields.Item("InscMunicipal").Value.ToString
                    Else
                        .SetColumnNullBase(.ColumnNames.InscrMunic_Nfee)
                    End If

                    DTONF.AddEnderecosNF(EnderecoNotaFiscalInfo)
                End With
            End If

            EnderecoNotaFiscalInfo = New NotaFiscalEntEnderecoInfoExt

            ' RecordsetApi is used for two companies in turn: first `empresa`, for the type-1
            ' address, then the bookkeeping company, for the type-2 address. Only the second
            ' result survives, and that is the one the item loop reads for the company side of the
            ' CFOP.
            RecordsetApi = mvarGerEmpresas.ConsultarEmpresaNotaFiscal(empresa)

            If Not RecordsetApi.EOF Then

                With EnderecoNotaFiscalInfo

                    .Tipo_nfee = 1

                    ' Concatenating & "" turns a DB null into an empty string, so UF and CodIBGE
                    ' are never null on the company addresses, unlike the columns that are
                    ' null-checked and nulled below.
                    .UFFornecedor = RecordsetApi.Fields.Item("UF").Value & ""
                    .CodIBGE = RecordsetApi.Fields.Item("CodIBGE").Value & ""

                    If Not IsDBNull(RecordsetApi.Fields.Item("NumBairro").Value) Then
                        .NumBrrLogBrr_nfee = RecordsetApi.Fields.Item("NumBairro").Value
                    Else
                        .SetColumnNullBase(.ColumnNames.NumBrrLogBrr_nfee)
                    End If

                    If Not IsDBNull(RecordsetApi.Fields.Item("NumLogradouro").Value) Then
                        .NumLogrLogBrr_nfee = RecordsetApi.Fields.Item("NumLogradouro").Value
                    Else
                        .SetColumnNullBase(.ColumnNames.NumLogrLogBrr_nfee)
                    End If

                    If Not IsDBNull(RecordsetApi.Fields.Item("NumEndereco").Value) Then
                        .NumEnd_nfee = RecordsetApi.Fields.Item("NumEndereco").Value
                    Else
                        .SetColumnNullBase(.ColumnNames.NumEnd_nfee)
                    End If

                    If Not IsDBNull(RecordsetApi.Fields.Item("Complemento").Value) AndAlso Not String.IsNullOrEmpty(RecordsetApi.Fields.Item("Complemento").Value) Then
                        If Len(RecordsetApi.Fields.Item("Complemento").Value) > 60 Then
                            .Compl_nfee = RecordsetApi.Fields.Item("Complemento").Value.ToString.Substring(0, 59)
                        Else
                            .Compl_nfee = RecordsetApi.Fields.Item("Complemento").Value
                        End If
                    Else
                        .SetColumnNullBase(.ColumnNames.Compl_nfee)
                    End If

                    .TipoPes_Nfee = RecordsetApi.Fields.Item("TipoPes").Value

                    If Not IsDBNull(RecordsetApi.Fields.Item("CNPJ").Value) Then
                        .CNPJ_Nfee = RecordsetApi.Fields.Item("CNPJ").Value
                    Else
                        .SetColumnNullBase(.ColumnNames.CNPJ_Nfee)
                    End If

                    If Not IsDBNull(RecordsetApi.Fields.Item("InscEstadual").Value) Then
                        .InscrEst_Nfee = RecordsetApi.Fields.Item("InscEstadual").Value
                    Else
                        .SetColumnNullBase(.ColumnNames.InscrEst_Nfee)
                    End If

                    If Not IsDBNull(RecordsetApi.Fields.Item("InscMunicipal").Value) Then
                        .InscrMunic_Nfee = RecordsetApi.Fields.Item("InscMunicipal").Value
                    Else
                        .SetColumnNullBase(.ColumnNames.InscrMunic_Nfee)
                    End If

                    DTONF.AddEnderecosNF(EnderecoNotaFiscalInfo)

                End With

            End If

            EnderecoNotaFiscalInfo = New NotaFiscalEntEnderecoInfoExt

            ' This is the same query as the payment place lookup, now kept in RecordsetApi. When
            ' EmpresaEscr_nfe equals `empresa`, the type-1 and type-2 addresses carry identical
            ' data.
            RecordsetApi = mvarGerEmpresas.ConsultarEmpresaNotaFiscal(DTONF.infoNotasFiscaisEnt.EmpresaEscr_nfe)

            If Not RecordsetApi.EOF Then

                With EnderecoNotaFiscalInfo

                    .Tipo_nfee = 2

                    .UFFornecedor = RecordsetApi.Fields.Item("UF").Value & ""
                    .CodIBGE = RecordsetApi.Fields.Item("CodIBGE").Value & ""

                    If Not IsDBNull(RecordsetApi.Fields.Item("NumBairro").Value) Then
                        .NumBrrLogBrr_nfee = RecordsetApi.Fields.Item("NumBairro").Value
                    Else
                        .SetColumnNullBase(.ColumnNames.NumBrrLogBrr_nfee)
                    End If

                    If Not IsDBNull(RecordsetApi.Fields.Item("NumLogradouro").Value) Then
                        .NumLogrLogBrr_nfee = RecordsetApi.Fields.Item("NumLogradouro").Value
                    Else
                        .SetColumnNullBase(.ColumnNames.NumLogrLogBrr_nfee)
                    End If

                    If Not IsDBNull(RecordsetApi.Fields.Item("NumEndereco").Value) Then
                        .NumEnd_nfee = RecordsetApi.Fields.Item("NumEndereco").Value
                    Else
                        .SetColumnNullBase(.ColumnNames.NumEnd_nfee)
                    End If

                    If Not IsDBNull(RecordsetApi.Fields.Item("Complemento").Value) AndAlso Not String.IsNullOrEmpty(RecordsetApi.Fields.Item("Complemento").Value) Then
                        If Len(RecordsetApi.Fields.Item("Complemento").Value) > 60 Then
                            .Compl_nfee = RecordsetApi.Fields.Item("Complemento").Value.ToString.Substring(0, 59)
                        Else
                            .Compl_nfee = RecordsetApi.Fields.Item("Complemento").Value
                        End If
                    Else
                        .SetColumnNullBase(.ColumnNames.Compl_nfee)
                    End If

                    .TipoPes_Nfee = RecordsetApi.Fields.Item("TipoPes").Value

                    If Not IsDBNull(RecordsetApi.Fields.Item("CNPJ").Value) Then
                        .CNPJ_Nfee = RecordsetApi.Fields.Item("CNPJ").Value
                    Else
                        .SetColumnNullBase(.ColumnNames.CNPJ_Nfee)
                    End If

                    If Not IsDBNull(RecordsetApi.Fields.Item("InscEstadual").Value) Then
                        .InscrEst_Nfee = RecordsetApi.Fields.Item("InscEstadual").Value
                    Else
                        .SetColumnNullBase(.ColumnNames.InscrEst_Nfee)
                    End If

                    If Not IsDBNull(RecordsetApi.Fields.Item("InscMunicipal").Value) Then
                        .InscrMunic_Nfee = RecordsetApi.Fields.Item("InscMunicipal").Value
                    Else
                        .SetColumnNullBase(.ColumnNames.InscrMunic_Nfee)
                    End If

                    DTONF.AddEnderecosNF(EnderecoNotaFiscalInfo)

                End With

            End If

            Dim aliqICMS_Produtos As Double = 0

            Dim baseICMS_Produtos As Double = 0

            Dim cont As Integer

            ' cont runs from 0 to NotaFiscalItemCount - 1. A count of 0 skips the loop, and the
            ' totals below are still computed. Each item takes the service or product branch by
            ' the note-level NotaFiscalPossuiISSQN flag, so one DTO never mixes service and
            ' product items.
            For cont = 0 To NotaFiscalInfo.NotaFiscalItemCount - 1

                If NotaFiscalInfo.NotaFiscalPossuiISSQN Then

                    ItemNotaFiscalServico = New ItensNotaFiscalEntInfoExt

                    With ItemNotaFiscalServico

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalNum_infep) Then
                            .Num_infe = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalNum_infep
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalNCM_infep) Then
                            ' Only a non-empty NCM is registered through InserirNCMParaImportacao,
                            ' but BuscarItemNFePorNCM below runs for every item, empty NCM
                            ' included. The service item itself never stores the NCM.
                            mvarGerNCM.InserirNCMParaImportacao(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalNCM_infep)
                        End If

                        ' The catalogue row found by NCM supplies the service code (trimmed), the
                        ' description and the application code. With no row, all three are left
                        ' for the fallbacks that follow.
                        rstServico = BuscarItemNFePorNCM(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalNCM_infep)

                        If Not rstServico.EOF Then
                            .NumServ_infe = Trim(rstServico.Fields.Item("Cod_ins").Value) & ""
                            .DescrServ_infe = rstServico.Fields.Item("Descr_ins").Value & ""

                            If Not IsDBNull(rstServico.Fields.Item("CodAplicacao").Value) Then
                                .NumApi_infe = rstServico.Fields.Item("CodAplicacao").Value
                            End If
                        End If

                        ' Precedence for the application code: first the catalogue's CodAplicacao,
                        ' then the company default mvarNumCodigoServico if it is above 0. If
                        ' neither applies, the column stays null and the application block below
                        ' is skipped.
                        If .IsColumnNullBase(.ColumnNames.NumApi_infe) AndAlso mvarNumCodigoServico > 0 Then
                            .NumApi_infe = mvarNumCodigoServico
                        End If

                        ' The supplier's own code and description are used only when the catalogue
                        ' left them empty. For example, an NCM with no catalogue row leads to
                        ' ItemNotaFiscalNumProd_infep as the service code.
                        If .NumServ_infe = "" AndAlso Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalNumProd_infep) Then
                            .NumServ_infe = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalNumProd_infep
                        End If

                        If .DescrServ_infe = "" AndAlso Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalDescrProd_infep) Then
                            .DescrServ_infe = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalDescrProd_infep
                        End If

                        If Not .IsColumnNullBase(.ColumnNames.NumApi_infe) Then

                            ' The application is read for the bookkeeping company. The same
                            ' application code can therefore yield different tax settings
                            ' depending on which company the recipient CNPJ matched.
                            rstAplicacao = mvarAplicacaoProdInsumoPesq.ExecuteSql(GerAplicacao.MontaConsultaAplicacaProdIns(.NumApi_infe, DTONF.infoNotasFiscaisEnt.EmpresaEscr_nfe))

                            If Not rstAplicacao.BOF Then

                                .Descr_api = rstAplicacao.Fields.Item("Descr_api").Value & ""

                                ' An empty CFOP suffix nulls the CFOP. Otherwise the CFOP is built
                                ' from the suffix, the entrance direction, the supplier's UF
                                ' against the bookkeeping company's UF, and both nation codes, but
                                ' only when the supplier row exists. NaturezaCredito_infe is
                                ' filled only when the suffix is non-empty.
                                If (rstAplicacao.Fields.Item("SufixoCFOP_api").Value & "") = "" Then
                                    .SetColumnNullBase(.ColumnNames.CFOP_infe)
                                Else

                                    If Not rsPessoa.DefaultView.EOF Then
                                        .CFOP_infe = mvarGerCFOP.MontaCFOPNotaFiscal(rstAplicacao.Fields.Item("SufixoCFOP_api").Value & "",
                                                                                     GerCFOP.EnumTipoCFOP.Entrada,
                                                                                     rsPessoa.DefaultView.Fields.Item("UF").Value,
                                                                                     RecordsetApi.Fields.Item("UF").Value,
                                                                                     rsPessoa.DefaultView.Fields.Item("CodNacao").Value,
                                                                                     RecordsetApi.Fields.Item("CodNacao").Value)
                                    End If
                                    .NaturezaCredito_infe = rstAplicacao.Fields.Item("NaturezaCredito_api").Value & ""
                                End If

                                ' Numeric tax situation ids are null-checked and explicitly
                                ' nulled. Their codes and descriptions use & "", so a DB null
                                ' becomes an empty string there.
                                If Not IsDBNull(rstAplicacao.Fields.Item("NumSTPIS").Value) Then
                                    .NumSTPis_infe = rstAplicacao.Fields.Item("NumSTPIS").Value
                                Else
                                    .SetColumnNullBase(.ColumnNames.NumSTPis_infe)
                                End If

                                .STPis_infe = rstAplicacao.Fields.Item("CodPIS").Value & ""
                                .DescricaoPis_st = rstAplicacao.Fields.Item("Descr_STPIS").Value & ""

                                If Not IsDBNull(rstAplicacao.Fields.Item("NumSTCofins").Value) Then
                                    .NumSTCofins_infe = rstAplicacao.Fields.Item("NumSTCofins").Value
                                Else
                                    .SetColumnNullBase(.ColumnNames.NumSTCofins_infe)
                                End If

                                .STCofins_infe = rstAplicacao.Fields.Item("CodCofins").Value & ""
                                .DescricaoCofins_st = rstAplicacao.Fields.Item("Descr_STCofins").Value & ""
                                .Tipo_infe = rstAplicacao.Fields.Item("TipoCredito_api").Value & ""


                            End If

                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalUnid_infep) Then
                            ' Units are cut to at most 5 characters. PadRight(5) makes sure
                            ' Substring(0, 5) never throws on a short value, and Trim then removes
                            ' the padding: "UNIDADE" becomes "UNIDA", while "KG" stays "KG".
                            .Unid_infe = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalUnid_infep.PadRight(5, " "c).Substring(0, 5).Trim
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalQtde_infepCom) Then
                            ' Quantity and unit value come from the commercial (Com) fields, and
                            ' Valor_Infe from the gross item total. Each is copied only when
                            ' present, so a missing value leaves its column unassigned for
                            ' NFCalcularValoresItemServico.
                            .Qtde_infe = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalQtde_infepCom
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValUnit_infepCom) Then
                            .ValUnit_infe = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValUnit_infepCom
                        End If


                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValTotProd_infepBruto) Then
                            .Valor_Infe = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValTotProd_infepBruto
                        End If

                        .CalcImposto_infe = 1

                        ' PIS and COFINS credit bases, rates and values are copied exactly as the
                        ' invoice states them. The service item receives no application rates
                        ' here, unlike the product item.
                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValBasePisCredito_infep) Then
                            .ValBasePisCredito_infe = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValBasePisCredito_infep
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalPorcPisCredito_infep) Then
                            .PorcPisCredito_infe = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalPorcPisCredito_infep
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValPisCredito_infep) Then
                            .ValPisCredito_infe = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValPisCredito_infep
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValBaseCofinsCredito_infep) Then
                            .ValBaseCofinsCredito_infe = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValBaseCofinsCredito_infep
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalPorcCofinsCredito_infep) Then
                            .PorcCofinsCredito_infe = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalPorcCofinsCredito_infep
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValCofinsCredito_infep) Then
                            .ValCofinsCredito_infe = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValCofinsCredito_infep
                        End If

                        ' These assignments run without an emptiness check, so each item replaces
                        ' the previous item's values even with empty ones. The CSLL-named
                        ' variables take the item's COFINS credit rate and base, and
                        ' mvarAliqINSS_nfetm takes its retained ISS value, as they are later
                        ' passed on.
                        mvarAliqPISCofins_nfetm = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalPorcPisCredito_infep
                        mvarAliqCSLL_nfetm = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalPorcCofinsCredito_infep

                        mvarAliqISS_nfetm = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalPorcISSQN_infep

                        mvarBasePIS_nfetm = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValBasePisCredito_infep
                        mvarBaseCSLL_nfetm = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValBaseCofinsCredito_infep

                        mvarAliqINSS_nfetm = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValISSRetISSQN_infep


                    End With

                    ' The item is computed before it is added, so the DTO stores the calculated
                    ' values. Changing the order would add an item without those values.
                    NFCalcularValoresItemServico(ItemNotaFiscalServico)

                    DTONF.AddItensServico(ItemNotaFiscalServico)

                Else
                    ItemNotaFiscalProduto = New ItensNotaFiscalEntProdutoInfoExt

                    With ItemNotaFiscalProduto

                        ' Every freight, insurance, accessory expense, ICMS and IPI breakdown
                        ' column and total starts at 0. No such numeric column is left unassigned
                        ' when the invoice values and NFCalcularValoresItemProduto fill the item.
                        .PorcCreditoSimplesNacional_infep = 0
                        .ValCreditoSimplesNacional_infep = 0

                        .ValBaseICMSFrete_infep = 0
                        .ValICMSFrete_infep = 0
                        .ValOutrasFrete_infep = 0
                        .ValIsentaFrete_infep = 0
                        .ValBaseICMSSeguro_infep = 0
                        .ValICMSSeguro_infep = 0
                        .ValOutrasSeguro_infep = 0
                        .ValIsentaSeguro_infep = 0
                        .ValBaseICMSDespAcess_infep = 0
                        .ValICMSDespAcess_infep = 0
                        .ValOutrasDespAcess_infep = 0
                        .ValIsentaDespAcess_infep = 0
                        .ValTotBaseICMS_infep = 0
                        .ValTotICMS_infep = 0
                        .ValBaseIPIFrete_infep = 0
                        .ValIPIFrete_infep = 0
                        .ValOutrasIPIFrete_infep = 0
                        .ValIsentaIPIFrete_infep = 0
                        .ValBaseIPISeguro_infep = 0
                        .ValIPISeguro_infep = 0
                        .ValOutrasIPISeguro_infep = 0
                        .ValIsentaIPISeguro_infep = 0
                        .ValBaseIPIDespAcess_infep = 0
                        .ValIPIDespAcess_infep = 0
                        .ValOutrasIPIDespAcess_infep = 0
                        .ValIsentaIPIDespAcess_infep = 0
                        .ValTotIPI_infep = 0
                        .ValOutras_infep = 0

                        .ValTotBaseIPI_infep = 0

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalNum_infep) Then
                            .Num_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalNum_infep
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalNCM_infep) Then
                            mvarGerNCM.InserirNCMParaImportacao(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalNCM_infep)
                            ' Unlike the service branch, the product item stores the NCM, and the
                            ' catalogue lookup below reads it back from .NCM_infep.
                            .NCM_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalNCM_infep
                        End If

                        rstServico = BuscarItemNFePorNCM(.NCM_infep)

                        If Not rstServico.EOF Then
                            .NumProd_infep = rstServico.Fields.Item("Cod_ins").Value & ""
                            .DescrProd_infep = rstServico.Fields.Item("Descr_ins").Value & ""

                            If Not IsDBNull(rstServico.Fields.Item("CodAplicacao").Value) Then
                                .NumApi_infep = rstServico.Fields.Item("CodAplicacao").Value
                            End If

                        End If

                        ' Same precedence as for services: the catalogue's CodAplicacao first,
                        ' then the company default if it is above 0. Without either, the whole
                        ' application block is skipped and only invoice values and the end-of-item
                        ' defaults apply.
                        If .IsColumnNullBase(.ColumnNames.NumApi_infep) AndAlso mvarNumCodigoServico > 0 Then
                            .NumApi_infep = mvarNumCodigoServico
                        End If

                        If .NumProd_infep = "" AndAlso Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalNumProd_infep) Then
                            .NumProd_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalNumProd_infep
                        End If

                        If .DescrProd_infep = "" AndAlso Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalDescrProd_infep) Then
                            .DescrProd_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalDescrProd_infep
                        End If

                        If Not .IsColumnNullBase(.ColumnNames.NumApi_infep) Then

                            ' The application for the bookkeeping company supplies the tax
                            ' settings for ICMS, IPI, PIS, COFINS, CFOP, operation nature and
                            ' product origin. The invoice fills in afterwards according to the
                            ' rules below.
                            rstAplicacao = mvarAplicacaoProdInsumoPesq.ExecuteSql(GerAplicacao.MontaConsultaAplicacaProdIns(.NumApi_infep, DTONF.infoNotasFiscaisEnt.EmpresaEscr_nfe))

                            If Not rstAplicacao.BOF Then

                                .Descr_api = rstAplicacao.Fields.Item("Descr_api").Value & ""

                                ' CreditaIPI_api is copied without a null check. The mvarNumNatPis
                                ' default at the end of the item applies only when the column is
                                ' still null there.
                                .CreditaIPI_infep = rstAplicacao.Fields.Item("CreditaIPI_api").Value

                                If Not IsDBNull(rstAplicacao.Fields.Item("IpiIncideICMS_api").Value) Then
                                    .IpiIncideICMS_infep = rstAplicacao.Fields.Item("IpiIncideICMS_api").Value
                                Else
                                    .SetColumnNullBase(.ColumnNames.IpiIncideICMS_infep)
                                End If

                                If Not IsDBNull(rstAplicacao.Fields.Item("NumSTIcms_api").Value) Then
                                    .NumSTIcms_infep = rstAplicacao.Fields.Item("NumSTIcms_api").Value
                                Else
                                    .SetColumnNullBase(.ColumnNames.NumSTIcms_infep)
                                End If

                                .St_infep = rstAplicacao.Fields.Item("CodICMS").Value & ""
                                .DescricaoIcms_st = rstAplicacao.Fields.Item("Descr_STICMS").Value & ""

                                If (rstAplicacao.Fields.Item("SufixoCFOP_api").Value & "") = "" Then
                                    .SetColumnNullBase(.ColumnNames.CFOP_infep)
                                Else

                                    If Not rsPessoa.DefaultView.EOF Then
                                        .CFOP_infep = mvarGerCFOP.MontaCFOPNotaFiscal(rstAplicacao.Fields.Item("SufixoCFOP_api").Value & "",
                                                                                      GerCFOP.EnumTipoCFOP.Entrada,
                                                                                      rsPessoa.DefaultView.Fields.Item("UF").Value,
                                                                                      RecordsetApi.Fields.Item("UF").Value,
                                                                                      rsPessoa.DefaultView.Fields.Item("CodNacao").Value,
                                                                                      RecordsetApi.Fields.Item("CodNacao").Value)

                                    End If
                                End If

                                If Not IsDBNull(rstAplicacao.Fields.Item("NumSTPIS").Value) Then
                                    .NumSTPis_infep = rstAplicacao.Fields.Item("NumSTPIS").Value
                                Else
                                    .SetColumnNullBase(.ColumnNames.NumSTPis_infep)
                                End If

                                .STPis_infep = rstAplicacao.Fields.Item("CodPIS").Value & ""
                                .DescricaoPis_st = rstAplicacao.Fields.Item("Descr_STPIS").Value & ""

                                If Not IsDBNull(rstAplicacao.Fields.Item("NumSTCofins").Value) Then
                                    .NumSTCofins_infep = rstAplicacao.Fields.Item("NumSTCofins").Value
                                Else
                                    .SetColumnNullBase(.ColumnNames.NumSTCofins_infep)
                                End If

                                .STCofins_infep = rstAplicacao.Fields.Item("CodCofins").Value & ""
                                .DescricaoCofins_st = rstAplicacao.Fields.Item("Descr_STCofins").Value & ""
                                .Tipo_infep = rstAplicacao.Fields.Item("TipoCredito_api").Value & ""
                                ' The application's PIS and COFINS rates are provisional. A
                                ' non-empty rate in the invoice item overwrites them further down.
                                .PorcPisCredito_infep = rstAplicacao.Fields.Item("PorcPIS").Value & ""
                                .PorcCofinsCredito_infep = rstAplicacao.Fields.Item("PorcCofins").Value & ""
                                .NaturezaCredito_infep = rstAplicacao.Fields.Item("NaturezaCredito_api").Value & ""

                                If Not IsDBNull(rstAplicacao.Fields.Item("ModalidadeBaseICMS_api").Value) Then
                                    .ModalidadeBaseICMS_infep = rstAplicacao.Fields.Item("ModalidadeBaseICMS_api").Value
                                Else
                                    .SetColumnNullBase(.ColumnNames.ModalidadeBaseICMS_infep)
                                End If

                                If Not IsDBNull(rstAplicacao.Fields.Item("ModalidadeBaseICMSST_api").Value) Then
                                    .ModalidadeBaseICMSSub_infep = rstAplicacao.Fields.Item("ModalidadeBaseICMSST_api").Value
                                Else
                                    .SetColumnNullBase(.ColumnNames.ModalidadeBaseICMSSub_infep)
                                End If

                                If Not IsDBNull(rstAplicacao.Fields.Item("NumSTIpi_api").Value) Then
                                    .NumSTIpi_infep = rstAplicacao.Fields.Item("NumSTIpi_api").Value
                                Else
                                    .SetColumnNullBase(.ColumnNames.NumSTIpi_infep)
                                End If
                                .StIPI_infep = rstAplicacao.Fields.Item("CodIPI").Value & ""
                                .DescricaoIPI_st = rstAplicacao.Fields.Item("Descr_STIPI").Value & ""

                                If Not IsDBNull(rstAplicacao.Fields.Item("MotivoDesoneracaoICMS_api").Value) Then
                                    .MotivoDesoneracaoICMS_infep = rstAplicacao.Fields.Item("MotivoDesoneracaoICMS_api").Value
                                Else
                                    .SetColumnNullBase(.ColumnNames.MotivoDesoneracaoICMS_infep)
                                End If

                                .CodNatOper_infep = rstAplicacao.Fields.Item("CodNatOper_api").Value & ""
                                .Descr_nop = rstAplicacao.Fields.Item("Descr_nop").Value & ""

                                If Not IsDBNull(rstAplicacao.Fields.Item("OrigemProduto_api").Value) Then
                                    .OrigemProduto_infep = rstAplicacao.Fields.Item("OrigemProduto_api").Value
                                Else
                                    .SetColumnNullBase(.ColumnNames.OrigemProduto_infep)
                                End If

                                ' For every item with an application, the CSOSN id is nulled and
                                ' its code and description are blanked, so no CSOSN value reaches
                                ' the item from either source.
                                .SetColumnNullBase(.ColumnNames.NumCSOSN_infep)
                                .CSOSN_infep = ""
                                .DescricaoCSOSN_st = ""

                            End If

                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalCodigoEAN_infep) Then
                            .CodigoEAN_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalCodigoEAN_infep
                        End If


                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValFrete_infep) Then
                            .ValFrete_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValFrete_infep
                        Else
                            .ValFrete_infep = 0
                        End If

                        ' ICMS credit rule. When an application was found and its CreditaICMS_api
                        ' is 0, the invoice ICMS is ignored: the reduction becomes 100 and base,
                        ' rate and value become 0. Otherwise the invoice's reduction, base, rate
                        ' and value are copied when present. Example: invoice base 1000 and ICMS
                        ' 180 under an application with CreditaICMS_api = 0 gives base 0 and ICMS
                        ' 0. The null test comes first, so rstAplicacao is read only when this
                        ' item queried it.
                        If Not .IsColumnNullBase(.ColumnNames.NumApi_infep) AndAlso Not rstAplicacao.BOF AndAlso rstAplicacao.Fields.Item("CreditaICMS_api").Value = 0 Then
                            .PorcReduc_Infep = 100
                            .ValBaseIcms_Infep = 0
                            .PorcICMS_Infep = 0
                            .ValIcmsProd_infep = 0
                        Else
                            If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalPorcReduc_Infep) Then
                                .PorcReduc_Infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalPorcReduc_Infep
                            End If

                            If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValBaseICMS_infep) Then
                                .ValBaseIcms_Infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValBaseICMS_infep
                            End If

                            If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalPorcICMS_Infep) Then
                                .PorcICMS_Infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalPorcICMS_Infep
                            End If

                            If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValICMS_infep) Then
                                .ValIcmsProd_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValICMS_infep
                            End If

                        End If

                        baseICMS_Produtos += .ValBaseIcms_Infep
                        aliqICMS_Produtos += .ValIcmsProd_infep

                        ' The ICMS ST margin, rate, reduction, base and value, and also freight,
                        ' insurance, accessory expenses, discount and IPI base, default to 0 when
                        ' the invoice omits them. The IPI value, the IPI rate and the PIS/COFINS
                        ' bases stay unassigned in that case.
                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalPorcMargemICMSSub_infep) Then
                            .PorcMargemICMSSub_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalPorcMargemICMSSub_infep
                        Else
                            .PorcMargemICMSSub_infep = 0
                        End If


                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValIpi_infep) Then
                            .ValIpi_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValIpi_infep
                        End If

                        ' The invoice's entrance CFOP is used only when the application produced
                        ' none, for example when no application was found or its suffix was empty.
                        If .CFOP_infep = "" AndAlso Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalCFOP_infepEntrada) Then
                            .CFOP_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalCFOP_infepEntrada
                        End If

                        ' The two ICMS base modalities and the exemption reason keep the
                        ' application's value and fall back to the invoice only when they are
                        ' still null.
                        If .IsColumnNullBase(.ColumnNames.ModalidadeBaseICMSSub_infep) AndAlso Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalModalidadeBaseICMSSub_infep) Then
                            .ModalidadeBaseICMSSub_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalModalidadeBaseICMSSub_infep
                        End If

                        If .IsColumnNullBase(.ColumnNames.ModalidadeBaseICMS_infep) AndAlso Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalModalidadeBaseICMS_infep) Then
                            .ModalidadeBaseICMS_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalModalidadeBaseICMS_infep
                        End If

                        If .IsColumnNullBase(.ColumnNames.MotivoDesoneracaoICMS_infep) AndAlso Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalMotivoDesoneracaoICMS_infep) Then
                            .MotivoDesoneracaoICMS_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalMotivoDesoneracaoICMS_infep
                        End If

                        ' Unlike the tax situation codes, the invoice's COFINS and PIS rates
                        ' overwrite the application's PorcCofins and PorcPIS whenever present. For
                        ' example, an application rate of 7.6 with an invoice rate of 3 ends as 3.
                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalPorcCofinsCredito_infep) Then
                            .PorcCofinsCredito_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalPorcCofinsCredito_infep
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalPorcICMSSub_infep) Then
                            .PorcICMSSub_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalPorcICMSSub_infep
                        Else
                            .PorcICMSSub_infep = 0
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalPorcIPI_Infep) Then
                            .PorcIPI_Infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalPorcIPI_Infep
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalPorcPisCredito_infep) Then
                            .PorcPisCredito_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalPorcPisCredito_infep
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalPorcReducICMSSub_infep) Then
                            .PorcReducICMSSub_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalPorcReducICMSSub_infep
                        Else
                            .PorcReducICMSSub_infep = 0
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalQtde_infepCom) Then
                            .Qtde_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalQtde_infepCom
                        End If

                        ' The tax situation codes for COFINS, IPI, PIS and ICMS follow the
                        ' opposite rule: the application's code wins, and the invoice code is
                        ' taken only when the application left the code empty.
                        If .STCofins_infep = "" AndAlso Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalSTCofins_infep) Then
                            .STCofins_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalSTCofins_infep
                        End If

                        If .StIPI_infep = "" AndAlso Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalStIPI_infep) Then
                            .StIPI_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalStIPI_infep
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalCEST_infep) Then
                            .CEST_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalCEST_infep
                        End If

                        If .STPis_infep = "" AndAlso Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalSTPis_infep) Then
                            .STPis_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalSTPis_infep
                        End If

                        If .St_infep = "" AndAlso Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalSt_infep) Then
                            .St_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalSt_infep
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalUnid_infep) Then
                            .Unid_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalUnid_infep.PadRight(5, " "c).Substring(0, 5).Trim
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValBaseCofinsCredito_infep) Then
                            .ValBaseCofinsCredito_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValBaseCofinsCredito_infep
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValBaseICMSSub_infep) Then
                            .ValBaseICMSSub_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValBaseICMSSub_infep
                        Else
                            .ValBaseICMSSub_infep = 0
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValBasePisCredito_infep) Then
                            .ValBasePisCredito_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValBasePisCredito_infep
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValICMSSub_infep) Then
                            .ValICMSSub_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValICMSSub_infep
                        Else
                            .ValICMSSub_infep = 0
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValSeguro_infep) Then
                            .ValSeguro_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValSeguro_infep
                        Else
                            .ValSeguro_infep = 0
                        End If

                        ' The invoice's "other" value feeds the accessory expenses column
                        ' ValDespAcess_infep, with 0 when absent.
                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValOutras_infep) Then
                            .ValDespAcess_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValOutras_infep
                        Else
                            .ValDespAcess_infep = 0
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValUnit_infepCom) Then
                            .ValUnit_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValUnit_infepCom
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValDescProd_infep) Then
                            .ValDesconto_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValDescProd_infep
                        Else
                            .ValDesconto_infep = 0
                        End If

                        If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValBaseIPI_infep) Then
                            .ValBaseIPI_infep = NotaFiscalInfo.NotaFiscalItem(cont).ItemNotaFiscalValBaseIPI_infep
                        Else
                            .ValBaseIPI_infep = 0
                        End If

                        ' Tipo_infep is filled only by the application's TipoCredito_api, so "10"
                        ' applies when no application was found or it had no credit type.
                        If .Tipo_infep = "" Then
                            .Tipo_infep = CStr(10)
                        End If

                        ' These defaults come last, so they only fill what the application left
                        ' null. CreditaIPI follows the company's IPI exemption through
                        ' mvarNumNatPis, and IpiIncideICMS becomes 1.
                        If .IsColumnNullBase(.ColumnNames.CreditaIPI_infep) Then
                            .CreditaIPI_infep = mvarNumNatPis <> 0
                        End If

                        If .IsColumnNullBase(.ColumnNames.IpiIncideICMS_infep) Then
                            .IpiIncideICMS_infep = 1
                        End If

                    End With

                    ' The item is computed only after all its fields are set and before it is
                    ' added. Any new item field that the calculation needs must be assigned above
                    ' this call.
                    NFCalcularValoresItemProduto(ItemNotaFiscalProduto, 255, True, False)
                    DTONF.AddItensProduto(ItemNotaFiscalProduto)

                End If

            Next

            ' The totals branch uses the same note-level flag as the items. A service note gets
            ' service totals, transport defaults and a total computed from the service value. A
            ' product note gets invoice product totals and a total computed from products, IPI,
            ' discount and the additions.
            If NotaFiscalInfo.NotaFiscalPossuiISSQN Then

                Dim codigoServicoProcPag As Integer

                ' The payment process's service code overrides NumCsf_nfe only when it is
                ' non-zero. With 0, the column keeps whatever the DTO already had.
                codigoServicoProcPag = GerProcessoPagamento.BuscarNumCodigoServicoProcPag(empresa, obra, processo)

                If codigoServicoProcPag <> 0 Then
                    DTONF.infoNotasFiscaisEnt.NumCsf_nfe = codigoServicoProcPag
                End If

                ' PreencheNFTotalServico runs before the NFSe totals are filled.
                ' NFCalcularValorTotalNotaFiscal below then reads the deduction flags and tax
                ' values from infoNotaFiscalEntTotalServico.
                PreencheNFTotalServico(DTONF, 1, "NF", processo)

                With NotaFiscalInfo

                    ' Note-level amounts come from the invoice totals, while rates and bases come
                    ' from the last service item through the mvar strings. The "0,00" literals use
                    ' a comma as decimal separator, and the service total is passed in several
                    ' positions.
                    PreencherTotaisServicoNFSe(.NotaFiscalValTotServISSQN_nfetp, .NotaFiscalValTotBaseISSQN_nfetp, mvarAliqISS_nfetm, .NotaFiscalValTotISSQN_nfetp,
                                               mvarAliqINSS_nfetm, mvarBasePIS_nfetm,
                                               mvarAliqPISCofins_nfetm, .NotaFiscalValTotPisISSQN_nfetp, mvarBaseCSLL_nfetm,
                                               mvarAliqCSLL_nfetm, .NotaFiscalValTotCofinsISSQN_nfetp,
                                               .NotaFiscalValTotServISSQN_nfetp, .NotaFiscalValTotBCIRRFRetTrib_infep, .NotaFiscalValTotIRRFRetTrib_nfetp,
                                               .NotaFiscalValTotServISSQN_nfetp, "0,00", .NotaFiscalValTotRetCSLLRetTrib_nfetp, .NotaFiscalValTotServISSQN_nfetp,
                                               "0,00", "0,00", True, DTONF)
                End With

                ' The service total is the only non-zero amount here. The product, IPI and
                ' discount inputs are 0, and the four addition flags are False because Dbl(0) <>
                ' 0.0 is False. The deduction flags and ISS, IRRF, PIS, COFINS, CSLL and INSS
                ' values come from infoNotaFiscalEntTotalServico as filled above.
                NFCalcularValorTotalNotaFiscal(Comp.MetodosGerais.Dbl(0),
                                               Comp.MetodosGerais.Dbl(DTONF.infoNotaFiscalEntTotalServico.ValTotServ_nfets),
                                               Comp.MetodosGerais.Dbl(0),
                                               Comp.MetodosGerais.Dbl(0),
                                               0.0,
                                               Comp.MetodosGerais.Dbl(0) <> 0.0,
                                               Comp.MetodosGerais.Dbl(0) <> 0.0,
                                               Comp.MetodosGerais.Dbl(0) <> 0.0,
                                               Comp.MetodosGerais.Dbl(0) <> 0.0,
                                               DTONF.infoNotaFiscalEntTotalServico.DeduzirNfISS_nfets,
                                               DTONF.infoNotaFiscalEntTotalServico.DeduzirNfIRRF_nfets,
                                               DTONF.infoNotaFiscalEntTotalServico.DeduzirNfPIS_nfets,
                                               DTONF.infoNotaFiscalEntTotalServico.DeduzirNfCOFINS_nfets,
                                               DTONF.infoNotaFiscalEntTotalServico.DeduzirNfCSSL_nfets,
                                               DTONF.infoNotaFiscalEntTotalServico.DeduzirNfINSS_nfets,
                                               False,
                                               Comp.MetodosGerais.Dbl(0),
                                               Comp.MetodosGerais.Dbl(0),
                                               Comp.MetodosGerais.Dbl(0),
                                               Comp.MetodosGerais.Dbl(0),
                                               DTONF.infoNotaFiscalEntTotalServico.ValISS_nfets,
                                               DTONF.infoNotaFiscalEntTotalServico.ValIRRF_nfets,
                                               DTONF.infoNotaFiscalEntTotalServico.ValPIS_nfets,
                                               DTONF.infoNotaFiscalEntTotalServico.ValCOFINS_nfets,
                                               DTONF.infoNotaFiscalEntTotalServico.ValCSSL_nfets,
                                               DTONF.infoNotaFiscalEntTotalServico.ValINSS_nfets,
                                               DTONF.infoNotasFiscaisEnt.ValorTotNota_nfe,
                                               Nothing,
                                               DTONF.infoNotaFiscalEntTotalServico.DeduzirNfINSSAdicional_nfets,
                                               DTONF.infoNotaFiscalEntTotalServico.ValINSSAdicional_nfets <> 0,
                                               0)

                DTONF.infoNotasFiscaisEntTransporte.Frete_nfet = 9
                DTONF.infoNotasFiscaisEntTransporte.Qtde_nfet = 0
                DTONF.infoNotasFiscaisEntTransporte.PesoBruto_nfet = 0
                DTONF.infoNotasFiscaisEntTransporte.PesoLiquido_nfet = 0


            Else


                ' Product totals are copied directly from the invoice totals, not summed from the
                ' items computed in the loop.
                mvarNotaFiscalEntTotalProdutoInfo.ValTotProd_nfetp = NotaFiscalInfo.NotaFiscalValTotProd_nfetp
                mvarNotaFiscalEntTotalProdutoInfo.ValBaseIcms_nfetp = NotaFiscalInfo.NotaFiscalValBaseIcms_nfetp
                mvarNotaFiscalEntTotalProdutoInfo.ValIcms_nfetp = NotaFiscalInfo.NotaFiscalValIcms_nfetp
                mvarNotaFiscalEntTotalProdutoInfo.ValIpi_nfetp = NotaFiscalInfo.NotaFiscalValIpi_nfetp
                mvarNotaFiscalEntTotalProdutoInfo.ValBaseIcmsSub_nfetp = NotaFiscalInfo.NotaFiscalValBaseIcmsSub_nfetp
                mvarNotaFiscalEntTotalProdutoInfo.ValIcmsSub_nfetp = NotaFiscalInfo.NotaFiscalValIcmsSub_nfetp
                mvarNotaFiscalEntTotalProdutoInfo.ValFrete_nfetp = NotaFiscalInfo.NotaFiscalValFrete_nfetp
                mvarNotaFiscalEntTotalProdutoInfo.ValSeguro_nfetp = NotaFiscalInfo.NotaFiscalValSeguro_nfetp
                mvarNotaFiscalEntTotalProdutoInfo.ValDespAcess_nfetp = NotaFiscalInfo.NotaFiscalValDespAcess_nfetp
                mvarNotaFiscalEntTotalProdutoInfo.ValDesconto_nfetp = NotaFiscalInfo.NotaFiscalValDesconto_nfetp
                mvarNotaFiscalEntTotalProdutoInfo.ValPisCredito_nfetp = NotaFiscalInfo.NotaFiscalValPisCredito_nfetp
                mvarNotaFiscalEntTotalProdutoInfo.ValCofinsCredito_nfetp = NotaFiscalInfo.NotaFiscalValCofinsCredito_nfetp

                ' All addition and incidence flags are set to True whatever the invoice says, so
                ' the totals always treat ICMS ST, freight, insurance and accessory expenses with
                ' those flags on.
                mvarNotaFiscalEntTotalProdutoInfo.SomaTotNFIcmsSub_nfetp = True
                mvarNotaFiscalEntTotalProdutoInfo.SomaTotNfFrete_nfetp = True
                mvarNotaFiscalEntTotalProdutoInfo.SomaTotNfSeguro_nfetp = True
                mvarNotaFiscalEntTotalProdutoInfo.SomaTotNfDespAcess_nfetp = True

                mvarNotaFiscalEntTotalProdutoInfo.IncideIcmsFrete_nfetp = True
                mvarNotaFiscalEntTotalProdutoInfo.IncideIPIFrete_nfetp = True
                mvarNotaFiscalEntTotalProdutoInfo.SomaTotNfFrete_nfetp = True

                mvarNotaFiscalEntTotalProdutoInfo.IncideIcmsSeguro_nfetp = True
                mvarNotaFiscalEntTotalProdutoInfo.IncideIPISeguro_nfetp = True
                mvarNotaFiscalEntTotalProdutoInfo.SomaTotNfSeguro_nfetp = True

                mvarNotaFiscalEntTotalProdutoInfo.IncideIcmsDespAcess_nfetp = True
                mvarNotaFiscalEntTotalProdutoInfo.IncideIPIDespAcess_nfetp = True
                mvarNotaFiscalEntTotalProdutoInfo.SomaTotNfDespAcess_nfetp = True
                mvarNotaFiscalEntTotalProdutoInfo.IncideIPIDesconto_nfetp = True

                ' CalcularValorTotalProduto works on the totals object before it is attached to
                ' the DTO. The attachment must precede NFCalcularValorTotalNotaFiscal, which reads
                ' all its product inputs from DTONF.infoNotaFiscalEntTotalProduto.
                CalcularValorTotalProduto(DTONF, mvarNotaFiscalEntTotalProdutoInfo, False, False, False)

                DTONF.infoNotaFiscalEntTotalProduto = mvarNotaFiscalEntTotalProdutoInfo

                ' Products, IPI, discount, freight, insurance, expenses and ICMS ST feed the note
                ' total. All service deduction flags are False and all service tax values are 0,
                ' which mirrors the service call.
                NFCalcularValorTotalNotaFiscal(Comp.MetodosGerais.Dbl(DTONF.infoNotaFiscalEntTotalProduto.ValTotProd_nfetp),
                                               Comp.MetodosGerais.Dbl(0),
                                               Comp.MetodosGerais.Dbl(DTONF.infoNotaFiscalEntTotalProduto.ValIpi_nfetp),
                                               Comp.MetodosGerais.Dbl(DTONF.infoNotaFiscalEntTotalProduto.ValDesconto_nfetp),
                                               0.0,
                                               DTONF.infoNotaFiscalEntTotalProduto.SomaTotNfFrete_nfetp,
                                               DTONF.infoNotaFiscalEntTotalProduto.SomaTotNfSeguro_nfetp,
                                               DTONF.infoNotaFiscalEntTotalProduto.SomaTotNfDespAcess_nfetp,
                                               DTONF.infoNotaFiscalEntTotalProduto.SomaTotNFIcmsSub_nfetp,
                                               False,
                                               False,
                                               False,
                                               False,
                                               False,
                                               False,
                                               False,
                                               Comp.MetodosGerais.Dbl(DTONF.infoNotaFiscalEntTotalProduto.ValFrete_nfetp),
                                               Comp.MetodosGerais.Dbl(DTONF.infoNotaFiscalEntTotalProduto.ValSeguro_nfetp),
                                               Comp.MetodosGerais.Dbl(DTONF.infoNotaFiscalEntTotalProduto.ValDespAcess_nfetp),
                                               Comp.MetodosGerais.Dbl(DTONF.infoNotaFiscalEntTotalProduto.ValIcmsSub_nfetp),
                                               Comp.MetodosGerais.Dbl(0),
                                               Comp.MetodosGerais.Dbl(0),
                                               Comp.MetodosGerais.Dbl(0),
                                               Comp.MetodosGerais.Dbl(0),
                                               Comp.MetodosGerais.Dbl(0),
                                               Comp.MetodosGerais.Dbl(0),
                                               DTONF.infoNotasFiscaisEnt.ValorTotNota_nfe,
                                               0,
                                               0,
                                               False,
                                               Comp.MetodosGerais.Dbl(0))

            End If

            ' Transport data is filled for both note kinds. Frete_nfet defaults to 9, quantity and
            ' both weights default to 0, and plate, plate UF, species, brand and numbering stay
            ' unassigned when the invoice omits them.
            If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalFreteFrete_nfet) Then
                DTONF.infoNotasFiscaisEntTransporte.Frete_nfet = NotaFiscalInfo.NotaFiscalFreteFrete_nfet
            Else
                DTONF.infoNotasFiscaisEntTransporte.Frete_nfet = 9
            End If

            If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalFretePlaca_nfet) Then
                DTONF.infoNotasFiscaisEntTransporte.Placa_nfet = NotaFiscalInfo.NotaFiscalFretePlaca_nfet
            End If

            If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalFreteUfPlaca_nfet) Then
                DTONF.infoNotasFiscaisEntTransporte.UfPlaca_nfet = NotaFiscalInfo.NotaFiscalFreteUfPlaca_nfet
            End If

            If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalFreteQtde_nfet) Then
                DTONF.infoNotasFiscaisEntTransporte.Qtde_nfet = NotaFiscalInfo.NotaFiscalFreteQtde_nfet
            Else
                DTONF.infoNotasFiscaisEntTransporte.Qtde_nfet = 0
            End If

            If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalFreteEspecie_nfet) Then
                DTONF.infoNotasFiscaisEntTransporte.Especie_nfet = NotaFiscalInfo.NotaFiscalFreteEspecie_nfet
            End If

            If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalFreteMarca_nfet) Then
                DTONF.infoNotasFiscaisEntTransporte.Marca_nfet = NotaFiscalInfo.NotaFiscalFreteMarca_nfet
            End If

            If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalFreteNumero_nfet) Then
                DTONF.infoNotasFiscaisEntTransporte.Numero_nfet = NotaFiscalInfo.NotaFiscalFreteNumero_nfet
            End If

            If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalFretePesoBruto_nfet) Then
                DTONF.infoNotasFiscaisEntTransporte.PesoBruto_nfet = NotaFiscalInfo.NotaFiscalFretePesoBruto_nfet
            Else
                DTONF.infoNotasFiscaisEntTransporte.PesoBruto_nfet = 0
            End If

            If Not String.IsNullOrEmpty(NotaFiscalInfo.NotaFiscalFretePesoLiquido_nfet) Then
                DTONF.infoNotasFiscaisEntTransporte.PesoLiquido_nfet = NotaFiscalInfo.NotaFiscalFretePesoLiquido_nfet
            Else
                DTONF.infoNotasFiscaisEntTransporte.PesoLiquido_nfet = 0
            End If

            Return DTONF

        Catch ex As Exception
            ' Throw without an argument rethrows the original exception with its stack trace. The
            ' Catch adds no handling, so any lookup or conversion failure reaches the caller and
            ' the partly built DTO is not returned.
            Throw
        End Try


    End Function
#End Region
#End Region

End Class
