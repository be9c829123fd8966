' Holds the service and tax totals row of an incoming invoice (total service value plus ISS, IRRF,
' PIS, COFINS, CSLL, INSS, CBS and IBS rates, bases and amounts) and the operations that find,
' delete, validate and insert it. The class inherits its column values from the info type and
' hands them to a NotaFiscalEntTotalServico data object, which does the querying, primary-key
' loading, deleting and inserting. Validar inspects the inherited values and gathers every problem
' into one ResultadoExecucao. Salvar copies the values into a fresh info object through
' PreencherInfo and inserts it, but it does not call Validar. IsColumnNullBase and
' SetColumnNullBase use reflection on the base type's private backing fields to test or clear a
' column's null state.
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Reflection
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal.Validacoes

Namespace ClassesDeNegocio.NFEntrada

    ''' <summary>
    ''' The instance itself carries the row being validated or saved, because the column properties
    ''' come from the inherited info type. Excluir() and Salvar therefore act on whatever values the
    ''' caller set on this object beforehand.
    ''' </summary>
    Public Class NotaFiscalEntTotalServicos
        Inherits NotaFiscalEntTotalServicoInfo
        ''' <summary>
        ''' Finds the rows matching a company and invoice number and returns them as an ADO
        ''' Recordset. No instance state is read or changed, so the method can be called on an empty
        ''' object.
        ''' </summary>
        Public Function BuscarNotaFiscalEntTotalServico(ByVal CodigoEmpresa As Integer, ByVal NumeroNF As Integer) As Recordset
            Dim objNF As New NotaFiscalEntTotalServico
            Try
                ' Both filters are set on the data object's Where clause, and Load("AND") joins
                ' them, so a row must match the company and the invoice number together.
                objNF.Where.Empresa_nfets.Value = CodigoEmpresa
                objNF.Where.NumNfe_nfets.Value = NumeroNF
                objNF.Query.Load("AND")
                Return objNF.DefaultView
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Deletes the stored row whose key equals this object's own Empresa_nfets and
        ''' NumNfe_nfets. If no row has that key, LoadByPrimaryKey returns False and the method ends
        ''' without deleting anything or raising an error.
        ''' </summary>
        Public Sub Excluir()
            Dim objNotafiscal As New NotaFiscalEntTotalServico
            Dim objFilter As New NotaFiscalEntTotalServicoInfo

            Try
                ' The row is loaded first so that Delete receives the stored values from
                ' GetInfoData rather than this object's possibly edited ones; only the key from
                ' this instance is used.
                If objNotafiscal.LoadByPrimaryKey(Empresa_nfets, NumNfe_nfets) Then
                    objFilter = objNotafiscal.GetInfoData
                    objNotafiscal.Delete(objFilter)
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Same delete flow as the parameterless overload, but the key comes from the arguments
        ''' instead of from this instance. A key with no stored row is silently ignored.
        ''' </summary>
        Public Sub Excluir(ByVal CodigoEmpresa As Integer, ByVal NumeroNota As Integer)
            Dim objNotafiscal As New NotaFiscalEntTotalServico
            Dim objFilter As New NotaFiscalEntTotalServicoInfo

            Try

                If objNotafiscal.LoadByPrimaryKey(CodigoEmpresa, NumeroNota) Then
                    objFilter = objNotafiscal.GetInfoData
                    objNotafiscal.Delete(objFilter)
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Inserts this object's values as a new row. No validation runs here, so a caller that
        ''' wants the checks must call Validar first and look at Sucesso before saving. Any failure
        ''' from PreencherInfo or Insert is rethrown unchanged.
        ''' </summary>
        Public Sub Salvar()
            Dim objNF As New NotaFiscalEntTotalServico
            Dim objFilter As New NotaFiscalEntTotalServicoInfo
            Try
                ' The values are copied into a separate info object, so that columns meant to be
                ' empty can be marked null explicitly before Insert sees them.
                objFilter = PreencherInfo()
                objNF.Insert(objFilter)
            Catch ex As Exception
                Throw
            End Try

        End Sub
        ''' <summary>
        ''' Runs every check in turn without stopping at the first failure. Each failed check adds
        ''' its own message and sets Sucesso to False, so the caller gets the full list at once. For
        ''' example, a company of 0 with no invoice number yields two messages and Sucesso False.
        ''' </summary>
        Public Function Validar() As ResultadoExecucao
            Dim resultadoExecucao As New ResultadoExecucao, objValidacoes As New ValidacoesNotaFiscal, objCodigoServicos As New GerCodigoServicos
            Dim MensagensDeAlerta As String = "", MaxValueCIMP As Double = "999999999999,99"
            Dim numCimpPis As Integer = 0, numCimpCofins As Integer = 0, numCimpCSLL As Integer = 0
            Try
                ' Sucesso starts as True and can only be switched to False below, so the result is
                ' True exactly when no check added a message.
                resultadoExecucao.Sucesso = True
                ' Any company code of zero or below counts as not provided.
                If Empresa_nfets <= 0 Then
                    resultadoExecucao.AddMensagem("A Empresa de escrituração da nota fiscal não foi informada.")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.FoiInformadoNumeroNota(NumNfe_nfets) Then
                    resultadoExecucao.AddMensagem("O número da nota fiscal não foi informado.")
                    resultadoExecucao.Sucesso = False
                End If

                ' ValorNegativoOuMaiorPermitido is read as a pass check: a False result is a
                ' failure. For the total service value, the message also names zero as a failure
                ' reason. The same pattern repeats below for each tax's base percentage, base
                ' value, rate and amount.
                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(ValTotServ_nfets)) Then
                    resultadoExecucao.AddMensagem("O valor total do serviço [" & ValTotServ_nfets & "] está negativo/zerado ou maior que o valor máximo permitido pela base de dados.")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(PorcBaseCalculoISS_nfets)) Then
                    resultadoExecucao.AddMensagem("A porcentagem de base de cálculo [" & PorcBaseCalculoISS_nfets & "] está negativa ou maior que o valor máximo permitido pela base de dados [ISS].")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(ValBaseCalculoISS_nfets)) Then
                    resultadoExecucao.AddMensagem("O valor da base de cálculo [" & ValBaseCalculoISS_nfets & "] está negativo ou maior que o valor máximo permitido pela base de dados [ISS].")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(PorcISS_nfets)) Then
                    resultadoExecucao.AddMensagem("A porcentagem de [ISS] [" & PorcISS_nfets & "] está negativa ou maior que o valor máximo permitido pela base de dados.")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(ValISS_nfets)) Then
                    resultadoExecucao.AddMensagem("O valor de [ISS] [" & ValISS_nfets & "] está negativo ou maior que o valor máximo permitido pela base de dados.")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(PorcBaseCalculoIRRF_nfets)) Then
                    resultadoExecucao.AddMensagem("A porcentagem de base de cálculo [" & PorcBaseCalculoIRRF_nfets & "] está negativa ou maior que o valor máximo permitido pela base de dados [IRRF].")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(ValBaseCalculoIRRF_nfets)) Then
                    resultadoExecucao.AddMensagem("O valor da base de cálculo [" & ValBaseCalculoIRRF_nfets & "] está negativo ou maior que o valor máximo permitido pela base de dados [IRRF].")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(PorcIRRF_nfets)) Then
                    resultadoExecucao.AddMensagem("A porcentagem de [IRRF] [" & PorcIRRF_nfets & "] está negativa ou maior que o valor máximo permitido pela base de dados.")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(ValIRRF_nfets)) Then
                    resultadoExecucao.AddMensagem("O valor de [IRRF] [" & ValIRRF_nfets & "] está negativo ou maior que o valor máximo permitido pela base de dados.")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(PorcBaseCalculoPIS_nfets)) Then
                    resultadoExecucao.AddMensagem("A porcentagem de base de cálculo [" & PorcBaseCalculoPIS_nfets & "] está negativa ou maior que o valor máximo permitido pela base de dados [PIS].")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(ValBaseCalculoPIS_nfets)) Then
                    resultadoExecucao.AddMensagem("O valor da base de cálculo [" & ValBaseCalculoPIS_nfets & "] está negativo ou maior que o valor máximo permitido pela base de dados [PIS].")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(PorcPIS_nfets)) Then
                    resultadoExecucao.AddMensagem("A porcentagem de [PIS] [" & PorcPIS_nfets & "] está negativa ou maior que o valor máximo permitido pela base de dados.")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(ValPIS_nfets)) Then
                    resultadoExecucao.AddMensagem("O valor de [PIS] [" & ValPIS_nfets & "] está negativo ou maior que o valor máximo permitido pela base de dados.")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(PorcBaseCalculoCOFINS_nfets)) Then
                    resultadoExecucao.AddMensagem("A porcentagem de base de cálculo [" & PorcBaseCalculoCOFINS_nfets & "] está negativa ou maior que o valor máximo permitido pela base de dados [COFINS].")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(ValBaseCalculoCOFINS_nfets)) Then
                    resultadoExecucao.AddMensagem("O valor da base de cálculo [" & ValBaseCalculoCOFINS_nfets & "] está negativo ou maior que o valor máximo permitido pela base de dados [COFINS].")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(PorcCOFINS_nfets)) Then
                    resultadoExecucao.AddMensagem("A porcentagem de [COFINS] [" & PorcCOFINS_nfets & "] está negativa ou maior que o valor máximo permitido pela base de dados.")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(ValCOFINS_nfets)) Then
                    resultadoExecucao.AddMensagem("O valor de [COFINS] [" & ValCOFINS_nfets & "] está negativo ou maior que o valor máximo permitido pela base de dados.")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(PorcBaseCalculoCSSL_nfets)) Then
                    resultadoExecucao.AddMensagem("A porcentagem de base de cálculo [" & PorcBaseCalculoCSSL_nfets & "] está negativa ou maior que o valor máximo permitido pela base de dados [CSSL].")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(ValBaseCalculoCSSL_nfets)) Then
                    resultadoExecucao.AddMensagem("O valor da base de cálculo [" & ValBaseCalculoCSSL_nfets & "] está negativo ou maior que o valor máximo permitido pela base de dados [CSSL].")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(PorcCSSL_nfets)) Then
                    resultadoExecucao.AddMensagem("A porcentagem de [CSSL] [" & PorcCSSL_nfets & "] está negativa ou maior que o valor máximo permitido pela base de dados.")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(ValCSSL_nfets)) Then
                    resultadoExecucao.AddMensagem("O valor de [CSSL] [" & ValCSSL_nfets & "] está negativo ou maior que o valor máximo permitido pela base de dados.")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(PorcBaseCalculoINSS_nfets)) Then
                    resultadoExecucao.AddMensagem("A porcentagem de base de cálculo [" & PorcBaseCalculoINSS_nfets & "] está negativa ou maior que o valor máximo permitido pela base de dados [INSS].")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(ValBaseCalculoINSS_nfets)) Then
                    resultadoExecucao.AddMensagem("O valor da base de cálculo [" & ValBaseCalculoINSS_nfets & "] está negativo ou maior que o valor máximo permitido pela base de dados [INSS].")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(PorcINSS_nfets)) Then
                    resultadoExecucao.AddMensagem("A porcentagem de [INSS] [" & PorcINSS_nfets & "] está negativa ou maior que o valor máximo permitido pela base de dados.")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(ValINSS_nfets)) Then
                    resultadoExecucao.AddMensagem("O valor de [INSS] [" & ValINSS_nfets & "] está negativo ou maior que o valor máximo permitido pela base de dados.")
                    resultadoExecucao.Sucesso = False
                End If

                ' Benefícios sociais goes through the same range check as the tax amounts;
                ' PreencherInfo also carries it into the saved row.
                If Not objValidacoes.ValorNegativoOuMaiorPermitido(CDbl(ValBenSociais_nfets)) Then
                    resultadoExecucao.AddMensagem("O valor de benefícios sociais [" & ValBenSociais_nfets & "] está negativo ou maior que o valor máximo permitido pela base de dados.")
                    resultadoExecucao.Sucesso = False
                End If

                ' Unlike the range checks above, a True result from
                ' FoiInformadoValorImpostoComDeducao is the failure. According to the message,
                ' this happens when an IRRF deduction is given while the IRRF amount is zero or
                ' negative.
                If objValidacoes.FoiInformadoValorImpostoComDeducao(CDbl(ValIRRF_nfets), CDbl(ValParcDeduzirIRRF_nfets)) Then
                    resultadoExecucao.AddMensagem("O valor do imposto [" & ValIRRF_nfets & "] não poderá ser zero ou negativo se possuir valor de dedução.")
                    resultadoExecucao.Sucesso = False
                End If


                ' The credit bases are passed without CDbl, unlike the earlier checks, so they
                ' reach the validator in whatever type the properties expose.
                If Not objValidacoes.ValorNegativoOuMaiorPermitido(ValBasePisCredito_nfets) Then
                    resultadoExecucao.AddMensagem("O valor da base Pis crédito [" & ValBasePisCredito_nfets & "] está negativo ou maior que o valor máximo permitido pela base de dados.")
                    resultadoExecucao.Sucesso = False
                End If

                If Not objValidacoes.ValorNegativoOuMaiorPermitido(ValBaseCofinsCredito_nfets) Then
                    resultadoExecucao.AddMensagem("O valor da base Cofins crédito [" & ValBaseCofinsCredito_nfets & "] está negativo ou maior que o valor máximo permitido pela base de dados.")
                    resultadoExecucao.Sucesso = False
                End If

                ' A null NumCimp column leaves its local at 0, so ValidarCodigoCSRF always
                ' receives three integers. For example, a null PIS code with COFINS set to 5 is
                ' passed on as (0, 5, ...).
                If Not IsColumnNullBase(ColumnNames.NumCimpPIS_nfets) Then
                    numCimpPis = NumCimpPIS_nfets
                End If

                If Not IsColumnNullBase(ColumnNames.NumCimpCOFINS_nfets) Then
                    numCimpCofins = NumCimpCOFINS_nfets
                End If

                ' MensagensDeAlerta is still empty at this point, so only the null test decides
                ' whether the CSLL code is read.
                If Not IsColumnNullBase(ColumnNames.NumCimpCSLL_nfets) And MensagensDeAlerta = "" Then
                    numCimpCSLL = NumCimpCSLL_nfets
                End If

                ' The three True flags are passed for all three codes; the returned text is empty
                ' when the codes are accepted and otherwise holds the alert added as a single
                ' message below.
                MensagensDeAlerta = objValidacoes.ValidarCodigoCSRF(numCimpPis,
                                                                    numCimpCofins,
                                                                    numCimpCSLL,
                                                                    True, True, True)

                If MensagensDeAlerta <> "" Then
                    resultadoExecucao.AddMensagem(MensagensDeAlerta)
                    resultadoExecucao.Sucesso = False
                End If


                ' Assigning to the function name sets the return value; the method returns the
                ' same ResultadoExecucao that the checks filled.
                Validar = resultadoExecucao

            Catch
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Builds a new info object from this instance's values for Insert. Plain values are copied
        ''' as they are. The nullable code columns get special handling: a text code that is null or
        ''' empty is stored as a null column. A NumCimp or TipoINSSAdicional whose backing field is
        ''' Nothing is marked null with SetColumnNull, and only otherwise is its value copied.
        ''' </summary>
        Private Function PreencherInfo() As NotaFiscalEntTotalServicoInfo
            Dim objNotafiscal As New NotaFiscalEntTotalServicoInfo
            Try
                objNotafiscal.Empresa_nfets = Me.Empresa_nfets
                objNotafiscal.NumNfe_nfets = Me.NumNfe_nfets
                objNotafiscal.ISSNota_nfets = Me.ISSNota_nfets
                objNotafiscal.PorcISS_nfets = Me.PorcISS_nfets
                objNotafiscal.ValTotServ_nfets = Me.ValTotServ_nfets
                objNotafiscal.OrigemBaseCalcISS_nfets = Me.OrigemBaseCalcISS_nfets
                objNotafiscal.ValISS_nfets = Me.ValISS_nfets
                objNotafiscal.DeduzirNfISS_nfets = Me.DeduzirNfISS_nfets

                objNotafiscal.PorcIRRF_nfets = Me.PorcIRRF_nfets
                objNotafiscal.OrigemBaseCalcIRRF_nfets = Me.OrigemBaseCalcIRRF_nfets
                objNotafiscal.ValIRRF_nfets = Me.ValIRRF_nfets
                objNotafiscal.DeduzirNfIRRF_nfets = Me.DeduzirNfIRRF_nfets

                objNotafiscal.PorcPIS_nfets = Me.PorcPIS_nfets
                objNotafiscal.OrigemBaseCalcPIS_nfets = Me.OrigemBaseCalcPIS_nfets
                objNotafiscal.ValPIS_nfets = Me.ValPIS_nfets
                objNotafiscal.DeduzirNfPIS_nfets = Me.DeduzirNfPIS_nfets
                objNotafiscal.PorcCOFINS_nfets = Me.PorcCOFINS_nfets
                objNotafiscal.OrigemBaseCalcCOFINS_nfets = Me.OrigemBaseCalcCOFINS_nfets
                objNotafiscal.ValCOFINS_nfets = Me.ValCOFINS_nfets
                objNotafiscal.DeduzirNfCOFINS_nfets = Me.DeduzirNfCOFINS_nfets
                objNotafiscal.PorcCSSL_nfets = Me.PorcCSSL_nfets
                objNotafiscal.OrigemBaseCalcCSSL_nfets = Me.OrigemBaseCalcCSSL_nfets
                objNotafiscal.ValCSSL_nfets = Me.ValCSSL_nfets
                objNotafiscal.DeduzirNfCSSL_nfets = Me.DeduzirNfCSSL_nfets
                objNotafiscal.PorcINSS_nfets = Me.PorcINSS_nfets
                objNotafiscal.OrigemBaseCalcINSS_nfets = Me.OrigemBaseCalcINSS_nfets
                objNotafiscal.ValINSS_nfets = Me.ValINSS_nfets
                objNotafiscal.DeduzirNfINSS_nfets = Me.DeduzirNfINSS_nfets

                objNotafiscal.ValBenSociais_nfets = Me.ValBenSociais_nfets
                objNotafiscal.PorcBaseCalculoINSSAdicional_nfets = Me.PorcBaseCalculoINSSAdicional_nfets
                objNotafiscal.ValBaseCalculoINSSAdicional_nfets = Me.ValBaseCalculoINSSAdicional_nfets
                objNotafiscal.PorcINSSAdicional_nfets = Me.PorcINSSAdicional_nfets
                objNotafiscal.OrigemBaseCalcINSSAdicional_nfets = Me.OrigemBaseCalcINSSAdicional_nfets
                objNotafiscal.ValINSSAdicional_nfets = Me.ValINSSAdicional_nfets
                objNotafiscal.DeduzirNfINSSAdicional_nfets = Me.DeduzirNfINSSAdicional_nfets
                ' The null state is read from the base type's backing field rather than from the
                ' property, and reproduced on the copy with SetColumnNull.
                If IsColumnNullBase(ColumnNames.TipoINSSAdicional_nfets) Then
                    objNotafiscal.SetColumnNull(objNotafiscal.ColumnNames.TipoINSSAdicional_nfets)
                Else
                    objNotafiscal.TipoINSSAdicional_nfets = Me.TipoINSSAdicional_nfets
                End If

                ' String.IsNullOrEmpty treats an empty string like Nothing, so an empty tax code
                ' reaches the database as a null column rather than as "". The same rule applies
                ' to each CodImposto column that follows.
                If String.IsNullOrEmpty(Me.CodImpostoIRRF_nfets) Then
                    objNotafiscal.SetColumnNull(objNotafiscal.ColumnNames.CodImpostoIRRF_nfets)
                Else
                    objNotafiscal.CodImpostoIRRF_nfets = Me.CodImpostoIRRF_nfets
                End If

                If String.IsNullOrEmpty(Me.CodImpostoPIS_nfets) Then
                    objNotafiscal.SetColumnNull(objNotafiscal.ColumnNames.CodImpostoPIS_nfets)
                Else
                    objNotafiscal.CodImpostoPIS_nfets = Me.CodImpostoPIS_nfets
                End If

                If String.IsNullOrEmpty(Me.CodImpostoCOFINS_nfets) Then
                    objNotafiscal.SetColumnNull(objNotafiscal.ColumnNames.CodImpostoCOFINS_nfets)
                Else
                    objNotafiscal.CodImpostoCOFINS_nfets = Me.CodImpostoCOFINS_nfets
                End If

                If String.IsNullOrEmpty(Me.CodImpostoCSSL_nfets) Then
                    objNotafiscal.SetColumnNull(objNotafiscal.ColumnNames.CodImpostoCSSL_nfets)
                Else
                    objNotafiscal.CodImpostoCSSL_nfets = Me.CodImpostoCSSL_nfets
                End If

                If String.IsNullOrEmpty(Me.CodImpostoINSS_nfets) Then
                    objNotafiscal.SetColumnNull(objNotafiscal.ColumnNames.CodImpostoINSS_nfets)
                Else
                    objNotafiscal.CodImpostoINSS_nfets = Me.CodImpostoINSS_nfets
                End If

                If String.IsNullOrEmpty(Me.CodImpostoISS_nfets) Then
                    objNotafiscal.SetColumnNull(objNotafiscal.ColumnNames.CodImpostoISS_nfets)
                Else
                    objNotafiscal.CodImpostoISS_nfets = Me.CodImpostoISS_nfets
                End If

                If String.IsNullOrEmpty(Me.CodImpostoCBS_nfets) Then
                    objNotafiscal.SetColumnNull(objNotafiscal.ColumnNames.CodImpostoCBS_nfets)
                Else
                    objNotafiscal.CodImpostoCBS_nfets = Me.CodImpostoCBS_nfets
                End If

                If String.IsNullOrEmpty(Me.CodImpostoIBSUF_nfets) Then
                    objNotafiscal.SetColumnNull(objNotafiscal.ColumnNames.CodImpostoIBSUF_nfets)
                Else
                    objNotafiscal.CodImpostoIBSUF_nfets = Me.CodImpostoIBSUF_nfets
                End If

                If String.IsNullOrEmpty(Me.CodImpostoIBSMun_nfets) Then
                    objNotafiscal.SetColumnNull(objNotafiscal.ColumnNames.CodImpostoIBSMun_nfets)
                Else
                    objNotafiscal.CodImpostoIBSMun_nfets = Me.CodImpostoIBSMun_nfets
                End If

                objNotafiscal.PorcBaseCalculoISS_nfets = Me.PorcBaseCalculoISS_nfets
                objNotafiscal.ValBaseCalculoISS_nfets = Me.ValBaseCalculoISS_nfets

                objNotafiscal.PorcBaseCalculoIRRF_nfets = Me.PorcBaseCalculoIRRF_nfets
                objNotafiscal.ValBaseCalculoIRRF_nfets = Me.ValBaseCalculoIRRF_nfets

                objNotafiscal.PorcBaseCalculoPIS_nfets = Me.PorcBaseCalculoPIS_nfets
                objNotafiscal.ValBaseCalculoPIS_nfets = Me.ValBaseCalculoPIS_nfets

                objNotafiscal.PorcBaseCalculoCOFINS_nfets = Me.PorcBaseCalculoCOFINS_nfets
                objNotafiscal.ValBaseCalculoCOFINS_nfets = Me.ValBaseCalculoCOFINS_nfets

                objNotafiscal.PorcBaseCalculoCSSL_nfets = Me.PorcBaseCalculoCSSL_nfets
                objNotafiscal.ValBaseCalculoCSSL_nfets = Me.ValBaseCalculoCSSL_nfets

                objNotafiscal.PorcBaseCalculoINSS_nfets = Me.PorcBaseCalculoINSS_nfets
                objNotafiscal.ValBaseCalculoINSS_nfets = Me.ValBaseCalculoINSS_nfets

                objNotafiscal.ValParcDeduzirIRRF_nfets = Me.ValParcDeduzirIRRF_nfets

                objNotafiscal.ValBasePisCredito_nfets = Me.ValBasePisCredito_nfets
                objNotafiscal.ValPisCredito_nfets = Me.ValPisCredito_nfets
                objNotafiscal.ValBaseCofinsCredito_nfets = Me.ValBaseCofinsCredito_nfets
                objNotafiscal.ValCofinsCredito_nfets = Me.ValCofinsCredito_nfets

                ' The NumCimp columns use the backing-field test rather than a value test, so a
                ' stored code is copied even when it is 0, and only a field that is truly Nothing
                ' becomes null.
                If IsColumnNullBase(ColumnNames.NumCimpISS_nfets) Then
                    objNotafiscal.SetColumnNull(objNotafiscal.ColumnNames.NumCimpISS_nfets)
                Else
                    objNotafiscal.NumCimpISS_nfets = Me.NumCimpISS_nfets
                End If

                If IsColumnNullBase(ColumnNames.NumCimpIRRF_nfets) Then
                    objNotafiscal.SetColumnNull(objNotafiscal.ColumnNames.NumCimpIRRF_nfets)
                Else
                    objNotafiscal.NumCimpIRRF_nfets = Me.NumCimpIRRF_nfets
                End If

                If IsColumnNullBase(ColumnNames.NumCimpPIS_nfets) Then
                    objNotafiscal.SetColumnNull(objNotafiscal.ColumnNames.NumCimpPIS_nfets)
                Else
                    objNotafiscal.NumCimpPIS_nfets = Me.NumCimpPIS_nfets
                End If

                If IsColumnNullBase(ColumnNames.NumCimpCOFINS_nfets) Then
                    objNotafiscal.SetColumnNull(objNotafiscal.ColumnNames.NumCimpCOFINS_nfets)
                Else
                    objNotafiscal.NumCimpCOFINS_nfets = Me.NumCimpCOFINS_nfets
                End If

                If IsColumnNullBase(ColumnNames.NumCimpCSLL_nfets) Then
                    objNotafiscal.SetColumnNull(objNotafiscal.ColumnNames.NumCimpCSLL_nfets)
                Else
                    objNotafiscal.NumCimpCSLL_nfets = Me.NumCimpCSLL_nfets
                End If

                If IsColumnNullBase(ColumnNames.NumCimpINSS_nfets) Then
                    objNotafiscal.SetColumnNull(objNotafiscal.ColumnNames.NumCimpINSS_nfets)
                Else
                    objNotafiscal.NumCimpINSS_nfets = Me.NumCimpINSS_nfets
                End If

                If IsColumnNullBase(ColumnNames.NumCimpCBS_nfets) Then
                    objNotafiscal.SetColumnNull(objNotafiscal.ColumnNames.NumCimpCBS_nfets)
                Else
                    objNotafiscal.NumCimpCBS_nfets = Me.NumCimpCBS_nfets
                End If

                If IsColumnNullBase(ColumnNames.NumCimpIBSUF_nfets) Then
                    objNotafiscal.SetColumnNull(objNotafiscal.ColumnNames.NumCimpIBSUF_nfets)
                Else
                    objNotafiscal.NumCimpIBSUF_nfets = Me.NumCimpIBSUF_nfets
                End If

                If IsColumnNullBase(ColumnNames.NumCimpIBSMun_nfets) Then
                    objNotafiscal.SetColumnNull(objNotafiscal.ColumnNames.NumCimpIBSMun_nfets)
                Else
                    objNotafiscal.NumCimpIBSMun_nfets = Me.NumCimpIBSMun_nfets
                End If

                ' The CBS and IBS reduction percentages, rates, effective rates, base and amounts
                ' are copied without any null test, so whatever the properties return is inserted.
                objNotafiscal.PorcentReducaoCBS_nfets = Me.PorcentReducaoCBS_nfets
                objNotafiscal.PorcentReducaoIBS_nfets = Me.PorcentReducaoIBS_nfets

                objNotafiscal.PorcCBS_nfets = Me.PorcCBS_nfets
                objNotafiscal.PorcCBSEfetiva_nfets = Me.PorcCBSEfetiva_nfets
                objNotafiscal.PorcIBSUF_nfets = Me.PorcIBSUF_nfets
                objNotafiscal.PorcIBSUFEfetiva_nfets = Me.PorcIBSUFEfetiva_nfets
                objNotafiscal.PorcIBSMunicipio_nfets = Me.PorcIBSMunicipio_nfets
                objNotafiscal.PorcIBSMunicipioEfetiva_nfets = Me.PorcIBSMunicipioEfetiva_nfets

                objNotafiscal.ValBaseCBSIBS_nfets = Me.ValBaseCBSIBS_nfets

                objNotafiscal.ValCBS_nfets = Me.ValCBS_nfets
                objNotafiscal.ValIBSUF_nfets = Me.ValIBSUF_nfets
                objNotafiscal.ValIBSMunicipio_nfets = Me.ValIBSMunicipio_nfets

                ' The XML-difference indicators per tax are copied as they are; Validar does not
                ' check them.
                objNotafiscal.ISSPossuiDiferencaXML_nfets = Me.ISSPossuiDiferencaXML_nfets
                objNotafiscal.IRRFPossuiDiferencaXML_nfets = Me.IRRFPossuiDiferencaXML_nfets
                objNotafiscal.PISPossuiDiferencaXML_nfets = Me.PISPossuiDiferencaXML_nfets
                objNotafiscal.COFINSPossuiDiferencaXML_nfets = Me.COFINSPossuiDiferencaXML_nfets
                objNotafiscal.CSLLPossuiDiferencaXML_nfets = Me.CSLLPossuiDiferencaXML_nfets
                objNotafiscal.INSSPossuiDiferencaXML_nfets = Me.INSSPossuiDiferencaXML_nfets

                ' The returned object is new and separate from this instance, so later changes to
                ' this object do not affect it.
                Return objNotafiscal

            Catch
                Throw
            End Try

        End Function
        ''' <summary>
        ''' Clears a column by writing to the private field "_" &amp; columnName declared directly
        ''' on the runtime type's base type. GetField with NonPublic does not search further up the
        ''' hierarchy, so this only finds the field when the object is exactly a
        ''' NotaFiscalEntTotalServicos. A name with no matching field makes GetField return Nothing,
        ''' and reading FieldType then throws a NullReferenceException.
        ''' </summary>
        Public Sub SetColumnNullBase(ByVal columnName As String)
            Dim field As FieldInfo = Me.GetType.BaseType.GetField("_" + columnName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            ' An Int64 field cannot hold Nothing, so it receives 0. Afterwards, IsColumnNullBase
            ' reports that column as not null, because a boxed 0 is not Nothing.
            If field.FieldType.Name = "Int64" Then
                field.SetValue(Me, CType(Nothing, Int64))
            Else
                field.SetValue(Me, Nothing)
            End If
        End Sub
        ''' <summary>
        ''' Reports a column as null when the base type's private field "_" &amp; columnName holds
        ''' Nothing. It has the same lookup rules as SetColumnNullBase: the field must be declared
        ''' on the direct base type, and an unknown name leads to a NullReferenceException.
        ''' </summary>
        Public Function IsColumnNullBase(ByVal columnName As String) As Boolean
            ' GetValue boxes value-type fields, so only reference-typed or Nullable backing fields
            ' can ever make this return True.
            If IsNothing(Me.GetType.BaseType.GetField("_" + columnName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(Me)) Then
                Return True
            Else
                Return False
            End If
        End Function
    End Class
End Namespace
