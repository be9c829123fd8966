' Builds the parts of an outgoing invoice DTO for a service sale: the recipient's address record,
' the service totals block and one service item per sale item row. The address comes from a person
' lookup. Items and the optional "other information" messages come from two recordsets read in
' step. The totals depend on CalcularValoresTotais filling locals by reference. Throughout, a
' blank or non-positive source value is stored as a null column rather than as an empty string or
' zero.
Imports System.Runtime.InteropServices.Marshal
Imports System.Security.Cryptography
Imports Talledex.UAU.Cep.Lib.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Extensions
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Estoque.Comp
Imports Talledex.UAU.Fiscal.Impostos
Imports Talledex.UAU.Repositorio
Imports UAU.Api.Client.Core
Imports UAUADODB
Imports REL = Talledex.UAU.Fiscal.UFSPED.Registros


Partial Public Class GerNotaFiscal
    Implements IDisposable


#Region "Métodos Públicos"

    ''' <summary>
    ''' Adds one address entry of type 1, built from the first row of the person lookup for
    ''' codigoDestinatario; every field read comes from DefaultView's current row only.
    ''' </summary>
    Public Sub PreencherDTOEnderecoDestinatario(ByRef DTONFSaida As DTONotaFiscalSaida,
                                                codigoDestinatario As Integer)

        Dim infoEnderecoNF As NotaFiscalEnderecoInfoExt
        Dim objGerPessoas As New GerPessoas
        Dim rspPessoas As New Pessoas

        Try

            infoEnderecoNF = New NotaFiscalEnderecoInfoExt
            rspPessoas = objGerPessoas.ConsultarPessoasComEnderecoPorChave(codigoDestinatario)

            With infoEnderecoNF
                .Tipo_NfEnd = 1
                ' Concatenating with "" turns a DBNull field into an empty string, so a missing UF
                ' is stored as "" rather than failing.
                .UFFornecedor = rspPessoas.DefaultView.Fields("UF").Value & ""
                ' Neighbourhood and street codes are kept only when present and greater than zero;
                ' null, zero or negative values all end up as a null column.
                If Not IsDBNull(rspPessoas.DefaultView.Fields("NumBairro").Value) Then
                    If rspPessoas.DefaultView.Fields("NumBairro").Value > 0 Then
                        .NumBrrLogBrr_NfEnd = rspPessoas.DefaultView.Fields("NumBairro").Value
                    Else
                        .SetColumnNullBase(.ColumnNames.NumBrrLogBrr_NfEnd)
                    End If
                Else
                    .SetColumnNullBase(.ColumnNames.NumBrrLogBrr_NfEnd)
                End If
                If Not IsDBNull(rspPessoas.DefaultView.Fields("NumLogradouro").Value) Then
                    If rspPessoas.DefaultView.Fields("NumLogradouro").Value > 0 Then
                        .NumLogrLogBrr_NfEnd = rspPessoas.DefaultView.Fields("NumLogradouro").Value
                    Else
                        .SetColumnNullBase(.ColumnNames.NumLogrLogBrr_NfEnd)
                    End If
                Else
                    .SetColumnNullBase(.ColumnNames.NumLogrLogBrr_NfEnd)
                End If
                If (rspPessoas.DefaultView.Fields("NumEndereco").Value & "" <> "") Then
                    .NumEnd_NfEnd = rspPessoas.DefaultView.Fields("NumEndereco").Value & ""
                Else
                    .SetColumnNullBase(.ColumnNames.NumEnd_NfEnd)
                End If
                If (rspPessoas.DefaultView.Fields("Complemento").Value & "" <> "") Then
                    ' Mid truncates the complement to its first 60 characters, so a 75-character
                    ' complement is stored as characters 1 to 60.
                    .Compl_NfEnd = Mid(rspPessoas.DefaultView.Fields("Complemento").Value & "", 1, 60)
                Else
                    .SetColumnNullBase(.ColumnNames.Compl_NfEnd)
                End If
                ' CByte fails when TipoPes is null or outside 0 to 255, and the Catch below passes
                ' that error on unchanged.
                .TipoPes_NfEnd = CByte(rspPessoas.DefaultView.Fields("TipoPes").Value)
                If (rspPessoas.DefaultView.Fields("CNPJ").Value & "" <> "") Then
                    .CNPJ_NfEnd = CStr(rspPessoas.DefaultView.Fields("CNPJ").Value)
                Else
                    .SetColumnNullBase(.ColumnNames.CNPJ_NfEnd)
                End If
                If (rspPessoas.DefaultView.Fields("InscEstadual").Value & "" <> "") Then
                    .InscrEst_NfEnd = rspPessoas.DefaultView.Fields("InscEstadual").Value & ""
                Else
                    .SetColumnNullBase(.ColumnNames.InscrEst_NfEnd)
                End If
                If (rspPessoas.DefaultView.Fields("InscMunicipal").Value & "" <> "") Then
                    .InscrMunic_NfEnd = rspPessoas.DefaultView.Fields("InscMunicipal").Value & ""
                Else
                    .SetColumnNullBase(.ColumnNames.InscrMunic_NfEnd)
                End If
                ' The destination is always recorded as domestic here.
                .Estrangeiro_NfEnd = False
                DTONFSaida.AddEnderecosNF(infoEnderecoNF)
            End With
        Catch ex As Exception
            ' Rethrowing with a bare Throw keeps the original stack trace; no partial address is
            ' added, because AddEnderecosNF is the last step in the Try.
            Throw

        End Try
    End Sub


    Public Sub PreencherDTOTotalServico(ByRef DTONFSaida As DTONotaFiscalSaida,
                                        codigoServico As Integer)

        Dim infoItensServico As New ItensNotaFiscalInfoExt

        ' All six tax base origins are set to 2 before any totals are computed, whatever
        ' codigoServico is.
        DTONFSaida.infoNotaFiscalTotalServico.OrigemBaseCalcCOFINS_nfts = 2
        DTONFSaida.infoNotaFiscalTotalServico.OrigemBaseCalcCSSL_nfts = 2
        DTONFSaida.infoNotaFiscalTotalServico.OrigemBaseCalcINSS_nfts = 2
        DTONFSaida.infoNotaFiscalTotalServico.OrigemBaseCalcIRRF_nfts = 2
        DTONFSaida.infoNotaFiscalTotalServico.OrigemBaseCalcISS_nfts = 2
        DTONFSaida.infoNotaFiscalTotalServico.OrigemBaseCalcPIS_nfts = 2

        Dim valTotalServicos As Double
        Dim valBasePisDebito As Double
        Dim valPisDebito As Double
        Dim valBaseCofinsDebito As Double
        Dim valCofinsDebito As Double
        Dim codigoCodigoTributoFederal As Double

        ' CalcularValoresTotais fills the totals and the federal tax code through ByRef arguments;
        ' the values below are only meaningful after this call.
        Me.CalcularValoresTotais(DTONFSaida, valTotalServicos, valBasePisDebito, valPisDebito, valBaseCofinsDebito, valCofinsDebito, codigoCodigoTributoFederal)

        ' The service total is written even when codigoServico is zero; the remaining tax fields
        ' are filled only for a positive service code.
        DTONFSaida.infoNotaFiscalTotalServico.ValTotServ_nfts = valTotalServicos

        If codigoServico > 0 Then

            ' The federal tax code from CalcularValoresTotais is passed on to set up the fiscal
            ' service configuration.
            Me.PreencheDTOConfiguracaoServicoFiscal(DTONFSaida, codigoCodigoTributoFederal)

            DTONFSaida.infoNotaFiscalTotalServico.ValBenSociais_nfts = 0

            DTONFSaida.infoNotaFiscalTotalServico.IncideDescTotServ_nfts = True
            DTONFSaida.infoNotaFiscalTotalServico.ValBasePisDebito_nfts = valBasePisDebito
            DTONFSaida.infoNotaFiscalTotalServico.ValPisDebito_nfts = valPisDebito
            DTONFSaida.infoNotaFiscalTotalServico.ValBaseCofinsDebito_nfts = valBaseCofinsDebito
            DTONFSaida.infoNotaFiscalTotalServico.ValCofinsDebito_nfts = valCofinsDebito

            ' ISS on the invoice and retained ISS, both percentage and value, are explicitly
            ' zeroed, whereas PIS and COFINS take the computed debit values.
            DTONFSaida.infoNotaFiscalTotalServico.ISSNota_nfts = 0
            DTONFSaida.infoNotaFiscalTotalServico.PorcISSRetido_nfts = 0
            DTONFSaida.infoNotaFiscalTotalServico.ValISSRetido_nfts = 0
        End If


    End Sub

    ''' <summary>
    ''' Creates one service item per sale item row, each given valorDaNotaComImpostos and its own
    ''' PorcentItem. The last item is then corrected so that the note value is matched.
    ''' Other-information messages are added alongside.
    ''' </summary>
    Public Sub PreencherDTOItensServico(ByRef DTONFSaida As DTONotaFiscalSaida, valorDaNotaComImpostos As Double, codEmpresa As Integer, obraVenda As String, numVenda As Integer, dataVencimento As Date, clienteVenda As Integer, chaveBoleto As String)
        Dim infoItensNF As ItensNotaFiscalInfoExt
        Dim objGerEmpresas As New GerEmpresas
        Dim numApi As Integer
        Dim rspVendas As New Recordset
        Dim rspOutrasInformacoesNF As New Recordset
        Dim rspConfigRedICMS As New Empresas
        Dim valorTotalDescontosItemServicoVenda As Double

        Dim outrasInf As String
        Dim objOutrasInf As New GerOutrasInformacoesNF
        Dim sequenciaInfo As Integer = 0

        Try

            rspOutrasInformacoesNF = BuscarOutrasInformacoesNF(codEmpresa, obraVenda, numVenda, Trim(chaveBoleto))
            rspVendas = BuscarVendasEItensVendaNF(codEmpresa, obraVenda, numVenda)

            ' An empty sale yields no items and no messages, since the message loop sits inside
            ' the item loop.
            If rspVendas.RecordCount > 0 Then
                numApi = 0
                valorTotalDescontosItemServicoVenda = 0

                Do Until rspVendas.EOF
                    ' A blank NumApiItem falls back to the company's NumApiSaidaServ_efisc. If
                    ' that is null or no config row exists, numApi keeps its value from the
                    ' previous row, or 0 on the first row.
                    If String.IsNullOrEmpty(rspVendas.Fields("NumApiItem").Value & "") Then
                        rspConfigRedICMS = objGerEmpresas.BuscarConfigRedICMSEmp(CInt(DTONFSaida.infoNotasFiscais.Empresa_nf))
                        If rspConfigRedICMS.RowCount > 0 Then
                            If Not IsDBNull(rspConfigRedICMS.DefaultView.Fields("NumApiSaidaServ_efisc").Value) Then
                                numApi = rspConfigRedICMS.DefaultView.Fields("NumApiSaidaServ_efisc").Value
                            End If
                        End If
                    Else
                        numApi = rspVendas.Fields("NumApiItem").Value
                    End If

                    infoItensNF = New ItensNotaFiscalInfoExt
                    PreencherInfoItensServico(infoItensNF, numApi, DTONFSaida.infoNotasFiscais.Empresa_nf, DTONFSaida.infoNotasFiscais.EmpresaEscr_nf, rspVendas.Fields("CodItem").Value & "", rspVendas.Fields("DescrItem").Value & "", rspVendas.Fields("UnidItem").Value & "", 1, valorDaNotaComImpostos, CDbl(rspVendas.Fields("PorcentItem").Value), valorTotalDescontosItemServicoVenda, clienteVenda)
                    ' AbsolutePosition equals RecordCount only on the last row, so only the final
                    ' item goes through CalcularValoresItemServico.
                    ' valorTotalDescontosItemServicoVenda is used there as it stands after
                    ' PreencherInfoItensServico has run for every row.
                    If rspVendas.RecordCount = rspVendas.AbsolutePosition Then
                        CalcularValoresItemServico(infoItensNF, valorDaNotaComImpostos, valorTotalDescontosItemServicoVenda)
                    End If
                    DTONFSaida.AddItensServico(infoItensNF)


                    'begin Mensagem outras informações de NF
                    If rspOutrasInformacoesNF.RecordCount > 0 Then

                        ' A message row is consumed only when its text is non-empty. sequenciaInfo
                        ' numbers the added messages 1, 2, 3 in the order they are used.
                        If (rspOutrasInformacoesNF.Fields("Mensagem_toinf").Value & "" <> "") Then

                            sequenciaInfo = sequenciaInfo + 1
                            ' The amount passed is PrecoProcItem times PorcentItem, for example
                            ' 2000 × 0.25 = 500, together with the parcel number, total parcels,
                            ' due date and quantity.
                            outrasInf = objOutrasInf.RetornarMensagemOutrasInfNF(CStr(rspOutrasInformacoesNF.Fields("Mensagem_toinf").Value), CInt(rspOutrasInformacoesNF.Fields("NumParc_prc").Value), CInt(rspOutrasInformacoesNF.Fields("TotalParcelas").Value), CDate(rspOutrasInformacoesNF.Fields("DataPror_Prc").Value), CDbl(rspOutrasInformacoesNF.Fields("QtdeItem").Value), CDbl(rspOutrasInformacoesNF.Fields("PrecoProcItem").Value * rspOutrasInformacoesNF.Fields("PorcentItem").Value))
                            PreencherDTOOutrasInf(DTONFSaida, sequenciaInfo, outrasInf)

                            rspOutrasInformacoesNF.MoveNext()

                        End If

                    End If
                    'end Mensagem outras informações de NF

                    rspVendas.MoveNext()

                Loop

            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Moves the difference between the note value and valorTotalItem into the item's unit value.
    ''' For example, ValUnit 300 with a note of 1000.01 against a total of 1000.00 becomes 300.01;
    ''' if both values are equal, nothing changes.
    ''' </summary>
    Public Sub CalcularValoresItemServico(ByRef infoItensServico As ItensNotaFiscalInfoExt, valorDaNotaComImpostos As Double, valorTotalItem As Double)
        With infoItensServico
            If valorDaNotaComImpostos > valorTotalItem Then
                .ValUnit_inf = .ValUnit_inf + (valorDaNotaComImpostos - valorTotalItem)
                ' ValTotServ_inf is recomputed from quantity and the adjusted unit value. The PIS,
                ' COFINS and ISS bases take the unit value, not ValTotServ_inf.
                .ValTotServ_inf = NFCalcularValoresItemServico(.Qtde_inf, .ValUnit_inf)
                .ValBasePisDebito_inf = .ValUnit_inf
                .ValBaseCofinsDebito_inf = .ValUnit_inf
                .ValBaseCalculoISS_inf = .ValUnit_inf
            ElseIf valorDaNotaComImpostos < valorTotalItem Then
                ' When the note value is below the total, the gap is subtracted. A gap larger than
                ' ValUnit_inf leaves a negative unit value.
                .ValUnit_inf = .ValUnit_inf - (valorTotalItem - valorDaNotaComImpostos)
                .ValTotServ_inf = NFCalcularValoresItemServico(.Qtde_inf, .ValUnit_inf)
                .ValBasePisDebito_inf = .ValUnit_inf
                .ValBaseCofinsDebito_inf = .ValUnit_inf
                .ValBaseCalculoISS_inf = .ValUnit_inf
            End If
        End With
    End Sub

#End Region


End Class
