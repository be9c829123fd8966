' Keeps the service totals of an invoice: one row per company and invoice number, holding totals,
' calculation bases, rates and amounts for ISS, IRRF, PIS, COFINS, CSSL and INSS, plus the CBS/IBS
' columns. The class inherits its column fields from NotaFiscalTotalServicoInfo and creates a
' NotaFiscalTotalServico object for each database operation. Salvar copies this object's fields
' through PreencherInfo into a fresh info, then inserts or alters by primary key. The Excluir
' overloads load by key and delete, while Consultar and BuscarNotaFiscalTotalServico load a row by
' company and number. Validar collects every range and code check into one ResultadoExecucao, and
' IsColumnNullBase reads the base class's backing fields by reflection to tell null columns from
' set ones.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal.Validacoes
Imports Talledex.UAU.Fiscal.ClassesDeNegocio.NFSaida
Imports Talledex.UAU.Notas
Imports Talledex.UAU.NotaFiscais
Imports Talledex.UAU.Repositorio.NFS21
Namespace ClassesDeNegocio.NFSaida
    ''' <summary>
    ''' Holds the column values as inherited fields; the methods below move them to and from
    ''' NotaFiscalTotalServico and NotaFiscalTotalServicoInfo objects rather than touching the
    ''' database directly.
    ''' </summary>
    Public Class NotaFiscalTotalServicos
        Inherits NotaFiscalTotalServicoInfo

        ''' <summary>
        ''' Fields start as the base class leaves them, so callers must set at least Empresa_nfts
        ''' and NumNf_nfts before calling Excluir() or Salvar(), since both key on those two values.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Filters on company and invoice number, with "AND" passed to Load as the join between the
        ''' two Where conditions; the loaded query object is returned, and this instance's own
        ''' fields are not changed.
        ''' </summary>
        Public Function Consultar(ByVal codigoEmpresa As Integer, ByVal numeroNF As Integer) As NotaFiscalTotalServico
            Dim consulta As New NotaFiscalTotalServico()
            consulta.Where.Empresa_nfts.Value = codigoEmpresa
            consulta.Where.NumNf_nfts.Value = numeroNF
            consulta.Query.Load("AND")
            Return consulta
        End Function

        ''' <summary>
        ''' Deletes the row keyed by this object's own Empresa_nfts and NumNf_nfts. The row is
        ''' loaded first, and the loaded data, not this object's fields, is handed to Delete. When
        ''' no row matches, Delete is never called and the method returns quietly.
        ''' </summary>
        Public Sub Excluir()
            Dim query As New NotaFiscalTotalServico
            Dim info As New NotaFiscalTotalServicoInfo

            Try
                ' The key lookup decides whether there is anything to delete; a False result skips
                ' both GetInfoData and Delete.
                If query.LoadByPrimaryKey(Empresa_nfts, NumNf_nfts) Then
                    info = query.GetInfoData()
                    query.Delete(info)
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Same load-then-delete as Excluir(), but keyed by the arguments, so this object need not
        ''' be filled first; for example, Excluir(1, 250) deletes the row for company 1, note 250,
        ''' only if that row exists.
        ''' </summary>
        Public Sub Excluir(ByVal codigoEmpresa As Integer, ByVal numeroNota As Integer)
            Dim query As New NotaFiscalTotalServico
            Dim info As New NotaFiscalTotalServicoInfo

            Try
                If query.LoadByPrimaryKey(codigoEmpresa, numeroNota) Then
                    info = query.GetInfoData()
                    query.Delete(info)
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Writes this object as one row keyed on company and invoice number: a missing row is
        ''' inserted, an existing one is altered. The snapshot from PreencherInfo is built before
        ''' the lookup, so the key checked is the key written.
        ''' </summary>
        Public Sub Salvar()
            Dim query As New NotaFiscalTotalServico
            Dim info As New NotaFiscalTotalServicoInfo

            Try
                ' Building info first means the null handling in PreencherInfo applies equally to
                ' Insert and Alter.
                info = PreencherInfo()

                ' Only the Boolean result is used; nothing from the loaded row is copied into
                ' info, so the values written come from this object alone.
                Dim jaExiste As Boolean = query.LoadByPrimaryKey(info.Empresa_nfts, info.NumNf_nfts)

                If Not jaExiste Then
                    query.Insert(info)
                Else
                    query.Alter(info)
                End If


            Catch ex As Exception
                Throw
            End Try

        End Sub


        ''' <summary>
        ''' Copies every column of this object into a new info record for Insert or Alter. Most
        ''' columns are copied as they are. ISSNota_nfts and the NumCimp columns are set null in
        ''' info when this object's backing field is null. The CodImposto columns are set null when
        ''' the string is Nothing or empty, so an empty code is stored as a null column.
        ''' </summary>
        Private Function PreencherInfo() As NotaFiscalTotalServicoInfo
            Dim info As New NotaFiscalTotalServicoInfo

            Try
                info.Empresa_nfts = Empresa_nfts
                info.NumNf_nfts = NumNf_nfts
                info.ValTotServ_nfts = ValTotServ_nfts

                ' Checks the backing field through reflection instead of reading the property, so
                ' the null state is carried into info as a null column.
                If Me.IsColumnNullBase(ColumnNames.ISSNota_nfts) Then
                    info.SetColumnNull(info.ColumnNames.ISSNota_nfts)
                Else
                    info.ISSNota_nfts = ISSNota_nfts
                End If

                info.PorcBaseCalculoISS_nfts = PorcBaseCalculoISS_nfts
                info.ValBaseCalculoISS_nfts = ValBaseCalculoISS_nfts
                info.PorcISS_nfts = PorcISS_nfts
                info.OrigemBaseCalcISS_nfts = OrigemBaseCalcISS_nfts
                info.ValISS_nfts = ValISS_nfts
                info.DeduzirNfISS_nfts = DeduzirNfISS_nfts
                info.PorcBaseCalculoIRRF_nfts = PorcBaseCalculoIRRF_nfts
                info.ValBaseCalculoIRRF_nfts = ValBaseCalculoIRRF_nfts
                info.PorcIRRF_nfts = PorcIRRF_nfts
                info.OrigemBaseCalcIRRF_nfts = OrigemBaseCalcIRRF_nfts
                info.ValIRRF_nfts = ValIRRF_nfts
                info.DeduzirNfIRRF_nfts = DeduzirNfIRRF_nfts
                info.PorcBaseCalculoPIS_nfts = PorcBaseCalculoPIS_nfts
                info.ValBaseCalculoPIS_nfts = ValBaseCalculoPIS_nfts
                info.PorcPIS_nfts = PorcPIS_nfts
                info.OrigemBaseCalcPIS_nfts = OrigemBaseCalcPIS_nfts
                info.ValPIS_nfts = ValPIS_nfts
                info.DeduzirNfPIS_nfts = DeduzirNfPIS_nfts
                info.PorcBaseCalculoCOFINS_nfts = PorcBaseCalculoCOFINS_nfts
                info.ValBaseCalculoCOFINS_nfts = ValBaseCalculoCOFINS_nfts
                info.PorcCOFINS_nfts = PorcCOFINS_nfts
                info.OrigemBaseCalcCOFINS_nfts = OrigemBaseCalcCOFINS_nfts
                info.ValCOFINS_nfts = ValCOFINS_nfts
                info.DeduzirNfCOFINS_nfts = DeduzirNfCOFINS_nfts
                info.PorcBaseCalculoCSSL_nfts = PorcBaseCalculoCSSL_nfts
                info.ValBaseCalculoCSSL_nfts = ValBaseCalculoCSSL_nfts
                info.PorcCSSL_nfts = PorcCSSL_nfts
                info.OrigemBaseCalcCSSL_nfts = OrigemBaseCalcCSSL_nfts
                info.ValCSSL_nfts = ValCSSL_nfts
                info.DeduzirNfCSSL_nfts = DeduzirNfCSSL_nfts
                info.PorcBaseCalculoINSS_nfts = PorcBaseCalculoINSS_nfts
                info.ValBaseCalculoINSS_nfts = ValBaseCalculoINSS_nfts
                info.PorcINSS_nfts = PorcINSS_nfts
                info.OrigemBaseCalcINSS_nfts = OrigemBaseCalcINSS_nfts
                info.ValINSS_nfts = ValINSS_nfts
                info.DeduzirNfINSS_nfts = DeduzirNfINSS_nfts
                info.ValBenSociais_nfts = ValBenSociais_nfts
                info.ValDesconto_nfts = ValDesconto_nfts
                info.IncideDescTotServ_nfts = IncideDescTotServ_nfts
                ' The CBS/IBS base, reduction, rate, effective rate and amount columns are copied
                ' straight through, with no null handling.
                info.ValBaseCBSIBS_nfts = ValBaseCBSIBS_nfts
                info.PorcentReducaoCBS_nfts = PorcentReducaoCBS_nfts
                info.PorcentReducaoIBS_nfts = PorcentReducaoIBS_nfts
                info.PorcCBS_nfts = PorcCBS_nfts
                info.PorcCBSEfetiva_nfts = PorcCBSEfetiva_nfts
                info.ValCBS_nfts = ValCBS_nfts
                info.PorcIBSUF_nfts = PorcIBSUF_nfts
                info.PorcIBSUFEfetiva_nfts = PorcIBSUFEfetiva_nfts
                info.ValIBSUF_nfts = ValIBSUF_nfts
                info.PorcIBSMunicipio_nfts = PorcIBSMunicipio_nfts
                info.PorcIBSMunicipioEfetiva_nfts = PorcIBSMunicipioEfetiva_nfts
                info.ValIBSMunicipio_nfts = ValIBSMunicipio_nfts

                ' An empty string counts as no code: with CodImpostoIRRF_nfts = "" the IRRF code
                ' column is set null in info rather than assigned. The five checks below follow
                ' the same rule.
                If String.IsNullOrEmpty(CodImpostoIRRF_nfts) Then
                    info.SetColumnNull(ColumnNames.CodImpostoIRRF_nfts)
                Else
                    info.CodImpostoIRRF_nfts = CodImpostoIRRF_nfts
                End If


                If String.IsNullOrEmpty(CodImpostoPIS_nfts) Then
                    info.SetColumnNull(ColumnNames.CodImpostoPIS_nfts)
                Else
                    info.CodImpostoPIS_nfts = CodImpostoPIS_nfts
                End If

                If String.IsNullOrEmpty(CodImpostoCOFINS_nfts) Then
                    info.SetColumnNull(ColumnNames.CodImpostoCOFINS_nfts)
                Else
                    info.CodImpostoCOFINS_nfts = CodImpostoCOFINS_nfts
                End If

                If String.IsNullOrEmpty(CodImpostoCSSL_nfts) Then
                    info.SetColumnNull(ColumnNames.CodImpostoCSSL_nfts)
                Else
                    info.CodImpostoCSSL_nfts = CodImpostoCSSL_nfts
                End If

                If String.IsNullOrEmpty(CodImpostoINSS_nfts) Then
                    info.SetColumnNull(ColumnNames.CodImpostoINSS_nfts)
                Else
                    info.CodImpostoINSS_nfts = CodImpostoINSS_nfts
                End If

                If String.IsNullOrEmpty(CodImpostoISS_nfts) Then
                    info.SetColumnNull(ColumnNames.CodImpostoISS_nfts)
                Else
                    info.CodImpostoISS_nfts = CodImpostoISS_nfts
                End If
                ' Copied as is; Validar checks this deduction together with ValIRRF_nfts.
                info.ValParcDeduzirIRRF_nfts = ValParcDeduzirIRRF_nfts

                info.ValBasePisDebito_nfts = ValBasePisDebito_nfts
                info.ValPisDebito_nfts = ValPisDebito_nfts
                info.ValBaseCofinsDebito_nfts = ValBaseCofinsDebito_nfts
                info.ValCofinsDebito_nfts = ValCofinsDebito_nfts
                info.PorcISSRetido_nfts = PorcISSRetido_nfts
                info.ValISSRetido_nfts = ValISSRetido_nfts
                ' Each NumCimp column follows the same pattern as ISSNota_nfts. The PIS, COFINS
                ' and CSLL ones are the codes Validar later hands to ValidarCodigoCSRF.
                If Me.IsColumnNullBase(ColumnNames.NumCimpISS_nfts) Then
                    info.SetColumnNull(info.ColumnNames.NumCimpISS_nfts)
                Else
                    info.NumCimpISS_nfts = NumCimpISS_nfts
                End If

                If Me.IsColumnNullBase(ColumnNames.NumCimpIRRF_nfts) Then
                    info.SetColumnNull(info.ColumnNames.NumCimpIRRF_nfts)
                Else
                    info.NumCimpIRRF_nfts = NumCimpIRRF_nfts
                End If

                If Me.IsColumnNullBase(ColumnNames.NumCimpPIS_nfts) Then
                    info.SetColumnNull(info.ColumnNames.NumCimpPIS_nfts)
                Else
                    info.NumCimpPIS_nfts = NumCimpPIS_nfts
                End If

                If Me.IsColumnNullBase(ColumnNames.NumCimpCOFINS_nfts) Then
                    info.SetColumnNull(info.ColumnNames.NumCimpCOFINS_nfts)
                Else
                    info.NumCimpCOFINS_nfts = NumCimpCOFINS_nfts
                End If

                If Me.IsColumnNullBase(ColumnNames.NumCimpCSLL_nfts) Then
                    info.SetColumnNull(info.ColumnNames.NumCimpCSLL_nfts)
                Else
                    info.NumCimpCSLL_nfts = NumCimpCSLL_nfts
                End If

                If Me.IsColumnNullBase(ColumnNames.NumCimpINSS_nfts) Then
                    info.SetColumnNull(info.ColumnNames.NumCimpINSS_nfts)
                Else
                    info.NumCimpINSS_nfts = NumCimpINSS_nfts
                End If

                Return info

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Runs every check in turn and never returns early. Each failure appends its message and
        ''' sets Sucesso to False, so one call reports all problems, and Sucesso stays True only
        ''' when no check failed. The company and note number come from nfSaida.xw, most totals from
        ''' nfSaida.NotaFiscalTotalServicos, and the CSRF codes from this instance. Exceptions
        ''' raised by the checks propagate to the caller.
        ''' </summary>
        Public Function Validar(ByVal nfSaida As NotaFiscalSaida) As ResultadoExecucao

            Dim resultado As New ResultadoExecucao
            Dim validacoes As New ValidacoesNotaFiscal
            Dim msgErro As String = ""
            ' These stay 0 when the matching column is null, so ValidarCodigoCSRF receives 0 for
            ' an absent code.
            Dim numCimpPIS As Integer = 0
            Dim numCimpCOFINS As Integer = 0
            Dim numCimpCSLL As Integer = 0
            Try
                resultado.Sucesso = True

                ' A company code of 0 or below counts as not informed.
                If nfSaida.xw.Empresa_nf <= 0 Then
                    resultado.AddMensagem("A Empresa de escrituração da nota fiscal não foi informada.")
                    resultado.Sucesso = False
                End If

                ' Number presence is decided by FoiInformadoNumeroNota on nfSaida.xw.NumNfAux_nf,
                ' not on this object's NumNf_nfts.
                If Not validacoes.FoiInformadoNumeroNota(nfSaida.xw.NumNfAux_nf) Then
                    resultado.AddMensagem("O número da nota fiscal não foi informado.")
                    resultado.Sucesso = False
                End If

                ' A False return from ValorNegativoOuMaiorPermitido is the failure case, and every
                ' range check below works the same way. CDbl only shapes the number shown in the
                ' message text.
                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.ValTotServ_nfts) Then
                    resultado.AddMensagem(String.Format("O valor total do serviço {0} está negativo/zerado ou maior que o valor máximo permitido pela base de dados.", CDbl(nfSaida.NotaFiscalTotalServicos.ValTotServ_nfts)))
                    resultado.Sucesso = False
                End If


                ' The ISS, IRRF, PIS, COFINS, CSSL and INSS groups each check the base percentage,
                ' base value, rate and amount, in that order. Each message tags its tax in
                ' brackets, so messages from different groups can be told apart.
                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.PorcBaseCalculoISS_nfts) Then
                    resultado.AddMensagem(String.Format("A porcentagem de base de cálculo {0} está negativa ou maior que o valor máximo permitido pela base de dados [ISS].", CDbl(nfSaida.NotaFiscalTotalServicos.PorcBaseCalculoISS_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.ValBaseCalculoISS_nfts) Then
                    resultado.AddMensagem(String.Format("O valor da base de cálculo {0} está negativo ou maior que o valor máximo permitido pela base de dados [ISS].", CDbl(nfSaida.NotaFiscalTotalServicos.ValBaseCalculoISS_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.PorcISS_nfts) Then
                    resultado.AddMensagem(String.Format("A porcentagem de [ISS] {0} está negativa ou maior que o valor máximo permitido pela base de dados.", CDbl(nfSaida.NotaFiscalTotalServicos.PorcISS_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.ValISS_nfts) Then
                    resultado.AddMensagem(String.Format("O valor de [ISS] {0} está negativo ou maior que o valor máximo permitido pela base de dados.", CDbl(nfSaida.NotaFiscalTotalServicos.ValISS_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.PorcBaseCalculoIRRF_nfts) Then
                    resultado.AddMensagem(String.Format("A porcentagem de base de cálculo {0} está negativa ou maior que o valor máximo permitido pela base de dados [IRRF].", CDbl(nfSaida.NotaFiscalTotalServicos.PorcBaseCalculoIRRF_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.ValBaseCalculoIRRF_nfts) Then
                    resultado.AddMensagem(String.Format("O valor da base de cálculo {0} está negativo ou maior que o valor máximo permitido pela base de dados [IRRF].", CDbl(nfSaida.NotaFiscalTotalServicos.ValBaseCalculoIRRF_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.PorcIRRF_nfts) Then
                    resultado.AddMensagem(String.Format("A porcentagem de [IRRF] {0} está negativa ou maior que o valor máximo permitido pela base de dados.", CDbl(nfSaida.NotaFiscalTotalServicos.PorcIRRF_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.ValIRRF_nfts) Then
                    resultado.AddMensagem(String.Format("O valor de [IRRF] {0} está negativo ou maior que o valor máximo permitido pela base de dados.", CDbl(nfSaida.NotaFiscalTotalServicos.ValIRRF_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.PorcBaseCalculoPIS_nfts) Then
                    resultado.AddMensagem(String.Format("A porcentagem de base de cálculo {0} está negativa ou maior que o valor máximo permitido pela base de dados [PIS].", CDbl(nfSaida.NotaFiscalTotalServicos.PorcBaseCalculoPIS_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.ValBaseCalculoPIS_nfts) Then
                    resultado.AddMensagem(String.Format("O valor da base de cálculo {0} está negativo ou maior que o valor máximo permitido pela base de dados [PIS].", CDbl(nfSaida.NotaFiscalTotalServicos.ValBaseCalculoPIS_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.PorcPIS_nfts) Then
                    resultado.AddMensagem(String.Format("A porcentagem de [PIS] {0} está negativa ou maior que o valor máximo permitido pela base de dados.", CDbl(nfSaida.NotaFiscalTotalServicos.PorcPIS_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.ValPIS_nfts) Then
                    resultado.AddMensagem(String.Format("O valor de [PIS] {0} está negativo ou maior que o valor máximo permitido pela base de dados.", CDbl(nfSaida.NotaFiscalTotalServicos.ValPIS_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.PorcBaseCalculoCOFINS_nfts) Then
                    resultado.AddMensagem(String.Format("A porcentagem de base de cálculo {0} está negativa ou maior que o valor máximo permitido pela base de dados [COFINS].", CDbl(nfSaida.NotaFiscalTotalServicos.PorcBaseCalculoCOFINS_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.ValBaseCalculoCOFINS_nfts) Then
                    resultado.AddMensagem(String.Format("O valor da base de cálculo {0} está negativo ou maior que o valor máximo permitido pela base de dados [COFINS].", CDbl(nfSaida.NotaFiscalTotalServicos.ValBaseCalculoCOFINS_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.PorcCOFINS_nfts) Then
                    resultado.AddMensagem(String.Format("A porcentagem de [COFINS] {0} está negativa ou maior que o valor máximo permitido pela base de dados.", CDbl(nfSaida.NotaFiscalTotalServicos.PorcCOFINS_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.ValCOFINS_nfts) Then
                    resultado.AddMensagem(String.Format("O valor de [COFINS] {0} está negativo ou maior que o valor máximo permitido pela base de dados.", CDbl(nfSaida.NotaFiscalTotalServicos.ValCOFINS_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.PorcBaseCalculoCSSL_nfts) Then
                    resultado.AddMensagem(String.Format("A porcentagem de base de cálculo {0} está negativa ou maior que o valor máximo permitido pela base de dados [CSSL].", CDbl(nfSaida.NotaFiscalTotalServicos.PorcBaseCalculoCSSL_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.ValBaseCalculoCSSL_nfts) Then
                    resultado.AddMensagem(String.Format("O valor da base de cálculo {0} está negativo ou maior que o valor máximo permitido pela base de dados [CSSL].", CDbl(nfSaida.NotaFiscalTotalServicos.ValBaseCalculoCSSL_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.PorcCSSL_nfts) Then
                    resultado.AddMensagem(String.Format("A porcentagem de [CSSL] {0} está negativa ou maior que o valor máximo permitido pela base de dados.", CDbl(nfSaida.NotaFiscalTotalServicos.PorcCSSL_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.ValCSSL_nfts) Then
                    resultado.AddMensagem(String.Format("O valor de [CSSL] {0} está negativo ou maior que o valor máximo permitido pela base de dados.", CDbl(nfSaida.NotaFiscalTotalServicos.ValCSSL_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.PorcBaseCalculoINSS_nfts) Then
                    resultado.AddMensagem(String.Format("A porcentagem de base de cálculo {0} está negativa ou maior que o valor máximo permitido pela base de dados [INSS].", CDbl(nfSaida.NotaFiscalTotalServicos.PorcBaseCalculoINSS_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.ValBaseCalculoINSS_nfts) Then
                    resultado.AddMensagem(String.Format("O valor da base de cálculo {0} está negativo ou maior que o valor máximo permitido pela base de dados [INSS].", CDbl(nfSaida.NotaFiscalTotalServicos.ValBaseCalculoINSS_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.PorcINSS_nfts) Then
                    resultado.AddMensagem(String.Format("A porcentagem de [INSS] {0} está negativa ou maior que o valor máximo permitido pela base de dados.", CDbl(nfSaida.NotaFiscalTotalServicos.PorcINSS_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.ValINSS_nfts) Then
                    resultado.AddMensagem(String.Format("O valor de [INSS] {0} está negativo ou maior que o valor máximo permitido pela base de dados.", CDbl(nfSaida.NotaFiscalTotalServicos.ValINSS_nfts)))
                    resultado.Sucesso = False
                End If

                ' Social benefits is the last of the plain value checks. The discount, retained
                ' ISS, CBS/IBS columns and the PIS/COFINS debit amounts are not range-checked in
                ' this method.
                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.ValBenSociais_nfts) Then
                    resultado.AddMensagem(String.Format("O valor de benefícios sociais {0} está negativo ou maior que o valor máximo permitido pela base de dados.", CDbl(nfSaida.NotaFiscalTotalServicos.ValBenSociais_nfts)))
                    resultado.Sucesso = False
                End If

                ' The sense is reversed here: a True result from
                ' FoiInformadoValorImpostoComDeducao is the error. Per the message, an IRRF amount
                ' of zero or less is rejected when ValParcDeduzirIRRF_nfts carries a deduction.
                If validacoes.FoiInformadoValorImpostoComDeducao(nfSaida.NotaFiscalTotalServicos.ValIRRF_nfts, nfSaida.NotaFiscalTotalServicos.ValParcDeduzirIRRF_nfts) Then
                    resultado.AddMensagem(String.Format("O valor do imposto {0} não poderá ser zero ou negativo se possuir valor de dedução.", CDbl(nfSaida.NotaFiscalTotalServicos.ValIRRF_nfts)))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(nfSaida.NotaFiscalTotalServicos.ValBasePisDebito_nfts) Then
                    ' Unlike the checks above, this message formats the raw value without CDbl.
                    resultado.AddMensagem(String.Format("O valor da base Pis débito {0} está negativo ou maior que o valor máximo permitido pela base de dados.", nfSaida.NotaFiscalTotalServicos.ValBasePisDebito_nfts))
                    resultado.Sucesso = False
                End If

                If Not validacoes.ValorNegativoOuMaiorPermitido(Me.ValBaseCofinsDebito_nfts) Then
                    resultado.AddMensagem(String.Format("O valor da base Cofins débito {0} está negativo ou maior que o valor máximo permitido pela base de dados.", nfSaida.NotaFiscalTotalServicos.ValBaseCofinsDebito_nfts))
                    resultado.Sucesso = False
                End If

                ' The CSRF codes are read from this object, not from nfSaida; a null column leaves
                ' the 0 set above, so for example only a PIS code of 5 would pass
                ' ValidarCodigoCSRF as (5, 0, 0).
                If Not Me.IsColumnNullBase(Me.ColumnNames.NumCimpPIS_nfts) Then
                    numCimpPIS = Me.NumCimpPIS_nfts
                End If

                If Not Me.IsColumnNullBase(Me.ColumnNames.NumCimpCOFINS_nfts) Then
                    numCimpCOFINS = Me.NumCimpCOFINS_nfts
                End If

                If Not Me.IsColumnNullBase(Me.ColumnNames.NumCimpCSLL_nfts) Then
                    numCimpCSLL = Me.NumCimpCSLL_nfts
                End If

                ' ValidarCodigoCSRF reports through its returned text, and the three True flags
                ' are passed as they stand; any non-empty text is added as one message and marks
                ' the result as failed.
                msgErro = validacoes.ValidarCodigoCSRF(numCimpPIS, numCimpCOFINS, numCimpCSLL, True, True, True)

                If msgErro <> "" Then
                    resultado.AddMensagem(msgErro)
                    resultado.Sucesso = False
                End If

                Return resultado

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Loads one row by company and invoice number with hand-written SQL that lists every
        ''' column explicitly, so a column not named in the SELECT is not read by this method. For
        ''' codEmpresa 3 and numNf 120 the filter becomes WHERE Empresa_nfts = 3 And NumNf_nfts =
        ''' 120, since both arguments are integers formatted as plain numbers.
        ''' </summary>
        Public Function BuscarNotaFiscalTotalServico(ByVal codEmpresa As Integer, ByVal numNf As Integer) As NotaFiscalTotalServico

            Dim totServ As New NotaFiscalTotalServico

            Try
                Dim query As String = String.Format("SELECT
	                Empresa_nfts,
	                NumNf_nfts,
	                ValTotServ_nfts,
	                ISSNota_nfts,
	                PorcBaseCalculoISS_nfts,
	                ValBaseCalculoISS_nfts,
	                PorcISS_nfts,
	                OrigemBaseCalcISS_nfts,
	                ValISS_nfts,
	                DeduzirNfISS_nfts,
	                PorcBaseCalculoIRRF_nfts,
	                ValBaseCalculoIRRF_nfts,
	                PorcIRRF_nfts,
	                OrigemBaseCalcIRRF_nfts,
	                ValIRRF_nfts,
	                DeduzirNfIRRF_nfts,
	                PorcBaseCalculoPIS_nfts,
	                ValBaseCalculoPIS_nfts,
	                PorcPIS_nfts,
	                OrigemBaseCalcPIS_nfts,
	                ValPIS_nfts,
	                DeduzirNfPIS_nfts,
	                PorcBaseCalculoCOFINS_nfts,
	                ValBaseCalculoCOFINS_nfts,
	                PorcCOFINS_nfts,
	                OrigemBaseCalcCOFINS_nfts,
	                ValCOFINS_nfts,
	                DeduzirNfCOFINS_nfts,
	                PorcBaseCalculoCSSL_nfts,
	                ValBaseCalculoCSSL_nfts,
	                PorcCSSL_nfts,
	                OrigemBaseCalcCSSL_nfts,
	                ValCSSL_nfts,
	                DeduzirNfCSSL_nfts,
	                PorcBaseCalculoINSS_nfts,
	                ValBaseCalculoINSS_nfts,
	                PorcINSS_nfts,
	                OrigemBaseCalcINSS_nfts,
	                ValINSS_nfts,
	                DeduzirNfINSS_nfts,
	                ValBenSociais_nfts,
	                ValDesconto_nfts,
	                IncideDescTotServ_nfts,
	                CodImpostoIRRF_nfts,
	                CodImpostoPIS_nfts,
	                CodImpostoCOFINS_nfts,
	                CodImpostoCSSL_nfts,
	                CodImpostoINSS_nfts,
	                CodImpostoISS_nfts,
	                ValParcDeduzirIRRF_nfts,
	                ValBasePisDebito_nfts,
	                ValPisDebito_nfts,
	                ValBaseCofinsDebito_nfts,
	                ValCofinsDebito_nfts,
	                PorcISSRetido_nfts,
	                ValISSRetido_nfts,
	                NumCimpISS_nfts,
	                NumCimpIRRF_nfts,
	                NumCimpPIS_nfts,
	                NumCimpCOFINS_nfts,
	                NumCimpCSLL_nfts,
	                NumCimpINSS_nfts,
                    ValBaseCBSIBS_nfts,
	                PorcCBS_nfts,
	                ValCBS_nfts,
	                PorcIBSUF_nfts,
	                ValIBSUF_nfts,
	                PorcIBSMunicipio_nfts,
	                ValIBSMunicipio_nfts,
                    PorcentReducaoCBS_nfts,
                    PorcentReducaoIBS_nfts,
                    PorcCBSEfetiva_nfts,
                    PorcIBSUFEfetiva_nfts,
                    PorcIBSMunicipioEfetiva_nfts
                FROM
	                NotaFiscalTotalServico
                WHERE
	                Empresa_nfts = {0}
	                And NumNf_nfts = {1} ", codEmpresa, numNf)

                ' loadDefaultView runs the query text and fills totServ, which is returned; this
                ' instance's own fields are left unchanged, unlike a load through the object
                ' itself.
                totServ.loadDefaultView(query)

                Return totServ
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Reads the non-public instance field named "_" plus the column name; for example,
        ''' "NumCimpPIS_nfts" reads _NumCimpPIS_nfts. It returns True only when the field's value is
        ''' Nothing, as with an unset reference or a Nullable without a value. The lookup runs on
        ''' Me.GetType().BaseType, which is NotaFiscalTotalServicoInfo when the object is exactly
        ''' this class. A name with no such field makes GetField return Nothing, and the GetValue
        ''' call then throws a NullReferenceException.
        ''' </summary>
        Public Function IsColumnNullBase(ByVal columnName As String) As Boolean
            If IsNothing(Me.GetType().BaseType.GetField("_" & columnName, System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic).GetValue(Me)) Then
                Return True
            Else
                Return False
            End If
        End Function


        ''' <summary>
        ''' Uses the same field lookup as IsColumnNullBase, then clears the field. A field whose
        ''' type name is exactly Int64 gets 0, because CType(Nothing, Int64) is the Int64 default,
        ''' so that column then reads as 0, not null. A Nullable(Of Int64) field has the type name
        ''' Nullable`1, takes the other branch and gets Nothing.
        ''' </summary>
        Public Sub SetColumnNullBase(ByVal columnName As String)
            Dim obj As System.Reflection.FieldInfo = Me.GetType().BaseType.GetField("_" & columnName, System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
            If obj.FieldType.Name = "Int64" Then
                obj.SetValue(Me, CType(Nothing, Int64))
            Else
                obj.SetValue(Me, Nothing)
            End If

        End Sub

    End Class
End Namespace
