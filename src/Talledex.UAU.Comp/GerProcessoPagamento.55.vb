' Checks whether a payment can go into a bank payment file for the debit bank intBanco, which must
' be one of a fixed list of bank numbers. Mode bytTipoVal 0 checks the debit current account and
' returns its agency. Mode 1 checks the payee's registration and text fields, the credit bank, the
' barcode or Pix string, reuse of that barcode or Pix, the tax reference length, and the barcode
' value and date against the process installment. Blocking problems make it return False with the
' reason in strMsgLogErro. A differing value or an earlier date is only written to
' strMsgLogCorreto, and the method still returns True. Every query is built as a string and run
' through SqlClientEntity.LoadSqlRecordset.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Contracts
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerProcessoPagamento
    ''' <summary>
    ''' strChaveProc is used two ways. It goes inside SQL IN (...) lists. It is also stripped of its
    ''' first and last character and split on "-" into process, obra, company and installment, so
    ''' "'12-OB1-3-1'" becomes 12, OB1, 3 and 1. strAgencia, strMsgLogErro and strMsgLogCorreto are
    ''' the outputs.
    ''' </summary>
    Public Function ValidaDadosArqPagBanco(ByVal bytTipoVal As Byte, ByVal intBanco As Integer, ByVal strConta As String,
                                           Optional ByVal lngEmpresa As Long = 0, Optional ByVal strFornecedor As String = "",
                                           Optional ByVal intFormaPgto As Integer = 0, Optional ByVal strCodBarra As String = "",
                                           Optional ByRef strAgencia As String = "", Optional ByVal strGrupo As String = "",
                                           Optional ByVal strChaveProc As String = "", Optional ByVal strBcoCred As String = "",
                                           Optional ByRef strMsgLogErro As String = "", Optional ByRef strMsgLogCorreto As String = "",
                                           Optional ByVal bytOrigem As Byte = 0, Optional ByVal strBeneficiario As String = "",
                                           Optional ByVal strPixCopiaCola As String = "", Optional ByVal strValidarDuploCodBarra As String = "") As Boolean
        ' objRsVal is reused for each lookup in turn. objRsOutro keeps the payee row, whose
        ' Tipo_pes and CPF/CNPJ columns are read again much later in the document check.
        Dim objRsVal As New Recordset, objRsOutro As New Recordset
        Dim strSQL As String = ""
        Dim strFormaPgto As String = ""
        Dim strDataBoleto As String = ""
        ' lngCont is first the column index of the payee loop and later the maximum length allowed
        ' for the tax reference.
        Dim lngCont As Integer
        Dim dblCodBarra As Double
        Dim strCodBco As String = ""
        Dim strCGC As String, strCPF As String
        Dim objEmp As Empresas
        Dim ObjGerEmpresa As New GerEmpresas
        Dim strKeyProc() As String
        Dim bytTipoVenc As Byte
        Dim strNome As String = ""
        ' Set when a duplicate barcode or Pix row is found that is neither the installment itself
        ' nor a tolerated group member.
        Dim bolROpt As Boolean
        Dim daoSql As New SqlClientEntity
        Dim objTipoVencimentoBLL As New GerTipoVencimento

        ' Only the error output is reset here; strMsgLogCorreto is assigned or appended later on.
        strMsgLogErro = ""
        ' Tratar DAOs específicas aqui nessa validação. Exemploa: Caixa.
        ' Obs usar Select Case para tratar as DAOS e analisar para uso de método da DAO existente ou uso de formuçário especializado.
        Select Case intBanco
            ' These cases have no body, so listing a bank number here is what lets it reach the
            ' checks below.
            Case 1,     ' BANCO DO BRASIL
                 8,     ' BANCO COMERCIAL PARA INVESTIMENTO SUDAMERIS...
                 21,    ' BANCO DO ESTADO DO ESPIRITO SANTO S.A.
                 33,    ' ABN AMRO CLEARING S.A
                 70,    ' BRB
                 77,    ' BANCO INTERMEDIUM
                 104,   ' CEF
                 151,   ' CREDINOSSO
                 208,   ' BANCO PACTUAL S.A
                 237,   ' BRADESCO
                 246,   ' ABC-BRASIL S.A (BANCO PROGRAMADO)
                 291,   ' BNP PARIBAS
                 341,   ' ITAU
                 353,   ' Banco Santander (S/A)
                 356,   ' Real
                 389,   ' Mercantil do Brasil
                 399,   ' HSBC
                 409,   ' Unibanco
                 422,   ' BANCO SAFRA S.A.
                 444,   ' Citibank S.A
                 453,   ' Banco Rural S.A.
                 745,   ' Citibank
                 748,   ' SICREDI
                 756    ' Banco Cooperativo Sicoob S.A.

            Case Else
                ' Any other bank is rejected before bytTipoVal is looked at, so mode 0 fails for
                ' it as well.
                strMsgLogErro = "O Banco " & intBanco & " não tem opção para geração de arquivos de pagamento!"
                Return False
        End Select
        ' As linhas abaixo comparam o tipo de validação solicitada.
        With Me
            ' A bytTipoVal other than 0 or 1 matches no case and reaches the final Return True
            ' with no checks done.
            Select Case bytTipoVal

                Case 0   ' Valida somente tipo de conta e código de agencia do bco segunda a config que esta na tabela Empresa_Banco
                    ' Looks for the chosen account as a current account (Tipo_banco = 1) of
                    ' company lngEmpresa at bank intBanco; strConta is inserted without quotes.
                    strSQL = String.Format("SELECT * FROM CCorrente WHERE Empresa_Banco = {0} AND Numero_Banco = {1} AND Conta_Banco = {2} AND Tipo_banco = 1 ORDER BY Numero_Banco", lngEmpresa, intBanco, strConta)
                    objRsVal = daoSql.LoadSqlRecordset(strSQL, Nothing, CommandTypeEnum.adCmdStoredProc)
                    If objRsVal.EOF Then
                        strMsgLogErro = "A conta escolhida [" & strConta & "] do banco [" & intBanco & "] não é uma conta corrente."
                        Return False
                    ElseIf String.IsNullOrEmpty(objRsVal.Fields("Agencia_Banco").Value.ToString()) Then
                        strMsgLogErro = "Não existe uma agência cadastrada para o banco (" & intBanco & ") e conta (" & strConta & ") no geral. Favor verificar!"
                        Return False
                    End If
                    strAgencia = objRsVal.Fields("Agencia_Banco").Value.ToString()

                Case 1 ' vai validar somente o codigo de barras

                    ' The description of the payment form is used only inside messages; when no
                    ' row matches, strFormaPgto stays empty in every message below.
                    strSQL = String.Format("select * from FormaPagamentoEletronico where NumBanco_fpe = {0} and CodForma_fpe = {1}", intBanco, intFormaPgto)
                    objRsVal = daoSql.LoadSqlRecordset(strSQL, Nothing, CommandTypeEnum.adCmdStoredProc)

                    If Not objRsVal.EOF Then strFormaPgto = objRsVal.Fields("DescricaoForma_fpe").Value.ToString()  ' Para utilização em uma gigantesca mensagens

                    ' Picks where the payee's data comes from. With a credit bank given and
                    ' bytOrigem 0, it is the company row with code strFornecedor, aliased so that
                    ' Tipo_pes, CPF/CNPJ and Número match the other query. Otherwise it is the
                    ' person's main address, for the beneficiary if given, else the supplier.
                    If Not String.IsNullOrEmpty(strBcoCred) And bytOrigem = 0 Then ' Se tem um banco de credito e não vem da tela de Pagamento em lote

                        strSQL = "SELECT Desc_emp AS Nome_pes, TipoInsc_emp AS Tipo_pes, CGC_emp AS [CPF/CNPJ], Endereco_emp AS [Endereço], "
                        strSQL = strSQL & "NumEnd_emp As Número, Setor_emp As Setor_pes, Cidade_emp As Cidade_pes, UF_emp As UF, CEP_emp As Cep_pes "
                        strSQL = strSQL & String.Format("FROM Empresas WHERE Codigo_emp = {0}", strFornecedor)
                    Else
                        ' BUSCA BÁSICA DO ENDEREÇO AGORA
                        strSQL = "SELECT Nome_pes, Tipo_pes, Cpf_pes AS [CPF/CNPJ], " & vbCrLf & _
                         "    ISNULL(Endereco_pend, '') + ' ' + ISNULL(ComplEndereco_pend, '') AS [Endereço], " & vbCrLf & _
                         "    NumEnd_pend AS [Número], " & vbCrLf & _
                         "    Bairro_pend, " & vbCrLf & _
                         "    Cidade_pend, " & vbCrLf & _
                         "    UF_pend AS [UF], " & vbCrLf & _
                         "    CEP_pend " & vbCrLf & _
                         "FROM PESSOAS " & vbCrLf & _
                         "LEFT JOIN PesEndereco " & vbCrLf & _
                         "   ON CodPes_pend = PESSOAS.cod_pes " & vbCrLf & _
                         "WHERE Tipo_pend = 0 /* 0-Endereço principal */ " & vbCrLf & _
                         "AND Cod_pes = " & IIf(strBeneficiario <> "", strBeneficiario, strFornecedor)
                    End If

                    ' The result stays in objRsOutro so the document check further down can use it
                    ' without querying again.
                    objRsOutro = daoSql.LoadSqlRecordset(strSQL, Nothing, CommandTypeEnum.adCmdStoredProc)

                    ' strSQL now collects one line per invalid field instead of holding a query.
                    strSQL = ""
                    ' The filter on Tipo_pend drops people without a main address even with the
                    ' LEFT JOIN, so no row means either the person or the address is missing.
                    If objRsOutro.EOF Then
                        If Not String.IsNullOrEmpty(strBeneficiario) Then
                            strMsgLogErro = "O beneficiário " & strBeneficiario
                        Else
                            strMsgLogErro = "O fornecedor " & strFornecedor
                        End If
                        strMsgLogErro = strMsgLogErro & " não está cadastrado ou não possui endereço principal."
                        Return False
                    Else
                        ' Every column of the payee row is checked. Tipo_pes is skipped. Número is
                        ' checked only for banks 21, 33, 745, 748 and 756, where empty or numeric
                        ' values pass. Every other column goes through MetodosGerais.TextoValido.
                        For lngCont = 0 To objRsOutro.Fields.Count - 1
                            ' The first column is the name in both queries; it is kept for the
                            ' final message.
                            If lngCont = 0 Then strNome = objRsOutro.Fields(lngCont).Value

                            Select Case objRsOutro.Fields(lngCont).Name
                                Case "Tipo_pes"
                                Case "Número"
                                    Select Case intBanco
                                        Case 21, 33, 745, 748, 756
                                        Case Else
                                            Continue For
                                    End Select
                                    If String.IsNullOrEmpty(objRsOutro.Fields(lngCont).Value.ToString()) OrElse IsNumeric(objRsOutro.Fields(lngCont).Value) Then
                                        Continue For
                                    Else
                                        ' Any non-empty, non-numeric number is reported together
                                        ' with its value.
                                        strSQL = strSQL & objRsOutro.Fields(lngCont).Name & " do endereço: " & objRsOutro.Fields(lngCont).Value & vbCrLf
                                    End If
                                Case Else
                                    Dim strTxtValido As String = ""
                                    If Not MetodosGerais.TextoValido(objRsOutro.Fields(lngCont).Value.ToString(), strTxtValido) Then
                                        ' The column name loses "_pes" for display, so "Nome_pes"
                                        ' is listed as "Nome", followed by the text TextoValido
                                        ' returned in strTxtValido.
                                        strSQL = strSQL & Replace(objRsOutro.Fields(lngCont).Name, "_pes", "") & ": " & strTxtValido & vbCrLf
                                    End If
                            End Select
                        Next lngCont

                        ' All invalid fields are reported together in a single message rather than
                        ' failing on the first one.
                        If Not String.IsNullOrEmpty(strSQL) Then
                            strMsgLogErro = "Existe(m) caractere(s) inválido(s) no(s) seguinte(s) campo(s):" & vbCrLf & vbCrLf & strSQL & vbCrLf & "Para o seguinte(s) Fornecedor/Beneficiário: " & strNome
                            Return False
                        End If
                    End If

                    ' Only forms 1 to 10 need the credit bank in strCodBco here. Other forms leave
                    ' it empty until it is taken from the barcode.
                    If InStr(1, ";1;6;7;9;2;3;5;8;4;10;", ";" & intFormaPgto & ";") > 0 Then
                        ' With no credit bank passed in, the bank is looked up. The process's
                        ' linked bank data is tried first, then the person's default PESBANCO
                        ' account, excluding TipoConta_pcb 2.
                        If String.IsNullOrEmpty(strBcoCred.Trim()) Then
                            ' For banks 341, 104, 246 and 444 with a beneficiary, the default
                            ' account is read for the beneficiary only.
                            If (intBanco = 341 Or intBanco = 104 Or intBanco = 246 Or intBanco = 444) And Not String.IsNullOrEmpty(strBeneficiario) Then   ' verifica se tem banco cadastrado
                                'Se existir em processo, verificar se existem em processo, se não, verificam em pessbanco
                                objRsVal = ExisteVinculoDadosBanccarioParcProc(strChaveProc)
                                If objRsVal.EOF Then
                                    strSQL = "SELECT Agencia_pcb, Conta_pcb, Banco_pcb, TipoConta_pcb, NomeAg_pcb " & vbCrLf & _
                                             "FROM PESBANCO " & vbCrLf & _
                                             String.Format("WHERE Pes_Pcb = {0} ", strBeneficiario) & vbCrLf & _
                                             "AND padrao_pcb = 1 " & vbCrLf &
                                             "AND TipoConta_pcb <> 2"
                                    objRsVal = daoSql.LoadSqlRecordset(strSQL, Nothing, CommandTypeEnum.adCmdStoredProc)

                                    ' A missing default account is tolerated for form 4 unless the
                                    ' debit bank is 291; strCodBco then stays empty.
                                    If Not (intFormaPgto = 4 And Not intBanco = 291) Then
                                        If objRsVal.EOF Then
                                            strMsgLogErro = "Não existe uma conta cadastrada como padrão para o beneficiário " & strBeneficiario & "."
                                            Return False
                                        Else
                                            strCodBco = objRsVal.Fields("Banco_pcb").Value.ToString()
                                        End If
                                    End If
                                Else
                                    ' The bank comes from the linked bank data of the process
                                    ' instead of PESBANCO.
                                    strCodBco = objRsVal.Fields("Banco_dbp").Value.ToString()
                                End If
                            Else
                                ' Same lookup as above, but for the beneficiary when given, else
                                ' the supplier.
                                objRsVal = ExisteVinculoDadosBanccarioParcProc(strChaveProc)
                                If objRsVal.EOF Then
                                    Dim empresa As String = IIf(strBeneficiario <> "", strBeneficiario, strFornecedor)

                                    strSQL = "SELECT Agencia_pcb, Conta_pcb, Banco_pcb, TipoConta_pcb, NomeAg_pcb " & vbCrLf & _
                                             "FROM PESBANCO " & vbCrLf & _
                                             String.Format("WHERE Pes_Pcb = {0}", empresa) & vbCrLf & _
                                             "AND padrao_pcb = 1 " & vbCrLf &
                                             "AND TipoConta_pcb <> 2"
                                    objRsVal = daoSql.LoadSqlRecordset(strSQL, Nothing, CommandTypeEnum.adCmdStoredProc)

                                    If Not (intFormaPgto = 4 And Not intBanco = 291) Then
                                        If objRsVal.EOF Then
                                            strMsgLogErro = "Não existe uma conta cadastrada como padrão para a pessoa " & IIf(String.IsNullOrEmpty(strBeneficiario), strFornecedor, strBeneficiario) & "."
                                            Return False
                                        Else
                                            strCodBco = objRsVal.Fields("Banco_pcb").Value.ToString()
                                        End If
                                    End If
                                Else
                                    strCodBco = objRsVal.Fields("Banco_dbp").Value.ToString()
                                End If
                            End If
                        Else
                            ' A credit bank passed in by the caller is used as is, with no lookup.
                            strCodBco = strBcoCred
                        End If

                    End If

                    ' Second stage, by payment form: rules on the credit bank for forms 1 to 10,
                    ' barcode and Pix rules for the listed barcode forms, and a salary card rule
                    ' for form 14.
                    Select Case intFormaPgto

                        Case 1,
                            2,
                            3,
                            5,
                            6,
                            7,
                            8,
                            9,
                            10
                            ' Forms 1, 6, 7 and 9 must credit the debit bank itself; forms 2, 3,
                            ' 5, 8 and 10 must credit a different bank. For example, debit bank
                            ' 341 with form 2 and credit bank "341" is rejected.
                            If InStr(1, ";1;6;7;9;", ";" & intFormaPgto & ";") Then
                                If intBanco <> Dbl(strCodBco) Then
                                    strMsgLogErro = "Em operações do tipo " & strFormaPgto & " o banco creditado " & strCodBco & " deve ser igual ao do banco debitado " & intBanco & ". Chave(" & strChaveProc & ")"
                                    Return False
                                End If
                            Else
                                If intBanco = Dbl(strCodBco) Then
                                    strMsgLogErro = "Em operações do tipo " & strFormaPgto & " o banco creditado " & strCodBco & " deve ser diferente do banco debitado " & intBanco & ". Chave(" & strChaveProc & ")"
                                    Return False
                                End If
                            End If
                            ' For banks 341 and 444 with forms 6, 8 or 10, the payee's document
                            ' must match the paying company's. Type 0 documents are compared in
                            ' full with 11 digits. Other types compare only the first eight
                            ' characters of the 14-digit form.
                            If (intBanco = 341 Or intBanco = 444) And (intFormaPgto = 6 Or intFormaPgto = 8 Or intFormaPgto = 10) Then
                                If Dbl(objRsOutro.Fields("Tipo_pes").Value.ToString()) = 0 Then
                                    strCPF = Format(CStr(objRsOutro.Fields("CPF/CNPJ").Value), "00000000000")
                                Else
                                    strCPF = Mid(Format(CStr(objRsOutro.Fields("CPF/CNPJ").Value), "00000000000000"), 1, 8)
                                End If

                                ' The company code is narrowed with CShort, so lngEmpresa must fit
                                ' a 16-bit value.
                                objEmp = ObjGerEmpresa.ConsultarEmpresaChave(CShort(lngEmpresa))
                                If objEmp.DefaultView.EOF Then
                                    strMsgLogErro = "Empresa não cadastrada"
                                    Return False
                                End If

                                ' A company with a zero document is rejected before the
                                ' comparison, so two zero documents can never count as equal.
                                If Dbl(objEmp.CGC_emp) = 0 Then ' Fornecedor Inválido (CPF/CNPJ = '' ou Zerado)
                                    strMsgLogErro = "O fornecedor " & UCase(objEmp.Desc_emp.ToString()) & " não possui CPF/CNPJ cadastrado, ou está zerado."
                                    Return False
                                End If

                                If Dbl(objEmp.TipoInsc_emp) = 0 Then
                                    strCGC = Format(objEmp.CGC_emp.ToString(), "00000000000")
                                Else
                                    strCGC = Mid(Format(objEmp.CGC_emp.ToString(), "00000000000000"), 1, 8)
                                End If

                                If strCPF <> strCGC Then
                                    strMsgLogErro = "Em operações do tipo " & strFormaPgto & " o CNPJ/CPF creditado deve ser igual ao debitado. Chave(" & strChaveProc & ")"
                                    Return False
                                End If
                            End If
                            ' Leaves the form switch, so forms 1 to 10 end at the final Return
                            ' True.
                            Exit Select
                        Case 4,
                             13, '  Arquivo Bradesco 3 ou 02
                             19, '  TECBAN
                             29, '  TED de Varias
                             30, '  TITULO / CONTA CORRENTE
                             31, '  TITULO / CONTA EM OUTROS BANCOS
                             35, '  RECOLHIMENTO DE TRIBUTOS
                             47, '  Pagamento com Pix Copia e Cola
                             91  '  Arquivo Base Nova
                            ' For bank 291 with form 4, the only rule is that the credit bank
                            ' found earlier differs from the debit bank; all barcode checks are
                            ' skipped.
                            If intBanco = 291 And intFormaPgto = 4 Then
                                If intBanco = Dbl(strCodBco) Then
                                    strMsgLogErro = "Em operações do tipo " & strFormaPgto & " o banco creditado " & strCodBco & " deve ser diferente do banco debitado " & intBanco & ". Chave(" & strChaveProc & ")"
                                    Return False
                                Else
                                    Return True
                                End If
                            End If
                            ' Form 47 needs the Pix copy-and-paste text; every other form in this
                            ' group needs a barcode.
                            If intFormaPgto <> 47 Then
                                If String.IsNullOrEmpty(strCodBarra) Then
                                    strMsgLogErro = "Em operações do tipo " & strFormaPgto & " o código de barra deve ser informado!"
                                    Return False
                                End If
                            Else
                                If String.IsNullOrEmpty(strPixCopiaCola) Then
                                    strMsgLogErro = "Em operações do tipo " & strFormaPgto & " o Pix Copia e Cola deve ser informado!"
                                    Return False
                                End If

                            End If
                            ' The reuse check runs only when the flag is "Sim" in any letter case.
                            ' It joins open installments (status not 2, tagged '1') with paid
                            ' accounts (tagged '2', empty group) that carry the same Pix text or
                            ' barcode, with quotes doubled.
                            If UCase(strValidarDuploCodBarra) = UCase("Sim") Then
                                strSQL = " SELECT Empresa_proc AS emp, Obra_Proc AS obra, Num_Proc AS numProc, NumParc_Proc AS numParc," &
                                                "    CodigoBarra_Proc AS codBarra, pixCopiaCola_Proc As PixCopiaECola, Grupo_Proc AS grupo, '1' AS TIPO, StatusParc_proc AS status" & vbCrLf &
                                         " FROM Parc_Proc" & vbCrLf &
                                         " WHERE StatusParc_proc <> 2 " & vbCrLf &
                                         IIf(intFormaPgto = 47, "    AND PixCopiaCola_Proc = '" & Replace(strPixCopiaCola, "'", "''") & "'", "     AND CodigoBarra_Proc = '" & Replace(strCodBarra, "'", "''") & "'") & vbCrLf &
                                         " UNION ALL" & vbCrLf &
                                         " SELECT Empresa_pag AS emp, ObraProc_Pag AS obra, NumProc_Pag AS numProc, NumParc_Pag AS numParc," &
                                         "    CodigoBarra_pag AS codBarra, pixCopiaCola_pag As PixCopiaECola, '' AS grupo, '2' AS TIPO, Status_Pag AS status" & vbCrLf &
                                         " FROM ContasPagas " & vbCrLf &
                                            IIf(intFormaPgto = 47, " WHERE PixCopiaCola_pag = '" & Replace(strPixCopiaCola, "'", "''") & "'", " WHERE CodigoBarra_pag = '" & Replace(strCodBarra, "'", "''") & "'") & vbCrLf

                                objRsVal = daoSql.LoadSqlRecordset(strSQL, Nothing, CommandTypeEnum.adCmdStoredProc)
                                ' The key is split into process, obra, company and installment to
                                ' recognise the installment's own row among the matches.
                                strKeyProc = Split(Mid(strChaveProc, 2, Len(strChaveProc) - 2), "-")

                                If intFormaPgto = 47 Then
                                    ' The heading is written before any match is known; the loop
                                    ' below adds one line per conflicting row, and the text is
                                    ' cleared after the loop if no row conflicts.
                                    strMsgLogErro = vbCrLf & "Os seguintes processos já utilizam o Pix Copia e Cola '" & strPixCopiaCola & "' do processo (acima) que está sendo emitido:" & vbCrLf
                                Else
                                    strMsgLogErro = vbCrLf & "Os seguintes processos já utilizam o código de barras '" & strCodBarra & "' do processo (acima) que está sendo emitido:" & vbCrLf
                                End If
                                ' A single matching row is not treated as a conflict; only two or
                                ' more rows are examined.
                                If objRsVal.RecordCount > 1 Then ' Tem mais de um processo ou contas a pagar com o mesmo código de barras
                                    While Not objRsVal.EOF
                                        ' The row of the installment being validated is skipped
                                        ' when all four key parts match.
                                        If Not (strKeyProc(0) = objRsVal.Fields("numProc").Value.ToString() And
                                                strKeyProc(1) = objRsVal.Fields("obra").Value.ToString() And
                                                strKeyProc(2) = objRsVal.Fields("emp").Value.ToString() And
                                                strKeyProc(3) = objRsVal.Fields("numParc").Value.ToString()) Then

                                            ' Open installments in the same non-empty group as the
                                            ' one being validated are also tolerated.
                                            If Not (objRsVal.Fields("grupo").Value.ToString() = strGrupo And
                                                    strGrupo <> "" And
                                                    objRsVal.Fields("TIPO").Value.ToString() = "1") Then


                                                strMsgLogErro = strMsgLogErro & "empresa " & objRsVal.Fields("emp").Value.ToString() & ", obra " & objRsVal.Fields("obra").Value.ToString() & ", processo " & objRsVal.Fields("numProc").Value.ToString() & ", parcela " & objRsVal.Fields("numParc").Value.ToString()

                                                ' The status is read from StatusParc_proc or
                                                ' Status_Pag depending on the source table; values
                                                ' outside 0 to 3 get no label.
                                                If objRsVal.Fields("status").Value = 0 Then
                                                    strMsgLogErro = strMsgLogErro & " - Contas a pagar"
                                                ElseIf objRsVal.Fields("status").Value = 1 Then
                                                    strMsgLogErro = strMsgLogErro & " - Emissão de pagamentos"
                                                ElseIf objRsVal.Fields("status").Value = 2 Then
                                                    strMsgLogErro = strMsgLogErro & " - Contas pagas"
                                                ElseIf objRsVal.Fields("status").Value = 3 Then
                                                    strMsgLogErro = strMsgLogErro & " - Enviado para banco"
                                                End If

                                                strMsgLogErro = strMsgLogErro & "." & vbCrLf
                                                bolROpt = True
                                            End If
                                        End If
                                        objRsVal.MoveNext()
                                    End While

                                    ' One conflicting row is enough to fail, and the message then
                                    ' lists every conflicting row found.
                                    If bolROpt Then
                                        Return False
                                    Else
                                        strMsgLogErro = ""
                                    End If
                                End If
                            End If

                            ' From here on strCodBco holds the first three characters of the
                            ' barcode, replacing any credit bank found earlier; for form 47 with
                            ' no barcode it is empty.
                            strCodBco = Mid(strCodBarra, 1, 3)

                            ' Form 31 must pay a bank other than the debit bank, except when the
                            ' debit bank is 21.
                            If Not (";21;".Contains(";" & intBanco & ";")) AndAlso (intFormaPgto = 31 And Dbl(strCodBco) = intBanco) Then
                                strMsgLogErro = "Em operações do tipo " & strFormaPgto & " o banco creditado " & strCodBco & " deve ser diferente do banco debitado " & intBanco
                                Return False
                            End If

                            ' Forms 29 and 30 must pay the debit bank itself, except when the
                            ' debit bank is 356, 291 or 389.
                            If Not (";356;291;389;".Contains(";" & intBanco & ";")) AndAlso (intFormaPgto = 29 Or intFormaPgto = 30) AndAlso Dbl(strCodBco) <> intBanco Then
                                strMsgLogErro = "Em operações do tipo " & strFormaPgto & " o banco creditado " & strCodBco & " deve ser igual ao banco debitado " & intBanco
                                Return False
                            End If

                            ' For form 35, the tax reference linked to the installment is limited
                            ' in length by debit bank: 16 for the listed banks, 20 for bank 237,
                            ' no limit for the rest.
                            If intFormaPgto = 35 Then
                                strSQL = "SELECT Tributo.Referencia_tri FROM Tributo INNER JOIN TributoVincProc ON " &
                                         " Tributo.Empresa_tri = TributoVincProc.Empresa_tvp AND Tributo.Num_tri = TributoVincProc.NumTri_tvp AND Tributo.Tipo_tri = TributoVincProc.TipoTri_tvp " &
                                         "WHERE " & " CAST(NumProc_tvp AS VARCHAR) + '-' + ObraProc_tvp + '-' + CAST(Empresa_tvp AS VARCHAR) + '-' + CAST(NumParcProc_tvp AS VARCHAR) IN(" & strChaveProc & ")"
                                objRsVal = daoSql.LoadSqlRecordset(strSQL, Nothing, CommandTypeEnum.adCmdStoredProc)

                                If Not objRsVal.EOF Then
                                    lngCont = 0
                                    Select Case intBanco
                                        Case 1,
                                             8,
                                             33,
                                             104,
                                             341, '   ITAU
                                             353,
                                             444,
                                             748,
                                             756
                                            lngCont = 16
                                        Case 237
                                            lngCont = 20
                                    End Select

                                    ' Appending "" turns a null reference into an empty string;
                                    ' only the first linked tax row is checked.
                                    If lngCont > 0 AndAlso Len(objRsVal.Fields("Referencia_tri").Value & "") > lngCont Then
                                        strMsgLogErro = "O identificador do recolhimento deve conter no máximo " & CStr(lngCont) & " caracteres.Verifique o campo Ident. recolhimento, na tela Pagamento de Tributos."
                                        Return False
                                    End If
                                End If
                            End If

                            ' Grouped payments return here, so value and date are compared only
                            ' for single installments.
                            If strGrupo <> "" Then Return True

                            ' The amount due is the installment value plus additions minus
                            ' discount, read with the due date for the key; only the first row is
                            ' used afterwards.
                            strSQL = "SELECT ValorParc_Proc + AcrescParc_Proc - descParc_Proc AS ValPagar, DtPagParc_Proc as DataVenc, Obra_Proc, Empresa_Proc" & vbCrLf &
                                     " FROM Parc_Proc " &
                                     " WHERE CAST(Num_Proc AS VARCHAR) +'-'+" &
                                     "            Obra_Proc +'-'+" &
                                     "       CAST(Empresa_Proc AS VARCHAR) +'-'+" &
                                     "       CAST(NumParc_Proc AS VARCHAR) " &
                                     " IN (" & strChaveProc & ")"

                            objRsVal = daoSql.LoadSqlRecordset(strSQL, Nothing, CommandTypeEnum.adCmdStoredProc)
                            ' With no installment found, it returns False without writing a
                            ' message of its own.
                            If objRsVal.EOF Then Return False
                            ' Codigo de Barra valido?
                            strSQL = (Mid(strCodBarra, 34, 14))
                            strSQL = strSQL.PadLeft(14, "0"c)

                            If Left(strSQL, 4) >= "1000" Then
                                If (intFormaPgto = 30 Or intFormaPgto = 31) Then ' Obter o Fator de Vencimento nas formas de pgto 30 e 31
                                    ' A factor from 1000 to 9000 adds (factor - 1000) days to one
                                    ' fixed base date, so 1050 gives 50 days. A factor above 9000
                                    ' adds the whole factor to another fixed base date.
                                    If Left(strSQL, 4) >= 1000 And Left(strSQL, 4) <= 9000 Then
                                        strDataBoleto = DateAdd(DateInterval.Day, Dbl(Left(strSQL, 4)) - 1000, DateTime.Parse("22/02/2025"))
                                    Else
                                        strDataBoleto = DateAdd(DateInterval.Day, Dbl(Left(strSQL, 4)), DateTime.Parse("07/10/1997"))
                                    End If

                                    ' The boleto date is moved to a business day using the
                                    ' due-date type of the installment's company and obra.
                                    bytTipoVenc = objTipoVencimentoBLL.RetornarTipoValidaFeriado(CShort(objRsVal.Fields("Empresa_Proc").Value), objRsVal.Fields("Obra_Proc").Value.ToString())
                                    strDataBoleto = objTipoVencimentoBLL.RetornaDataUtil(CDate(strDataBoleto), bytTipoVenc, CInt(objRsVal.Fields("Empresa_Proc").Value), objRsVal.Fields("Obra_Proc").Value.ToString(), 0)
                                End If
                                ' Drops the four factor characters so only the value digits
                                ' remain.
                                strSQL = Mid(strSQL, 5)
                            End If

                            ' Forms 13, 19, 91 and 35 read the value instead from characters 5 to
                            ' 11 plus 13 to 16. For example, "00000012345" becomes 123.45.
                            If (intFormaPgto = 13 Or intFormaPgto = 19 Or intFormaPgto = 91 Or intFormaPgto = 35) Then
                                strSQL = Mid(strCodBarra, 5, 7) & Mid(strCodBarra, 13, 4)
                            End If
                            ' Digits are read as cents, so a value is divided by 100 and text that
                            ' does not parse becomes 0.
                            If Double.TryParse(strSQL, dblCodBarra) Then
                                If dblCodBarra = 0.0 Then
                                    dblCodBarra = 0.0
                                Else
                                    dblCodBarra = dblCodBarra / 100
                                End If
                            Else
                                dblCodBarra = 0.0
                            End If

                            ' A value that differs from the barcode is only a warning in
                            ' strMsgLogCorreto; the method still goes on to return True.
                            If intFormaPgto <> 47 Then
                                ' Validar código de barras com o processo
                                Dim dbValPagar As Double

                                If Double.TryParse(objRsVal.Fields("ValPagar").Value.ToString(), dbValPagar) Then
                                    If dbValPagar <> dblCodBarra Then
                                        strMsgLogCorreto = "O valor do boleto existente no código de barras: " & dblCodBarra.ToString("N2") &
                                                   "; está diferente do valor do processo de pagamento: " & dbValPagar.ToString("N2") & "." & vbCrLf & vbCrLf
                                    End If

                                Else
                                    strMsgLogCorreto = "Erro ao converter o valor de ValPagar."
                                End If
                            End If

                            ' For forms 30 and 31, a boleto date earlier than the installment date
                            ' is appended as a warning, only when both dates exist.
                            If (intFormaPgto = 30 Or intFormaPgto = 31) Then
                                If Not String.IsNullOrEmpty(strDataBoleto) AndAlso Not IsDBNull(objRsVal.Fields("DataVenc").Value) AndAlso CDate(strDataBoleto).Date < CDate(objRsVal.Fields("DataVenc").Value).Date Then
                                    strMsgLogCorreto = strMsgLogCorreto & "A data do boleto existente no código de barras está menor que a data de prorrogação do processo (" &
                                                       Format(objRsVal.Fields("DataVenc").Value, "dd/MM/yyyy") &
                                                       ")." & vbCrLf & vbCrLf
                                End If
                            End If

                        ' Form 14 is checked only for bank 409, which needs a salary card row for
                        ' the company, bank, account and supplier; other banks pass.
                        Case 14

                            If intBanco = 409 Then

                                strSQL = "SELECT * FROM CartaoSalario " &
                                            "WHERE Empresa_Csl = " & CStr(lngEmpresa) & " AND " &
                                                  "Banco_Csl = " & CStr(intBanco) & " AND " &
                                                  "Conta_Csl =" & "'" & Replace(strConta, "'", "''") & "'" & " AND " &
                                                  "CodPes_Csl = " & strFornecedor &
                                       " ORDER BY CodPes_Csl"

                                objRsVal = daoSql.LoadSqlRecordset(strSQL, Nothing, CommandTypeEnum.adCmdStoredProc)

                                If objRsVal.EOF Then
                                    strMsgLogErro = "O Fornecedor: " & strFornecedor & " não possui Cartão salário cadastrado! Não será possível Confirmá-lo."
                                    Return False
                                End If
                            End If
                    End Select
            End Select
        End With

        ' Reached when no check failed; warnings may still be waiting in strMsgLogCorreto.
        Return True
    End Function
End Class
