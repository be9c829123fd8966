' Reads and writes commission settings and builds per-person commission breakdowns by composing
' SQL text and passing it to repository objects (Repositorio.Comissao, ConfigEmpresas,
' ConfigGerais) that run it. The settings methods work in read/write pairs: company settings in
' ConfigEmpresas, keyed by Configuracao_cfg and CodEmp_cfg, and the general flag
' ComissaoClienteInadimplente in ConfigGerais. ConsultarComissaoRecordset is the entry point for a
' breakdown. It defines an in-memory recordset, lets one of two fill routines append DadosComissao
' items to a shared ArrayList, then copies each item into a row. None of the methods reads or
' writes a field, and text parameters placed inside SQL literals have their single quotes doubled
' first.
<ComClass()>
Partial Public Class GerComissao
    Implements IDisposable

    Private disposedValue As Boolean

    ''' <summary>
    ''' Returns the standard commission models (Padrao_com = 1) that are linked to the given company
    ''' and obra and whose distribution includes a hierarchy cargo held by the vendedor. One row is
    ''' produced per matching join combination, so a vendedor holding several cargos in the same
    ''' hierarchy can yield repeated models.
    ''' </summary>
    Public Function ConsultarEstruturaComissaoPropostaVenda(empresa As Integer, obra As String, vendedor As Integer) As DataSet

        Try

            Dim objComissao As New Repositorio.Comissao

            ' Padrao_com is turned into a display label such as '1 - Sim'. The integer arguments
            ' are formatted in directly, while obra is mapped from Nothing to an empty string and
            ' has its quotes doubled, so O'Neil becomes O''Neil.
            Dim strSql As String = String.Format("SELECT c.Num_com, c.Descr_com, CASE c.Padrao_com WHEN 0 THEN '0 - Não' WHEN 1 THEN '1 - Sim' END as Padrao_com, cd.CodHrq_cob
                    FROM   Comissao                         AS c
                           INNER JOIN ComissaoObra          AS co
                                ON  co.NumCom_cob = c.Num_com
                           INNER JOIN comissaodistribuicao  AS cd
                                ON  cd.NumCom_cob = c.Num_com
                           INNER JOIN HierarquiaEstrutura   AS he
                                ON  he.CodHrq_hqe = cd.CodHrq_cob
                                AND he.CodCargo_hqe = cd.CodCargo_cob
                           INNER JOIN HierarquiaIntegrante  AS hi
                                ON  hi.CodHrq_hqi = he.CodHrq_hqe
                                AND hi.CodCargo_hqi = he.CodCargo_hqe
                    WHERE  c.Padrao_com = 1
                           AND hi.CodPes_hqi = {0}
                           AND co.Obra_cob = '{1}'
                           AND co.Empresa_cob = {2}", vendedor, If(obra, "").Replace("'", "''"), empresa)

            objComissao.LoadFromSqlRepository(strSql)

            ConsultarEstruturaComissaoPropostaVenda = objComissao.GetDataSet()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes the same Sim/Não value for one setting name into every listed company, sending one
    ''' batch per company.
    ''' </summary>
    Public Sub AtualizarConfigVenda(Empresas As List(Of Integer), wValor As Object, configuracao As String)

        Dim strSql As New Text.StringBuilder
        Dim objConfigEmpresas As New Repositorio.ConfigEmpresas

        Dim valor As String
        Dim empresa As Integer

        Try
            ' wValor is an Object converted to Boolean at run time, so the stored text is only
            ' ever the two literals "Sim" or "Não".
            If wValor Then
                valor = "Sim"
            Else
                valor = "Não"
            End If

            ' The setting name is escaped once, outside the loop, and reused in each company's
            ' batch.
            Dim configuracaoSql As String = If(configuracao, "").Replace("'", "''")

            For Each empresa In Empresas

                ' The builder is cleared on each pass so that each ExecuteSql call carries only
                ' the current company's statement. With an empty list, no SQL runs at all.
                strSql.Clear()
                ' IF EXISTS followed by UPDATE ... ELSE INSERT gives an upsert on the key
                ' (Configuracao_cfg, CodEmp_cfg, Tipo_cfg = 0, CodTipo_cfg = 0). The EXISTS test
                ' and the UPDATE must keep the same conditions, or a row could be found but not
                ' updated.
                strSql.AppendLine(String.Format("IF EXISTS(SELECT * FROM ConfigEmpresas AS cg WHERE cg.Configuracao_cfg = '{0}' AND CodEmp_cfg = {1} ", configuracaoSql, empresa))
                strSql.AppendLine("               AND Tipo_cfg = 0 AND CodTipo_cfg = 0  )")
                strSql.AppendLine(String.Format("    UPDATE ConfigEmpresas SET Valor_cfg = '{0}' WHERE Configuracao_cfg = '{1}' AND CodEmp_cfg = {2}", valor, configuracaoSql, empresa))
                strSql.AppendLine("               AND Tipo_cfg = 0 AND CodTipo_cfg = 0 ")
                strSql.AppendLine(" ELSE ")
                strSql.AppendLine(String.Format("    INSERT INTO ConfigEmpresas (Tipo_cfg, CodTipo_cfg ,Configuracao_cfg, Valor_cfg, CodEmp_cfg) VALUES (0, 0, '{0}', '{1}', {2})", configuracaoSql, valor, empresa))

                objConfigEmpresas.ExecuteSql(strSql.ToString)

            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Reads all columns of one setting for a comma-separated list of company codes. Unlike the
    ''' writer, it does not filter on Tipo_cfg or CodTipo_cfg.
    ''' </summary>
    Public Function ConsultarConfigVenda(Empresas As String, configuracao As String) As UAUADODB.Recordset

        Dim strSql As New Text.StringBuilder
        Dim objConfigEmpresas As New Repositorio.ConfigEmpresas
        Try

            ' Only the pieces that Integer.TryParse accepts are kept, and they are joined back as
            ' written. For example, "1, 2,x" keeps "1" and " 2" and becomes "1, 2", because
            ' TryParse allows surrounding spaces by default.
            Dim empresasSql As String = String.Join(",", If(Empresas, "").Split(","c).Where(Function(codigo) Integer.TryParse(codigo, Nothing)))
            ' An empty list would give the invalid SQL "IN ()". Writing IN (NULL) instead is valid
            ' and matches no rows, so the result is simply empty.
            If empresasSql = "" Then empresasSql = "NULL"

            strSql.AppendLine("SELECT * FROM ConfigEmpresas ")
            strSql.AppendLine(String.Format("WHERE Configuracao_cfg = '{0}' AND CodEmp_cfg IN ({1}) ", If(configuracao, "").Replace("'", "''"), empresasSql))

            Return objConfigEmpresas.LoadSqlRecordset(strSql.ToString, , UAUADODB.CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "CorretoraResultado"

    ''' <summary>
    ''' Returns True only when the ComissaoClienteInadimplente row exists and its Valor_cfg holds
    ''' the text "1". A missing row or any other value gives False.
    ''' </summary>
    Public Function ConsultaConfigGeraisComissaoClienteInadimplente() As Boolean

        Dim strSql As String
        Dim objConfigGerais As New Repositorio.ConfigGerais
        Dim Result As UAUADODB.Recordset

        Try

            strSql = "SELECT Valor_cfg FROM configGerais WHERE Configuracao_cfg = 'ComissaoClienteInadimplente'"

            Result = objConfigGerais.ExecuteSql(strSql)

            If Not Result.EOF() Then
                ' The value is compared as text because the writer below stores it as the string
                ' '0' or '1'.
                If Result.Fields("Valor_cfg").Value = "1" Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Upserts the ComissaoClienteInadimplente flag in ConfigGerais, creating the row with Item_cfg
    ''' 'ConfGeral' when it is absent.
    ''' </summary>
    Public Sub AtualizarConfigGeraisComissaoClienteInadimplente(isComissaoClienteInadimplente As Boolean)

        Dim strSql As New Text.StringBuilder
        Dim objConfigGerais As New Repositorio.ConfigGerais

        Dim valor As Integer

        Try

            ' Convert.ToInt32 maps True to 1 and False to 0, which is the "1" that
            ' ConsultaConfigGeraisComissaoClienteInadimplente tests for.
            valor = Convert.ToInt32(isComissaoClienteInadimplente)

            strSql.AppendLine("IF EXISTS(SELECT * FROM ConfigGerais AS cg WHERE cg.Configuracao_cfg = 'ComissaoClienteInadimplente')")
            strSql.AppendLine(String.Format("    UPDATE configgerais SET Valor_cfg = '{0}' WHERE Configuracao_cfg = 'ComissaoClienteInadimplente'", valor))
            strSql.AppendLine(" ELSE ")
            strSql.AppendLine(String.Format("    INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ConfGeral', 'ComissaoClienteInadimplente', '{0}')", valor))

            objConfigGerais.ExecuteSql(strSql.ToString)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Loads every commission model linked to the company and obra, whether or not it is the
    ''' standard one, and returns the loaded repository object instead of a DataSet.
    ''' </summary>
    Public Function ConsultarComissaoPorEmpresaObra(intEmpresa As Integer,
                                                    strObra As String) As Repositorio.Comissao
        Dim objComissao As New Repositorio.Comissao

        Try

            Dim strSql As String = String.Format("SELECT c.*
                    FROM   Comissao                          AS c
                           INNER JOIN ComissaoObra           AS co
                                ON  co.NumCom_cob = c.Num_com
                    WHERE  co.Empresa_cob = {0}
                           AND co.Obra_cob = '{1}'", intEmpresa, If(strObra, "").Replace("'", "''"))

            objComissao.LoadFromSqlRepository(strSql)

            Return objComissao

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' bytColVetComissao and blnInicio are passed ByRef only into ConsultarComissaoVetor, so any
    ''' changes it makes reach the caller. They are not used on the other branch.
    ''' </summary>
    Public Function ConsultarComissaoRecordset(intEmpresa As Integer, strObra As String, intCodPes As Integer, intCodHrq As Integer, intNumCom As Integer, blnComCaptador As Boolean, dblValTotalCom As Double, ByRef bytColVetComissao As Byte, ByRef blnInicio As Boolean, Optional intCodPesCapta As Integer = 0, Optional strNomePesCapta As String = Nothing, Optional cpfCnpjPesCapta As String = Nothing) As UAUADODB.Recordset

        Dim rsComissao As New UAUADODB.Recordset
        Dim vetDados As New ArrayList
        Dim i As Integer
        Dim objDados As DadosComissao

        ' The column set and sizes must match the DadosComissao members copied below, since every
        ' row assigns all sixteen fields by name. The spelling "Estrututa" is shared with
        ' DadosComissao and must stay identical on both sides.
        rsComissao.Fields.Append("CodPessoa", UAUADODB.DataTypeEnum.adLongVarChar, 150, UAUADODB.FieldAttributeEnum.adFldUnspecified)
        rsComissao.Fields.Append("NomePessoa", UAUADODB.DataTypeEnum.adLongVarChar, 150, UAUADODB.FieldAttributeEnum.adFldUnspecified)
        rsComissao.Fields.Append("DescCargo", UAUADODB.DataTypeEnum.adLongVarChar, 255, UAUADODB.FieldAttributeEnum.adFldUnspecified)
        rsComissao.Fields.Append("PercCom", UAUADODB.DataTypeEnum.adDouble, 0, UAUADODB.FieldAttributeEnum.adFldUnspecified)
        rsComissao.Fields.Append("ValorCom", UAUADODB.DataTypeEnum.adDouble, 0, UAUADODB.FieldAttributeEnum.adFldUnspecified)
        rsComissao.Fields.Append("TipoPgto", UAUADODB.DataTypeEnum.adTinyInt, 0, UAUADODB.FieldAttributeEnum.adFldUnspecified)
        rsComissao.Fields.Append("TipoLcto", UAUADODB.DataTypeEnum.adTinyInt, 0, UAUADODB.FieldAttributeEnum.adFldUnspecified)
        rsComissao.Fields.Append("CodCargo", UAUADODB.DataTypeEnum.adVarChar, 5, UAUADODB.FieldAttributeEnum.adFldUnspecified)
        rsComissao.Fields.Append("Recebimento", UAUADODB.DataTypeEnum.adTinyInt, 0, UAUADODB.FieldAttributeEnum.adFldUnspecified)
        rsComissao.Fields.Append("ProcessaPgto", UAUADODB.DataTypeEnum.adTinyInt, 0, UAUADODB.FieldAttributeEnum.adFldUnspecified)
        rsComissao.Fields.Append("Estrututa", UAUADODB.DataTypeEnum.adTinyInt, 0, UAUADODB.FieldAttributeEnum.adFldUnspecified)
        rsComissao.Fields.Append("Captador", UAUADODB.DataTypeEnum.adTinyInt, 0, UAUADODB.FieldAttributeEnum.adFldUnspecified)
        rsComissao.Fields.Append("GerarComissao", UAUADODB.DataTypeEnum.adTinyInt, 0, UAUADODB.FieldAttributeEnum.adFldUnspecified)
        rsComissao.Fields.Append("CodPrimeiroIntegrante", UAUADODB.DataTypeEnum.adDouble, 0, UAUADODB.FieldAttributeEnum.adFldUnspecified)
        rsComissao.Fields.Append("PodeAlterarLancamento", UAUADODB.DataTypeEnum.adDouble, 0, UAUADODB.FieldAttributeEnum.adFldUnspecified)
        rsComissao.Fields.Append("CpfCnpj", UAUADODB.DataTypeEnum.adLongVarChar, 14, UAUADODB.FieldAttributeEnum.adFldUnspecified)
        rsComissao.Open()

        ' Chooses the fill routine from the hierarchy. The multilevel branch first looks up the
        ' first integrant for this model and person, while the other branch works from the model
        ' alone.
        If HierarquiaEhMultinivelSim(intCodHrq) Then
            Dim codPrimeiroIntegrante As Integer = RetornarCodPrimeiroIntegrante(intNumCom, intCodPes)
            ConsultarComissaoVetor(intEmpresa, strObra, intCodPes, intCodHrq, intNumCom, blnComCaptador, dblValTotalCom, vetDados, bytColVetComissao, blnInicio, codPrimeiroIntegrante, intCodPesCapta, strNomePesCapta, cpfCnpjPesCapta)
        Else
            PreencherComissaoHierarquiaMultinivelNao(intNumCom, dblValTotalCom, vetDados, blnComCaptador, intCodPes, intCodPesCapta, strNomePesCapta, cpfCnpjPesCapta)
        End If

        ' Each DadosComissao item becomes one row, in list order, so the row order is the order in
        ' which the fill routine appended items.
        For i = 0 To vetDados.Count - 1
            objDados = CType(vetDados(i), DadosComissao)
            rsComissao.AddNew()
            rsComissao.Fields("CodPessoa").Value = objDados.CodPessoa
            rsComissao.Fields("NomePessoa").Value = objDados.NomePessoa
            rsComissao.Fields("DescCargo").Value = objDados.DescCargo
            rsComissao.Fields("PercCom").Value = objDados.PercCom
            rsComissao.Fields("ValorCom").Value = objDados.ValorCom
            rsComissao.Fields("TipoPgto").Value = objDados.TipoPgto
            rsComissao.Fields("TipoLcto").Value = objDados.TipoLcto
            rsComissao.Fields("CodCargo").Value = objDados.CodCargo
            rsComissao.Fields("Recebimento").Value = objDados.Recebimento
            rsComissao.Fields("ProcessaPgto").Value = objDados.ProcessaPgto
            rsComissao.Fields("Estrututa").Value = objDados.Estrututa
            rsComissao.Fields("Captador").Value = objDados.Captador
            rsComissao.Fields("GerarComissao").Value = objDados.GerarComissao
            rsComissao.Fields("CodPrimeiroIntegrante").Value = objDados.CodPrimeiroIntegrante
            rsComissao.Fields("PodeAlterarLancamento").Value = objDados.PodeAlterarLancamento
            rsComissao.Fields("CpfCnpj").Value = objDados.CpfCnpj
            rsComissao.Update()
        Next

        Return rsComissao
    End Function

    ''' <summary>
    ''' Fills vetDados with one item per distribution row of the model, pricing each item from
    ''' dblValTotalCom, then calls RetirarDiferencaValorNoVetorDaComisao once on the complete list.
    ''' The Boolean result is never assigned, so callers get only the list.
    ''' </summary>
    Public Function PreencherComissaoHierarquiaMultinivelNao(codModeloComissao As Integer, dblValTotalCom As Double, ByRef vetDados As ArrayList, blnComCaptador As Boolean, lngCodPes As Long, Optional lngCodPesCapta As Long = 0, Optional strNomePesCapta As String = Nothing, Optional cpfCnpjPesCapta As String = Nothing) As Boolean

        Dim dblValTotalFixo As Double
        Dim objDados As DadosComissao
        Dim rsIntegrantes As New UAUADODB.Recordset
        Dim dblValorCom, dblPercCom As Double
        Dim rsPessoas As New UAUADODB.Recordset
        Dim objGerPessoas As New GerPessoas

        Try

            rsIntegrantes = ConsultarIntegrantesEstruturaHierarquiaMultinivelNao(codModeloComissao)

            ' The fixed total is looked up once, using the first row's CodPrimeiroIntegrante_cob.
            ' With no rows it stays 0 and the loop below does not run.
            If Not rsIntegrantes.EOF Then
                dblValTotalFixo = RetornarValorTotalFixoDistribuicaoComissao(codModeloComissao, CInt(rsIntegrantes.Fields("CodPrimeiroIntegrante_cob").Value))
            End If

            Do While Not rsIntegrantes.EOF

                If rsIntegrantes.Fields("Tipo_cob").Value = 0 Then
                    ' Tipo_cob 0 means a percentage of what remains after the fixed shares. For
                    ' example, with a total of 10000, a fixed total of 1000 and Valor_cob 5, the
                    ' value is 9000 × 0.05 = 450.00 and the percentage is 450 × 100 / 10000 =
                    ' 4.500000.
                    dblValorCom = CDbl(FormatNumber((dblValTotalCom - dblValTotalFixo) * (CDbl(rsIntegrantes.Fields("Valor_cob").Value) / 100), 2))
                    dblPercCom = CDbl(FormatNumber(dblValorCom * 100 / dblValTotalCom, 6))
                Else
                    ' Any other Tipo_cob is a fixed amount whose percentage is derived from the
                    ' total, so 300 out of 10000 gives 3.000000.
                    dblValorCom = CDbl(rsIntegrantes.Fields("Valor_cob").Value)
                    dblPercCom = CDbl(FormatNumber(dblValorCom * 100 / dblValTotalCom, 6))
                End If

                objDados = Nothing

                rsPessoas = ConsultaPessoaPorCargoHierarquiaEstrutura(CStr(rsIntegrantes.Fields("CodCargo_hqe").Value), CInt(rsIntegrantes.Fields("CodHrq_cob").Value))

                ' Every person holding the cargo overwrites the person fields in turn, and the
                ' scan stops at the seller, lngCodPes. If the seller is not found, the item ends
                ' with the last person listed.
                Do While Not rsPessoas.EOF
                    objDados.CodPessoa = rsPessoas.Fields("cod_pes").Value
                    objDados.NomePessoa = Trim(CStr(rsPessoas.Fields("nome_pes").Value))
                    objDados.CpfCnpj = CStr(rsPessoas.Fields("cpf_pes").Value)
                    If rsPessoas.Fields("cod_pes").Value = lngCodPes Then
                        Exit Do
                    End If
                    rsPessoas.MoveNext()
                Loop

                objDados.DescCargo = Trim(CStr(rsIntegrantes.Fields("Descr_cad").Value))
                objDados.PercCom = dblPercCom
                objDados.ValorCom = dblValorCom
                objDados.TipoPgto = CByte(Trim(CStr(rsIntegrantes.Fields("PgtoDireto_cob").Value)))
                objDados.TipoLcto = 0
                objDados.CodCargo = Trim(CStr(rsIntegrantes.Fields("CodCargo_hqe").Value))
                objDados.Recebimento = CByte(Trim(CStr(rsIntegrantes.Fields("RegraLiberacao_cob").Value)))
                objDados.ProcessaPgto = CByte(Trim(CStr(rsIntegrantes.Fields("GerarProcesso_cob").Value)))
                objDados.Estrututa = 1
                objDados.Captador = 0
                objDados.GerarComissao = CByte(IIf(CBool(rsIntegrantes.Fields("GerarComissao_cob").Value), 1, 0))
                objDados.CodPrimeiroIntegrante = CInt(rsIntegrantes.Fields("CodPrimeiroIntegrante_cob").Value)
                objDados.PodeAlterarLancamento = CInt(rsIntegrantes.Fields("PodeAlterar_hqe").Value)

                ' AbsolutePosition equal to RecordCount identifies the last distribution row. When
                ' a captador applies, that row's person is replaced by the captador. A name of
                ' Nothing or "" both compare equal to "" in VB, so either one yields "CAPTADOR".
                If rsIntegrantes.AbsolutePosition = rsIntegrantes.RecordCount Then
                    If blnComCaptador Then
                        objDados.Captador = 1
                        objDados.CodPessoa = CInt(lngCodPesCapta)
                        objDados.NomePessoa = CStr(IIf(strNomePesCapta = "", "CAPTADOR", strNomePesCapta))
                        objDados.CpfCnpj = cpfCnpjPesCapta
                    End If
                End If

                ' Inserting at Count appends the item, which keeps vetDados in the same order as
                ' the distribution rows.
                vetDados.Insert(vetDados.Count, objDados)

                rsIntegrantes.MoveNext()
            Loop

            RetirarDiferencaValorNoVetorDaComisao(vetDados, dblValTotalCom)

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
