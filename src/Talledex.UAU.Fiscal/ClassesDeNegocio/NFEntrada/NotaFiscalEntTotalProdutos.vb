' Business logic for the product-totals record of an incoming invoice, keyed by company and
' invoice number. The class inherits the repository info type, so its own column properties hold
' the row. Validar checks those values, PreencherInfo copies them into a fresh info object, and
' Salvar inserts that object through the repository. Excluir deletes the row found by key, using
' either the instance's own key or one passed in. BuscarNotaFiscalEntTotalProduto reads the row
' joined with item-level sums, and SetColumnNullBase clears a base-class backing field by name
' through reflection.
Imports Talledex.UAU.Comp

Namespace ClassesDeNegocio.NFEntrada
''' <summary>
''' The _nfetp properties read below are inherited columns. Empresa_nfetp plus NumNfe_nfetp form the
''' key that the parameterless Excluir loads by.
''' </summary>
Public Class NotaFiscalEntTotalProdutos
    Inherits Repositorio.NotaFiscalEntTotalProdutoInfo

#Region "Métodos Públicos"

    ''' <summary>
    ''' Returns the totals row for one company and invoice, with four extra totals summed from its
    ''' items. The result is whatever recordset ExecuteSql produces for this query; no row comes
    ''' back when the totals record does not exist.
    ''' </summary>
    Public Function BuscarNotaFiscalEntTotalProduto(empresa As Integer, numNF As Integer) As UAUADODB.Recordset
        Dim NotaFiscalEntTotalProduto As New Repositorio.NotaFiscalEntTotalProduto
        Dim sql As New Text.StringBuilder

        Try

            sql.AppendLine("SELECT NotaFiscalEntTotalProduto.*, ")
            ' COALESCE turns a missing item sum into 0. This covers an invoice with no rows in
            ' ItensNotaFiscalEntProduto, where the LEFT JOIN leaves the summed columns null.
            sql.AppendLine("   COALESCE(ValIsentaICMS_nfetp, 0) AS ValIsentaICMS_nfetp, COALESCE(ValOutrasICMS_nfetp, 0) AS ValOutrasICMS_nfetp, ")
            sql.AppendLine("   COALESCE(ValTotIsentaIPI_nfetp, 0) AS ValTotIsentaIPI_nfetp, COALESCE(ValTotOutrasIPI_nfetp, 0) AS ValTotOutrasIPI_nfetp, ")
            sql.AppendLine("   NumCimpCBS_nfetp, NumCimpIBSUF_nfetp, NumCimpIBSMun_nfetp, CodImpostoCBS_nfetp, CodImpostoIBSUF_nfetp, CodImpostoIBSMun_nfetp ")
            sql.AppendLine("FROM NotaFiscalEntTotalProduto ")
            sql.AppendLine("LEFT JOIN ( ")
            ' The subquery adds item values per invoice. For example, items with
            ' ValTotIsenta_infep 10 and 5 give ValIsentaICMS_nfetp 15 on the totals row.
            sql.AppendLine("            SELECT SUM(ValTotIsenta_infep) AS ValIsentaICMS_nfetp, SUM(ValTotOutras_infep) AS ValOutrasICMS_nfetp, ")
            sql.AppendLine("            SUM(ValTotOutrasIPI_infep) AS ValTotOutrasIPI_nfetp, SUM(ValTotIsentaIPI_infep) AS ValTotIsentaIPI_nfetp, ")
            sql.AppendLine("            Empresa_infep, NumNfe_infep ")
            sql.AppendLine("            FROM ItensNotaFiscalEntProduto ")
            ' The subquery is filtered by the same company and number as the outer query. GROUP BY
            ' therefore yields at most one row, and the join cannot multiply the totals row.
            sql.AppendLine("            WHERE Empresa_infep = " & empresa)
            sql.AppendLine("            AND NumNfe_infep = " & numNF)
            sql.AppendLine("            GROUP BY Empresa_infep, NumNfe_infep ")
            sql.AppendLine(") AS ItensNotaFiscalEntProduto ")
            ' A LEFT JOIN rather than an inner join keeps the totals row even when the invoice has
            ' no items.
            sql.AppendLine("   ON NotaFiscalEntTotalProduto.Empresa_nfetp = ItensNotaFiscalEntProduto.Empresa_infep ")
            sql.AppendLine("   AND NotaFiscalEntTotalProduto.NumNfe_nfetp = ItensNotaFiscalEntProduto.NumNfe_infep ")
            sql.AppendLine("WHERE Empresa_nfetp = " & empresa)
            sql.AppendLine("  AND NumNfe_nfetp = " & numNF)

            Return NotaFiscalEntTotalProduto.ExecuteSql(sql.ToString)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Deletes the row whose key is this instance's Empresa_nfetp and NumNfe_nfetp. Nothing happens
    ''' when no row has that key.
    ''' </summary>
    Public Sub Excluir()
        Dim NotaFiscalEntTotalProduto As New Repositorio.NotaFiscalEntTotalProduto
        Dim NotaFiscalEntTotalProdutoInfo As New Repositorio.NotaFiscalEntTotalProdutoInfo

        'Cria o objeto info com o registro específico da tabela
        Try
            ' The row is loaded first so that Delete receives the stored data from GetInfoData,
            ' not the values currently held on this object.
            If NotaFiscalEntTotalProduto.LoadByPrimaryKey(Empresa_nfetp, NumNfe_nfetp) Then
                'Passa o registro para o objeto info
                NotaFiscalEntTotalProdutoInfo = NotaFiscalEntTotalProduto.GetInfoData()
                'Deleta o registro do banco de dados
                NotaFiscalEntTotalProduto.Delete(NotaFiscalEntTotalProdutoInfo)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Same as the parameterless Excluir, but the key comes from the arguments, so this instance's
    ''' own key and column values play no part.
    ''' </summary>
    Public Sub Excluir(CodigoEmpresa As Integer, NumeroNota As Integer)
        Dim NotaFiscalEntTotalProduto As New Repositorio.NotaFiscalEntTotalProduto
        Dim NotaFiscalEntTotalProdutoInfo As New Repositorio.NotaFiscalEntTotalProdutoInfo

        'Cria o objeto info com o registro específico da tabela
        Try
            If NotaFiscalEntTotalProduto.LoadByPrimaryKey(CodigoEmpresa, NumeroNota) Then
                'Passa o registro para o objeto info
                NotaFiscalEntTotalProdutoInfo = NotaFiscalEntTotalProduto.GetInfoData()
                'Deleta o registro do banco de dados
                NotaFiscalEntTotalProduto.Delete(NotaFiscalEntTotalProdutoInfo)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Always inserts, with no update path. Values are taken as PreencherInfo copies them; Validar
    ''' is a separate call that this method does not make.
    ''' </summary>
    Public Sub Salvar()
        Dim NotaFiscalEntTotalProduto As New Repositorio.NotaFiscalEntTotalProduto
        Dim dadosDestaClasse As New Repositorio.NotaFiscalEntTotalProdutoInfo
        Try
            '   Obtem informações da Interface
            dadosDestaClasse = PreencherInfo()
            NotaFiscalEntTotalProduto.Insert(dadosDestaClasse)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs every check instead of stopping at the first failure. The caller therefore gets one
    ''' message per invalid field, and Sucesso is False if any check failed.
    ''' </summary>
    Public Function Validar() As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim validadorNotaFiscal As New Talledex.UAU.Fiscal.Validacoes.ValidacoesNotaFiscal

        Try

            ' Starts as success; each failing check below sets it to False and it is never set
            ' back to True.
            resultado.Sucesso = True

            ' Zero counts as missing as well as negative values, so company 0 is rejected.
            If Empresa_nfetp <= 0 Then
                resultado.AddMensagem("A Empresa de escrituração da nota fiscal não foi informada.")
                resultado.Sucesso = False
            End If

            ' Whether an invoice number counts as informed is decided by ValidacoesNotaFiscal, not
            ' here.
            If Not validadorNotaFiscal.FoiInformadoNumeroNota(NumNfe_nfetp) Then
                resultado.AddMensagem("O número da nota fiscal não foi informado.")
                resultado.Sucesso = False
            End If

            ' A False result from ValorNegativoOuMaiorPermitido is treated as an invalid value.
            ' The same pattern repeats for each monetary field below.
            If Not validadorNotaFiscal.ValorNegativoOuMaiorPermitido(ValTotProd_nfetp) Then
                ' The offending value is embedded in the message through CDbl so that the user
                ' sees what was rejected.
                resultado.AddMensagem("O valor total do produto [" & CDbl(ValTotProd_nfetp) & "] está negativo/zerado ou maior que o valor máximo permitido pela base de dados.")
                resultado.Sucesso = False
            End If

            If Not validadorNotaFiscal.ValorNegativoOuMaiorPermitido(ValBaseIcms_nfetp) Then
                resultado.AddMensagem("O valor da base de ICMS [" & CDbl(ValBaseIcms_nfetp) & "] está negativo ou maior que o valor máximo permitido pela base de dados.")
                resultado.Sucesso = False
            End If

            If Not validadorNotaFiscal.ValorNegativoOuMaiorPermitido(ValIcms_nfetp) Then
                resultado.AddMensagem("O valor do ICMS [" & CDbl(ValIcms_nfetp) & "] está negativo ou maior que o valor máximo permitido pela base de dados.")
                resultado.Sucesso = False
            End If

            If Not validadorNotaFiscal.ValorNegativoOuMaiorPermitido(ValBaseIcmsSub_nfetp) Then
                resultado.AddMensagem("O valor da base ICMS ST [" & CDbl(ValBaseIcmsSub_nfetp) & "] está negativo ou maior que o valor máximo permitido pela base de dados.")
                resultado.Sucesso = False
            End If

            If Not validadorNotaFiscal.ValorNegativoOuMaiorPermitido(ValIcmsSub_nfetp) Then
                resultado.AddMensagem("O valor do ICMS ST [" & CDbl(ValIcmsSub_nfetp) & "] está negativo ou maior que o valor máximo permitido pela base de dados.")
                resultado.Sucesso = False
            End If

            If Not validadorNotaFiscal.ValorNegativoOuMaiorPermitido(ValBaseIPI_nfetp) Then
                resultado.AddMensagem("O valor da base de IPI [" & CDbl(ValBaseIPI_nfetp) & "] está negativo ou maior que o valor máximo permitido pela base de dados.")
                resultado.Sucesso = False
            End If

            If Not validadorNotaFiscal.ValorNegativoOuMaiorPermitido(ValIpi_nfetp) Then
                resultado.AddMensagem("O valor Do IPI [" & CDbl(ValIpi_nfetp) & "] está negativo ou maior que o valor máximo permitido pela base de dados.")
                resultado.Sucesso = False
            End If

            If Not validadorNotaFiscal.ValorNegativoOuMaiorPermitido(ValFrete_nfetp) Then
                resultado.AddMensagem("O valor do frete " & CDbl(ValFrete_nfetp) & " está negativo ou maior que o valor máximo permitido pela base de dados.")
                resultado.Sucesso = False
            End If

            If Not validadorNotaFiscal.ValorNegativoOuMaiorPermitido(ValSeguro_nfetp) Then
                resultado.AddMensagem("O valor do seguro [" & CDbl(ValSeguro_nfetp) & "] está negativo ou maior que o valor máximo permitido pela base de dados.")
                resultado.Sucesso = False
            End If

            If Not validadorNotaFiscal.ValorNegativoOuMaiorPermitido(ValDespAcess_nfetp) Then
                resultado.AddMensagem("O valor de desp. acessórias [" & CDbl(ValDespAcess_nfetp) & "] está negativo ou maior que o valor máximo permitido pela base de dados.")
                resultado.Sucesso = False
            End If

            If Not validadorNotaFiscal.ValorNegativoOuMaiorPermitido(ValDesconto_nfetp) Then
                resultado.AddMensagem("O valor do desconto [" & CDbl(ValDesconto_nfetp) & "] está negativo ou maior que o valor máximo permitido pela base de dados.")
                resultado.Sucesso = False
            End If

            If Not validadorNotaFiscal.ValorNegativoOuMaiorPermitido(ValBasePisCredito_nfetp) Then
                resultado.AddMensagem("O valor da base Pis crédito [" & CDbl(ValBasePisCredito_nfetp) & "] está negativo ou maior que o valor máximo permitido pela base de dados.")
                resultado.Sucesso = False
            End If

            If Not validadorNotaFiscal.ValorNegativoOuMaiorPermitido(ValBaseCofinsCredito_nfetp) Then
                resultado.AddMensagem("O valor da base Cofins crédito [" & CDbl(ValBaseCofinsCredito_nfetp) & "] está negativo ou maior que o valor máximo permitido pela base de dados.")
                resultado.Sucesso = False
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Métodos Privados"

    ''' <summary>
    ''' Builds the info object that Salvar inserts by copying this instance's column values one by
    ''' one. For the CBS and IBS code and number columns, it carries nullness over explicitly
    ''' instead of copying the value.
    ''' </summary>
    Private Function PreencherInfo() As Repositorio.NotaFiscalEntTotalProdutoInfo
        Dim NotaFiscalEntTotalProdutoInfo As New Repositorio.NotaFiscalEntTotalProdutoInfo

        Try
        ' These assignments copy values unconditionally, so a column left unset here is stored
        ' with whatever value the property returns.
        NotaFiscalEntTotalProdutoInfo.Empresa_nfetp = Empresa_nfetp
        NotaFiscalEntTotalProdutoInfo.NumNfe_nfetp = NumNfe_nfetp
        NotaFiscalEntTotalProdutoInfo.ValTotProd_nfetp = ValTotProd_nfetp
        NotaFiscalEntTotalProdutoInfo.ValBaseIcms_nfetp = ValBaseIcms_nfetp
        NotaFiscalEntTotalProdutoInfo.ValIcms_nfetp = ValIcms_nfetp
        NotaFiscalEntTotalProdutoInfo.ValBaseIcmsSub_nfetp = ValBaseIcmsSub_nfetp
        NotaFiscalEntTotalProdutoInfo.ValIcmsSub_nfetp = ValIcmsSub_nfetp
        NotaFiscalEntTotalProdutoInfo.ValFrete_nfetp = ValFrete_nfetp
        NotaFiscalEntTotalProdutoInfo.ValSeguro_nfetp = ValSeguro_nfetp
        NotaFiscalEntTotalProdutoInfo.ValIpi_nfetp = ValIpi_nfetp
        NotaFiscalEntTotalProdutoInfo.SomaTotNFIcmsSub_nfetp = SomaTotNFIcmsSub_nfetp
        NotaFiscalEntTotalProdutoInfo.IncideIcmsFrete_nfetp = IncideIcmsFrete_nfetp
        NotaFiscalEntTotalProdutoInfo.SomaTotNfFrete_nfetp = SomaTotNfFrete_nfetp
        NotaFiscalEntTotalProdutoInfo.IncideIcmsSeguro_nfetp = IncideIcmsSeguro_nfetp
        NotaFiscalEntTotalProdutoInfo.SomaTotNfSeguro_nfetp = SomaTotNfSeguro_nfetp
        NotaFiscalEntTotalProdutoInfo.IncideIcmsDespAcess_nfetp = IncideIcmsDespAcess_nfetp
        NotaFiscalEntTotalProdutoInfo.SomaTotNfDespAcess_nfetp = SomaTotNfDespAcess_nfetp
        NotaFiscalEntTotalProdutoInfo.ValDesconto_nfetp = ValDesconto_nfetp
        NotaFiscalEntTotalProdutoInfo.ValDespAcess_nfetp = ValDespAcess_nfetp
        NotaFiscalEntTotalProdutoInfo.ValBaseIPI_nfetp = ValBaseIPI_nfetp
        NotaFiscalEntTotalProdutoInfo.ValBasePisCredito_nfetp = ValBasePisCredito_nfetp
        NotaFiscalEntTotalProdutoInfo.ValPisCredito_nfetp = ValPisCredito_nfetp
        NotaFiscalEntTotalProdutoInfo.ValBaseCofinsCredito_nfetp = ValBaseCofinsCredito_nfetp
        NotaFiscalEntTotalProdutoInfo.ValCofinsCredito_nfetp = ValCofinsCredito_nfetp
        NotaFiscalEntTotalProdutoInfo.IncideIPIFrete_nfetp = IncideIPIFrete_nfetp
        NotaFiscalEntTotalProdutoInfo.IncideIPISeguro_nfetp = IncideIPISeguro_nfetp
        NotaFiscalEntTotalProdutoInfo.IncideIPIDespAcess_nfetp = IncideIPIDespAcess_nfetp
            NotaFiscalEntTotalProdutoInfo.IncideIPIDesconto_nfetp = IncideIPIDesconto_nfetp
            NotaFiscalEntTotalProdutoInfo.ValBaseCBSIBS_nfetp = ValBaseCBSIBS_nfetp
            NotaFiscalEntTotalProdutoInfo.ValCBS_nfetp = ValCBS_nfetp
            NotaFiscalEntTotalProdutoInfo.ValIBSUF_nfetp = ValIBSUF_nfetp
            NotaFiscalEntTotalProdutoInfo.ValIBSMunicipio_nfetp = ValIBSMunicipio_nfetp

            ' An empty or Nothing tax code is written as a database null rather than an empty
            ' string. The two IBS code columns below follow the same rule.
            If String.IsNullOrEmpty(CodImpostoCBS_nfetp) Then
                NotaFiscalEntTotalProdutoInfo.SetColumnNull(NotaFiscalEntTotalProdutoInfo.ColumnNames.CodImpostoCBS_nfetp)
            Else
                NotaFiscalEntTotalProdutoInfo.CodImpostoCBS_nfetp = CodImpostoCBS_nfetp
            End If

            ' For the numeric NumCimp columns, the null flag of this instance decides the outcome.
            ' A column that is null here stays null in the copy instead of having its property
            ' value read and stored.
            If Me.IsColumnNull(Me.ColumnNames.NumCimpCBS_nfetp) Then
                NotaFiscalEntTotalProdutoInfo.SetColumnNull(NotaFiscalEntTotalProdutoInfo.ColumnNames.NumCimpCBS_nfetp)
            Else
                NotaFiscalEntTotalProdutoInfo.NumCimpCBS_nfetp = NumCimpCBS_nfetp
            End If

            If String.IsNullOrEmpty(CodImpostoIBSUF_nfetp) Then
                NotaFiscalEntTotalProdutoInfo.SetColumnNull(NotaFiscalEntTotalProdutoInfo.ColumnNames.CodImpostoIBSUF_nfetp)
            Else
                NotaFiscalEntTotalProdutoInfo.CodImpostoIBSUF_nfetp = CodImpostoIBSUF_nfetp
            End If

            If Me.IsColumnNull(Me.ColumnNames.NumCimpIBSUF_nfetp) Then
                NotaFiscalEntTotalProdutoInfo.SetColumnNull(NotaFiscalEntTotalProdutoInfo.ColumnNames.NumCimpIBSUF_nfetp)
            Else
                NotaFiscalEntTotalProdutoInfo.NumCimpIBSUF_nfetp = NumCimpIBSUF_nfetp
            End If

            If String.IsNullOrEmpty(CodImpostoIBSMun_nfetp) Then
                NotaFiscalEntTotalProdutoInfo.SetColumnNull(NotaFiscalEntTotalProdutoInfo.ColumnNames.CodImpostoIBSMun_nfetp)
            Else
                NotaFiscalEntTotalProdutoInfo.CodImpostoIBSMun_nfetp = CodImpostoIBSMun_nfetp
            End If

            If Me.IsColumnNull(Me.ColumnNames.NumCimpIBSMun_nfetp) Then
                NotaFiscalEntTotalProdutoInfo.SetColumnNull(NotaFiscalEntTotalProdutoInfo.ColumnNames.NumCimpIBSMun_nfetp)
            Else
                NotaFiscalEntTotalProdutoInfo.NumCimpIBSMun_nfetp = NumCimpIBSMun_nfetp
            End If

            Return NotaFiscalEntTotalProdutoInfo

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Clears a private backing field of the base info class, found by the name "_" plus
    ''' columnName. Instance and NonPublic flags are needed because that field is a private instance
    ''' member of the base type.
    ''' </summary>
    Public Sub SetColumnNullBase(ByVal columnName As String)
        Dim field As System.Reflection.FieldInfo

        ' GetType.BaseType is used because the field is declared on the inherited info class, not
        ' on this class.
        field = Me.GetType.BaseType.GetField("_" + columnName, System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)

        ' Nothing converted to Int64 is 0, so an Int64 field ends up holding 0. A field of any
        ' other type is set to Nothing, which for reference types is null.
        If field.FieldType.Name = "Int64" Then
            field.SetValue(Me, CType(Nothing, Int64))
        Else
            field.SetValue(Me, Nothing)
        End If
    End Sub

End Class
End Namespace
