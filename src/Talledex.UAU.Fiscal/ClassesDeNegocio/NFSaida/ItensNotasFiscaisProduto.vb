' Business logic for the product lines of outgoing invoices: it loads the lines of one or more
' invoices with their tax descriptions joined in, deletes one line or every line of an invoice,
' copies the instance's inherited field values into a fresh info record for saving, and validates
' a list of lines before issue. Because the class inherits its info record, PreencherInfo and
' Validar read field values straight off the instance. The reflection helpers SetColumnNullBase
' and IsColumnNullBase work on the backing fields of the immediate base type, and PreencherInfo
' and Validar depend on IsColumnNullBase to tell a null numeric column from a set one. Every data
' method creates its own ItensNotaFiscalProduto, so no loaded rows are shared between calls.
' Validar gathers all messages in one ResultadoExecucao and hands each field test to
' ValidacoesNotaFiscal and the CFOP test to GerCFOP.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.Validacoes
Imports Talledex.UAU.DAL

Namespace ClassesDeNegocio.NFSaida

    ''' <summary>
    ''' Business rules for the product lines of an outgoing invoice. It inherits the line's info
    ''' record, so the fields it reads and copies are its own.
    ''' </summary>
    Public Class ItensNotasFiscaisProduto
        Inherits ItensNotaFiscalProdutoInfo

        ''' <summary>
        ''' Loads the lines of one or more invoices of a company, given as comma-separated numbers,
        ''' with their tax descriptions joined in.
        ''' </summary>
        Public Function BuscarItensNotaFiscalProduto(
        ByVal codigoEmpresa As Int32,
        ByVal numeroNF As String) _
        As ItensNotaFiscalProduto

            ' The caller gets back this same data object, holding whatever loadDefaultView leaves
            ' in it. A new object is made on each call, so results from an earlier search are
            ' never mixed in.
            Dim itNFProduto As New ItensNotaFiscalProduto

            ' The Catch block only rethrows, so an error while building or running the query
            ' reaches the caller unchanged and nothing is returned.
            Try
                ' The statement is built in one String.Format call: {0} takes the company code as
                ' plain integer text and {1} takes the filtered numbers joined by commas. Example:
                ' company 5 and numeroNF "12, 0034" give "WHERE Empresa_infp = 5 AND NumNf_infp IN
                ' ( 12,34 )".
                Dim sql As String

                ' Only entries that parse as Long are kept, and each one is rewritten from the
                ' parsed number, so text that is not an integer never reaches the SQL. Example:
                ' "12, abc, 0034" yields "12" and "34". Signed values such as "-5" also parse and
                ' are kept. At least one entry must parse, or the IN list below has nothing in it.
                Dim numerosNF As New List(Of String)
                ' A Nothing argument is treated as an empty string, so Split still runs.
                For Each numero As String In If(numeroNF, "").Split(","c)
                    ' TryParse overwrites this variable on each pass. When an entry fails to
                    ' parse, its value is simply not added, so an earlier entry can never leak
                    ' into a later one.
                    Dim valorNumero As Long
                    ' Trim lets callers put spaces after the commas.
                    If Long.TryParse(numero.Trim(), valorNumero) Then
                        ' The parsed number is written back in its canonical form, which drops
                        ' leading zeros and spaces. Duplicates are not removed: "7,7" yields
                        ' "7,7", and the IN list still returns each matching row once.
                        numerosNF.Add(valorNumero.ToString())
                    End If
                Next

                ' Every join is LEFT, so lines with no matching status, classification, operation
                ' nature or application still come back, with null descriptions.
                ' SituacaoTributaria is joined once per tax column under its own alias, so each
                ' description lands in a separately named column. ORDER BY Num_infp sorts by line
                ' number only, so when several invoices are requested their lines come back
                ' interleaved, not grouped by invoice.
                sql =
                    String.Format("SELECT ItensNotaFiscalProduto.*, SituacaoTributariaPis.Descricao_st AS DescricaoPis_st, 
                           SituacaoTributariaCofins.Descricao_st AS DescricaoCofins_st, 
                           SituacaoTributariaIcms.Descricao_st AS DescricaoIcms_st, 
                           NaturezaOperacao.Descr_nop,AplicacaoProdInsumo.Num_api,AplicacaoProdInsumo.Descr_api,
                           SituacaoTributariaIPI.Num_st as STIPI,SituacaoTributariaIPI.Codigo_st as CodSTIPI,SituacaoTributariaIPI.Descricao_st as Descr_IPI, 
                           OrigemProduto_infp,PorcCreditoSimplesNacional_infp, ValCreditoSimplesNacional_infp, NumCSOSN_infp , 
                           STCSOSN.Descricao_st AS STCSOSNDesc, DescricaoSitTrib.Descricao_st AS DescricaoSitTrib, DescricaoClassTrib.Descricao_ct AS DescricaoClassTrib,
                           DescricaoSitTribReg.Descricao_st AS DescricaoSitTribReg, DescricaoClassTribReg.Descricao_ct AS DescricaoClassTribReg
                        FROM ItensNotaFiscalProduto
                        LEFT JOIN SituacaoTributaria AS SituacaoTributariaPis
                           ON ItensNotaFiscalProduto.NumSTPis_infp = SituacaoTributariaPis.Num_st
                        LEFT JOIN SituacaoTributaria AS SituacaoTributariaCofins
                           ON ItensNotaFiscalProduto.NumSTCofins_infp = SituacaoTributariaCofins.Num_st
                        LEFT JOIN SituacaoTributaria AS SituacaoTributariaIcms 
                           ON ItensNotaFiscalProduto.NumSTIcms_infp = SituacaoTributariaICMS.Num_st 
                        LEFT JOIN NaturezaOperacao 
                           ON ItensNotaFiscalProduto.CodNatOper_infp = NaturezaOperacao.Codigo_nop 
                        LEFT JOIN  AplicacaoProdInsumo 
                           ON ItensNotaFiscalProduto.NumApi_infp = AplicacaoProdInsumo.Num_api
                        LEFT JOIN SituacaoTributaria AS SituacaoTributariaIPI 
                           ON SituacaoTributariaIPI.Num_st =  ItensNotaFiscalProduto.NumSTIpi_infp 
                        LEFT JOIN SituacaoTributaria STCSOSN 
                           ON STCSOSN.Num_st = ItensNotaFiscalProduto.NumCSOSN_infp 
                        LEFT JOIN SituacaoTributaria DescricaoSitTrib
                           ON DescricaoSitTrib.Num_st = ItensNotaFiscalProduto.NumSTCBS_infp
						LEFT JOIN ClassificacaoTributaria DescricaoClassTrib 
                           ON DescricaoClassTrib.Num_ct = ItensNotaFiscalProduto.NumCTCBS_infp 
                        LEFT JOIN SituacaoTributaria DescricaoSitTribReg
                           ON DescricaoSitTribReg.Num_st = ItensNotaFiscalProduto.NumSTCBSReg_infp
						LEFT JOIN ClassificacaoTributaria DescricaoClassTribReg 
                           ON DescricaoClassTribReg.Num_ct = ItensNotaFiscalProduto.NumCTCBSReg_infp 
                        WHERE Empresa_infp = {0}
                           AND NumNf_infp IN ( {1} )
                        ORDER BY Num_infp",
                                 codigoEmpresa,
                                 String.Join(",", numerosNF))

                ' The finished text goes to loadDefaultView with no parameters. The filtering loop
                ' above is therefore the only thing that limits the IN list to integer text.
                itNFProduto.loadDefaultView(sql)

                ' This is the same object created at the start of the method, now holding the
                ' loaded view.
                Return itNFProduto

            Catch ex As Exception

                ' Throw without an argument rethrows the original exception with its stack trace
                ' intact.
                Throw

            End Try

        End Function

        ''' <summary>
        ''' Deletes the single line identified by this instance's company, invoice and line number.
        ''' The row is loaded first and then deleted through its own record. If no row matches,
        ''' nothing is deleted and no error is raised.
        ''' </summary>
        Public Sub Excluir()

            ' The key is read from this instance's inherited fields. The lookup and the delete run
            ' on a separate data object, so the rows this instance holds are not used to find the
            ' row.
            Dim _itensNotasFiscaisProduto As New ItensNotaFiscalProduto
            ' This first New is replaced by the result of GetInfoData when the row is found. If no
            ' row matches, it is never used.
            Dim _infoItensNotasFiscaisProduto As New ItensNotaFiscalProdutoInfo

            Try

                ' Empresa_infp, NumNf_infp and Num_infp must all be set on this instance before
                ' the call. A False result from the lookup skips the delete entirely.
                If _itensNotasFiscaisProduto.LoadByPrimaryKey(Empresa_infp, NumNf_infp, Num_infp) Then

                    ' The record passed to Delete is the one read back from the database, not this
                    ' instance. Any non-key values that differ on this instance therefore play no
                    ' part in the delete.
                    _infoItensNotasFiscaisProduto =
                        _itensNotasFiscaisProduto.GetInfoData
                    _itensNotasFiscaisProduto.Delete(_infoItensNotasFiscaisProduto)

                End If

            Catch ex As Exception

                ' Rethrowing keeps the original exception, so the caller cannot tell a failed
                ' lookup from a failed delete except by its type and message.
                Throw

            End Try

        End Sub

        ''' <summary>
        ''' Deletes every line of this instance's invoice in one statement, without loading the rows
        ''' first.
        ''' </summary>
        Public Sub ExcluirPorChaveDaNota()
            ' This data object is used only to run the statement. No rows are loaded into it.
            Dim _itensNotasFiscaisProduto As New ItensNotaFiscalProduto
            ' The statement is assembled from three fragments. Each later fragment starts with its
            ' own leading space, so no separator is needed between them.
            Dim sql As New System.Text.StringBuilder
            Try
                ' This fragment has no trailing space, and the WHERE fragment supplies it, giving
                ' "DELETE FROM ItensNotaFiscalProduto WHERE ...".
                sql.Append("DELETE FROM ItensNotaFiscalProduto")
                ' CInt converts the company code to an integer before it is joined into the SQL.
                sql.AppendFormat(" WHERE Empresa_infp = " & CInt(Me.Empresa_infp))
                ' NumNf_infp is appended as its own text form, without a conversion like the one
                ' applied to the company code. Example: company 5 and invoice 120 give "DELETE
                ' FROM ItensNotaFiscalProduto WHERE Empresa_infp = 5 AND NumNf_infp = 120".
                sql.AppendFormat(" AND NumNf_infp = " & Me.NumNf_infp)
                ' The statement is sent as a text command. When no line matches the key, the
                ' DELETE simply affects zero rows.
                _itensNotasFiscaisProduto.ExecuteSql(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                ' Any error from building or running the delete goes to the caller as it was
                ' raised.
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Same delete, keyed by the arguments instead of this instance. Both arguments are
        ''' Integer, so only digits and a sign can reach the SQL.
        ''' </summary>
        Public Sub ExcluirPorChaveDaNota(ByVal CodigoEmpresa As Integer, ByVal NumeroNota As Integer)
            ' This overload reads nothing from the instance, so it can be called on any object of
            ' this class, whatever its key fields hold.
            Dim _itensNotasFiscaisProduto As New ItensNotaFiscalProduto
            ' The same three-fragment layout is used as in the parameterless overload.
            Dim sql As New System.Text.StringBuilder
            Try
                ' Here the table name carries a trailing space and the WHERE fragment a leading
                ' one. The doubled space is ignored by SQL.
                sql.Append("DELETE FROM ItensNotaFiscalProduto ")
                ' AppendFormat writes the Integer into {0}. Example: CodigoEmpresa 5 and
                ' NumeroNota 120 give "DELETE FROM ItensNotaFiscalProduto  WHERE Empresa_infp = 5
                ' AND NumNf_infp = 120".
                sql.AppendFormat(" WHERE Empresa_infp = {0}", CodigoEmpresa)
                sql.AppendFormat(" AND NumNf_infp = {0}", NumeroNota)
                ' The delete runs in one statement and removes every line of that invoice at once.
                ' Lines of other invoices or companies are outside the WHERE clause.
                _itensNotasFiscaisProduto.ExecuteSql(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                ' Errors pass through unchanged, so the caller gets no partial result.
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds a new info record from this instance's fields for saving. Empty or Nothing
        ''' strings become null columns rather than empty text. Nullable numeric columns are tested
        ''' on the base backing field, so a null stays null. Plain amounts and rates are copied as
        ''' they are.
        ''' </summary>
        Public Function PreencherInfo() As ItensNotaFiscalProdutoInfo

            ' The values are copied into a fresh record. This instance keeps all its own fields
            ' and null states after the call.
            Dim _infoItensNotasFiscaisProduto As New ItensNotaFiscalProdutoInfo

            ' The Catch block only rethrows, so a failure partway through the copy returns no
            ' record at all.
            Try
                ' The key columns come first. They are never routed through SetColumnNull, so the
                ' returned record always carries a key value, even if that value is a default.
                _infoItensNotasFiscaisProduto.Empresa_infp = Empresa_infp
                _infoItensNotasFiscaisProduto.NumNf_infp = NumNf_infp
                ' The three key columns that identify the line are copied without a null check.
                _infoItensNotasFiscaisProduto.Num_infp = Num_infp
                ' String.IsNullOrEmpty treats Nothing and "" the same way, but text made only of
                ' spaces is copied as it is. Example: "" becomes a null column, while " " is
                ' stored as a single space.
                If String.IsNullOrEmpty(NumProd_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.NumProd_infp)
                Else
                    _infoItensNotasFiscaisProduto.NumProd_infp = NumProd_infp
                End If
                ' The description follows the same rule as the product number: empty becomes null,
                ' and anything else is copied without trimming.
                If String.IsNullOrEmpty(DescrProd_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.DescrProd_infp)
                Else
                    _infoItensNotasFiscaisProduto.DescrProd_infp = DescrProd_infp
                End If
                ' The unit follows the same empty-to-null rule.
                If String.IsNullOrEmpty(Unid_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.Unid_infp)
                Else
                    _infoItensNotasFiscaisProduto.Unid_infp = Unid_infp
                End If
                ' The amounts and rates from here on are copied with no null check.
                _infoItensNotasFiscaisProduto.Qtde_infp = Qtde_infp
                _infoItensNotasFiscaisProduto.ValUnit_infp = ValUnit_infp
                _infoItensNotasFiscaisProduto.PorcDescProd_infp = PorcDescProd_infp
                _infoItensNotasFiscaisProduto.ValTotProd_infp = ValTotProd_infp
                _infoItensNotasFiscaisProduto.PorcIPI_Infp = PorcIPI_Infp
                _infoItensNotasFiscaisProduto.ValIpi_infp = ValIpi_infp
                ' IpiIncideICMS_infp is copied directly, like the amounts around it. Validar
                ' checks it with the same generic validator used for rates and bases.
                _infoItensNotasFiscaisProduto.IpiIncideICMS_infp = IpiIncideICMS_infp
                _infoItensNotasFiscaisProduto.PorcICMS_Infp = PorcICMS_Infp
                _infoItensNotasFiscaisProduto.PorcReduc_Infp = PorcReduc_Infp
                _infoItensNotasFiscaisProduto.ValBaseIcms_Infp = ValBaseIcms_Infp
                _infoItensNotasFiscaisProduto.ValIcmsProd_infp = ValIcmsProd_infp
                ' St_infp is a text code. The numeric NumSTIcms_infp is copied further down on its
                ' own test, so one of the two can be null while the other holds a value.
                If String.IsNullOrEmpty(St_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.St_infp)
                Else
                    _infoItensNotasFiscaisProduto.St_infp = St_infp
                End If
                ' ClassFisc_infp follows the empty-to-null rule for text.
                If String.IsNullOrEmpty(ClassFisc_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.ClassFisc_infp)
                Else
                    _infoItensNotasFiscaisProduto.ClassFisc_infp = ClassFisc_infp
                End If
                _infoItensNotasFiscaisProduto.ValOutras_infp = ValOutras_infp
                _infoItensNotasFiscaisProduto.ValIsenta_infp = ValIsenta_infp
                ' NCM_infp, ExTIPI_infp and CFOP_infp are each tested on their own, so any mix of
                ' null and set values can reach the record.
                If String.IsNullOrEmpty(NCM_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.NCM_infp)
                Else
                    _infoItensNotasFiscaisProduto.NCM_infp = NCM_infp
                End If
                If String.IsNullOrEmpty(ExTIPI_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.ExTIPI_infp)
                Else
                    _infoItensNotasFiscaisProduto.ExTIPI_infp = ExTIPI_infp
                End If
                ' Validar treats an empty CFOP as missing for species NF and CT. Here an empty
                ' CFOP simply becomes a null column.
                If String.IsNullOrEmpty(CFOP_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.CFOP_infp)
                Else
                    _infoItensNotasFiscaisProduto.CFOP_infp = CFOP_infp
                End If
                ' Tested through the base backing field rather than the property, so a column that
                ' was never loaded or set is written as null.
                If IsColumnNullBase(MyBase.ColumnNames.IVA_infp) Then
                    ' SetColumnNull is called on the new record's own column names. This
                    ' instance's null state is read, never changed.
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.IVA_infp)
                Else
                    _infoItensNotasFiscaisProduto.IVA_infp = IVA_infp
                End If
                ' DebitaIPI_infp is copied with no null check. Validar tests it with its own
                ' FoiInformadoDebitaIpi check.
                _infoItensNotasFiscaisProduto.DebitaIPI_infp = DebitaIPI_infp
                _infoItensNotasFiscaisProduto.PorcReducIPI_infp = PorcReducIPI_infp
                _infoItensNotasFiscaisProduto.ValBaseIPI_infp = ValBaseIPI_infp
                _infoItensNotasFiscaisProduto.ValOutrasIPI_infp = ValOutrasIPI_infp
                _infoItensNotasFiscaisProduto.ValIsentaIPI_infp = ValIsentaIPI_infp
                _infoItensNotasFiscaisProduto.ValFrete_infp = ValFrete_infp
                _infoItensNotasFiscaisProduto.ValSeguro_infp = ValSeguro_infp
                _infoItensNotasFiscaisProduto.ValDespAcess_infp = ValDespAcess_infp
                _infoItensNotasFiscaisProduto.ValDesconto_infp = ValDesconto_infp
                _infoItensNotasFiscaisProduto.ValBaseICMSFrete_infp = ValBaseICMSFrete_infp
                _infoItensNotasFiscaisProduto.ValICMSFrete_infp = ValICMSFrete_infp
                _infoItensNotasFiscaisProduto.ValOutrasFrete_infp = ValOutrasFrete_infp
                _infoItensNotasFiscaisProduto.ValIsentaFrete_infp = ValIsentaFrete_infp
                _infoItensNotasFiscaisProduto.ValBaseICMSSeguro_infp = ValBaseICMSSeguro_infp
                _infoItensNotasFiscaisProduto.ValICMSSeguro_infp = ValICMSSeguro_infp
                _infoItensNotasFiscaisProduto.ValOutrasSeguro_infp = ValOutrasSeguro_infp
                _infoItensNotasFiscaisProduto.ValIsentaSeguro_infp = ValIsentaSeguro_infp
                _infoItensNotasFiscaisProduto.ValBaseICMSDespAcess_infp = ValBaseICMSDespAcess_infp
                _infoItensNotasFiscaisProduto.ValICMSDespAcess_infp = ValICMSDespAcess_infp
                _infoItensNotasFiscaisProduto.ValOutrasDespAcess_infp = ValOutrasDespAcess_infp
                _infoItensNotasFiscaisProduto.ValIsentaDespAcess_infp = ValIsentaDespAcess_infp
                _infoItensNotasFiscaisProduto.ValBaseICMSSub_infp = ValBaseICMSSub_infp
                _infoItensNotasFiscaisProduto.ValICMSSub_infp = ValICMSSub_infp
                _infoItensNotasFiscaisProduto.PorcICMSSub_infp = PorcICMSSub_infp
                ' Tipo_infp follows the empty-to-null rule. Validar separately requires it through
                ' FoiInformadoTipoItem.
                If String.IsNullOrEmpty(Tipo_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.Tipo_infp)
                Else
                    _infoItensNotasFiscaisProduto.Tipo_infp = Tipo_infp
                End If
                ' NumSTPis_infp is the column that BuscarItensNotaFiscalProduto joins to get
                ' DescricaoPis_st. When it is written as null, that LEFT JOIN finds no match and
                ' the description comes back null.
                If IsColumnNullBase(MyBase.ColumnNames.NumSTPis_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.NumSTPis_infp)
                Else
                    _infoItensNotasFiscaisProduto.NumSTPis_infp = NumSTPis_infp
                End If
                ' NumSTCofins_infp feeds the DescricaoCofins_st join in the same way.
                If IsColumnNullBase(MyBase.ColumnNames.NumSTCofins_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.NumSTCofins_infp)
                Else
                    _infoItensNotasFiscaisProduto.NumSTCofins_infp = NumSTCofins_infp
                End If
                ' These PIS and COFINS debit amounts are all copied directly. Validar checks each
                ' of them with FoiInformadoValorOuPercentualBase.
                _infoItensNotasFiscaisProduto.ValBasePisDebito_infp = ValBasePisDebito_infp
                _infoItensNotasFiscaisProduto.PorcPisDebito_infp = PorcPisDebito_infp
                _infoItensNotasFiscaisProduto.ValPisDebito_infp = ValPisDebito_infp
                _infoItensNotasFiscaisProduto.ValBaseCofinsDebito_infp = ValBaseCofinsDebito_infp
                _infoItensNotasFiscaisProduto.PorcCofinsDebito_infp = PorcCofinsDebito_infp
                _infoItensNotasFiscaisProduto.ValCofinsDebito_infp = ValCofinsDebito_infp

                ' Unlike the other text columns, an empty EAN code is stored as an empty string,
                ' not as null.
                If String.IsNullOrEmpty(CodigoEAN_infp) Then
                    ' Because an empty string is assigned rather than SetColumnNull being called,
                    ' a Nothing EAN on this instance also ends up as "" in the record.
                    _infoItensNotasFiscaisProduto.CodigoEAN_infp = ""
                Else
                    _infoItensNotasFiscaisProduto.CodigoEAN_infp = CodigoEAN_infp
                End If

                ' The two modality columns are nullable numbers tested through their backing
                ' fields, so a modality that was never set stays null rather than becoming 0.
                If IsColumnNullBase(MyBase.ColumnNames.ModalidadeBaseICMS_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.ModalidadeBaseICMS_infp)
                Else
                    _infoItensNotasFiscaisProduto.ModalidadeBaseICMS_infp = ModalidadeBaseICMS_infp
                End If
                If IsColumnNullBase(MyBase.ColumnNames.ModalidadeBaseICMSSub_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.ModalidadeBaseICMSSub_infp)
                Else
                    _infoItensNotasFiscaisProduto.ModalidadeBaseICMSSub_infp = ModalidadeBaseICMSSub_infp
                End If
                ' The margin and reduction rates for ICMS substitution are copied without a null
                ' check, unlike the modality columns just above them.
                _infoItensNotasFiscaisProduto.PorcMargemICMSSub_infp = PorcMargemICMSSub_infp
                _infoItensNotasFiscaisProduto.PorcReducICMSSub_infp = PorcReducICMSSub_infp
                ' StIPI_infp is the text code. The numeric NumSTIpi_infp, which drives the IPI
                ' description join, is copied separately below.
                If String.IsNullOrEmpty(StIPI_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.StIPI_infp)
                Else
                    _infoItensNotasFiscaisProduto.StIPI_infp = StIPI_infp
                End If
                ' MotivoDesoneracaoICMS_infp is tested through its backing field like the other
                ' nullable numeric columns.
                If IsColumnNullBase(MyBase.ColumnNames.MotivoDesoneracaoICMS_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.MotivoDesoneracaoICMS_infp)
                Else
                    _infoItensNotasFiscaisProduto.MotivoDesoneracaoICMS_infp = MotivoDesoneracaoICMS_infp
                End If
                ' STPis_infp and STCofins_infp are the text codes that Validar requires for
                ' species NF and CT. They are separate from the numeric join columns NumSTPis_infp
                ' and NumSTCofins_infp.
                If String.IsNullOrEmpty(STPis_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.STPis_infp)
                Else
                    _infoItensNotasFiscaisProduto.STPis_infp = STPis_infp
                End If
                If String.IsNullOrEmpty(STCofins_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.STCofins_infp)
                Else
                    _infoItensNotasFiscaisProduto.STCofins_infp = STCofins_infp
                End If
                ' NumSTIcms_infp is the join column behind DescricaoIcms_st in
                ' BuscarItensNotaFiscalProduto.
                If IsColumnNullBase(MyBase.ColumnNames.NumSTIcms_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.NumSTIcms_infp)
                Else
                    _infoItensNotasFiscaisProduto.NumSTIcms_infp = NumSTIcms_infp
                End If
                ' CodNatOper_infp is matched against NaturezaOperacao.Codigo_nop in the load
                ' query. An empty code becomes null, so that join finds nothing.
                If String.IsNullOrEmpty(CodNatOper_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.CodNatOper_infp)
                Else
                    _infoItensNotasFiscaisProduto.CodNatOper_infp = CodNatOper_infp
                End If
                ' NumSTIpi_infp feeds the STIPI, CodSTIPI and Descr_IPI columns of the load query.
                If IsColumnNullBase(MyBase.ColumnNames.NumSTIpi_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.NumSTIpi_infp)
                Else
                    _infoItensNotasFiscaisProduto.NumSTIpi_infp = NumSTIpi_infp
                End If
                ' NumApi_infp is matched against AplicacaoProdInsumo.Num_api when lines are
                ' loaded.
                If IsColumnNullBase(MyBase.ColumnNames.NumApi_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.NumApi_infp)
                Else
                    _infoItensNotasFiscaisProduto.NumApi_infp = NumApi_infp
                End If
                ' CEST_infp follows the empty-to-null rule for text.
                If String.IsNullOrEmpty(CEST_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.CEST_infp)
                Else
                    _infoItensNotasFiscaisProduto.CEST_infp = CEST_infp
                End If

                ' NumCSOSN_infp drives STCSOSNDesc in the load query. The text code CSOSN_infp
                ' below is the one Validar checks for regimes 1 and 2.
                If IsColumnNullBase(MyBase.ColumnNames.NumCSOSN_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.NumCSOSN_infp)
                Else
                    _infoItensNotasFiscaisProduto.NumCSOSN_infp = NumCSOSN_infp
                End If

                If String.IsNullOrEmpty(CSOSN_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.CSOSN_infp)
                Else
                    _infoItensNotasFiscaisProduto.CSOSN_infp = CSOSN_infp
                End If

                ' OrigemProduto_infp is a nullable column tested through its backing field. The
                ' load query also selects it by name.
                If IsColumnNullBase(MyBase.ColumnNames.OrigemProduto_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.OrigemProduto_infp)
                Else
                    _infoItensNotasFiscaisProduto.OrigemProduto_infp = OrigemProduto_infp
                End If

                ' Validar requires this rate for regimes 1 and 2 through
                ' FoiInformadoPorcentagemCreditoSimplesNacional. Here it is copied without any
                ' null check.
                _infoItensNotasFiscaisProduto.PorcCreditoSimplesNacional_infp = PorcCreditoSimplesNacional_infp
                _infoItensNotasFiscaisProduto.ValCreditoSimplesNacional_infp = ValCreditoSimplesNacional_infp


                ' The IPI amounts on freight, insurance and accessory expenses are all copied as
                ' they are.
                _infoItensNotasFiscaisProduto.ValBaseIPIFrete_infp = ValBaseIPIFrete_infp
                _infoItensNotasFiscaisProduto.ValIPIFrete_infp = ValIPIFrete_infp
                _infoItensNotasFiscaisProduto.ValOutrasIPIFrete_infp = ValOutrasIPIFrete_infp
                _infoItensNotasFiscaisProduto.ValIsentaIPIFrete_infp = ValIsentaIPIFrete_infp
                _infoItensNotasFiscaisProduto.ValBaseIPISeguro_infp = ValBaseIPISeguro_infp
                _infoItensNotasFiscaisProduto.ValIPISeguro_infp = ValIPISeguro_infp
                _infoItensNotasFiscaisProduto.ValOutrasIPISeguro_infp = ValOutrasIPISeguro_infp
                _infoItensNotasFiscaisProduto.ValIsentaIPISeguro_infp = ValIsentaIPISeguro_infp
                _infoItensNotasFiscaisProduto.ValBaseIPIDespAcess_infp = ValBaseIPIDespAcess_infp
                _infoItensNotasFiscaisProduto.ValIPIDespAcess_infp = ValIPIDespAcess_infp
                _infoItensNotasFiscaisProduto.ValOutrasIPIDespAcess_infp = ValOutrasIPIDespAcess_infp
                _infoItensNotasFiscaisProduto.ValIsentaIPIDespAcess_infp = ValIsentaIPIDespAcess_infp
                ' NumMscPlc_infp and AnoPlc_infp are tested independently, so either one can be
                ' null while the other holds a value.
                If IsColumnNullBase(MyBase.ColumnNames.NumMscPlc_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.NumMscPlc_infp)
                Else
                    _infoItensNotasFiscaisProduto.NumMscPlc_infp = NumMscPlc_infp
                End If
                If IsColumnNullBase(MyBase.ColumnNames.AnoPlc_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.AnoPlc_infp)
                Else
                    _infoItensNotasFiscaisProduto.AnoPlc_infp = AnoPlc_infp
                End If
                ' ContaPlc_infp uses the text rule, not the backing-field rule applied to the two
                ' columns above it.
                If String.IsNullOrEmpty(ContaPlc_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.ContaPlc_infp)
                Else
                    _infoItensNotasFiscaisProduto.ContaPlc_infp = ContaPlc_infp
                End If
                ' The interstate, destination-state and deferred ICMS figures are copied directly.
                _infoItensNotasFiscaisProduto.PorcICMSInter_infp = PorcICMSInter_infp
                _infoItensNotasFiscaisProduto.PorcICMSUFDest_infp = PorcICMSUFDest_infp
                _infoItensNotasFiscaisProduto.ValBaseICMSUFDest_infp = ValBaseICMSUFDest_infp
                _infoItensNotasFiscaisProduto.ValICMSUFDest_infp = ValICMSUFDest_infp
                _infoItensNotasFiscaisProduto.PorcICMSDiferido_infp = PorcICMSDiferido_infp
                _infoItensNotasFiscaisProduto.ValICMSDiferido_infp = ValICMSDiferido_infp
                ' CodigoTbfi_infp is copied with no null check.
                _infoItensNotasFiscaisProduto.CodigoTbfi_infp = CodigoTbfi_infp
                _infoItensNotasFiscaisProduto.ValCMSDesonerado_infp = ValCMSDesonerado_infp
                ' In the CBS group each text code uses String.IsNullOrEmpty and each number uses
                ' IsColumnNullBase. A text code and its number are therefore written on separate
                ' tests.
                If String.IsNullOrEmpty(STCBS_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.STCBS_infp)
                Else
                    _infoItensNotasFiscaisProduto.STCBS_infp = STCBS_infp
                End If
                ' NumSTCBS_infp is the join column behind DescricaoSitTrib in the load query.
                If IsColumnNullBase(MyBase.ColumnNames.NumSTCBS_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.NumSTCBS_infp)
                Else
                    _infoItensNotasFiscaisProduto.NumSTCBS_infp = NumSTCBS_infp
                End If
                If String.IsNullOrEmpty(ClassTribCBS_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.ClassTribCBS_infp)
                Else
                    _infoItensNotasFiscaisProduto.ClassTribCBS_infp = ClassTribCBS_infp
                End If
                ' NumCTCBS_infp drives DescricaoClassTrib when lines are loaded. Validar reads the
                ' same column into codigoSituacaoTributariaIBS.
                If IsColumnNullBase(MyBase.ColumnNames.NumCTCBS_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.NumCTCBS_infp)
                Else
                    _infoItensNotasFiscaisProduto.NumCTCBS_infp = NumCTCBS_infp
                End If
                If String.IsNullOrEmpty(STCBSReg_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.STCBSReg_infp)
                Else
                    _infoItensNotasFiscaisProduto.STCBSReg_infp = STCBSReg_infp
                End If
                ' NumSTCBSReg_infp feeds DescricaoSitTribReg in the load query.
                If IsColumnNullBase(MyBase.ColumnNames.NumSTCBSReg_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.NumSTCBSReg_infp)
                Else
                    _infoItensNotasFiscaisProduto.NumSTCBSReg_infp = NumSTCBSReg_infp
                End If
                If String.IsNullOrEmpty(ClassTribCBSReg_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.ClassTribCBSReg_infp)
                Else
                    _infoItensNotasFiscaisProduto.ClassTribCBSReg_infp = ClassTribCBSReg_infp
                End If
                ' NumCTCBSReg_infp drives DescricaoClassTribReg. Validar reads it into
                ' codigoSituacaoTributariaCBS.
                If IsColumnNullBase(MyBase.ColumnNames.NumCTCBSReg_infp) Then
                    _infoItensNotasFiscaisProduto.SetColumnNull(_infoItensNotasFiscaisProduto.ColumnNames.NumCTCBSReg_infp)
                Else
                    _infoItensNotasFiscaisProduto.NumCTCBSReg_infp = NumCTCBSReg_infp
                End If
                ' The CBS and IBS rates and values are copied as they are, with no null check.
                _infoItensNotasFiscaisProduto.PorcentReducaoCBS_infp = PorcentReducaoCBS_infp
                _infoItensNotasFiscaisProduto.PorcentReducaoIBS_infp = PorcentReducaoIBS_infp
                _infoItensNotasFiscaisProduto.PorcCBS_infp = PorcCBS_infp
                _infoItensNotasFiscaisProduto.PorcCBSEfetiva_infp = PorcCBSEfetiva_infp
                _infoItensNotasFiscaisProduto.ValBaseCBSIBS_infp = ValBaseCBSIBS_infp
                _infoItensNotasFiscaisProduto.ValCBS_infp = ValCBS_infp
                _infoItensNotasFiscaisProduto.PorcIBSUF_infp = PorcIBSUF_infp
                _infoItensNotasFiscaisProduto.PorcIBSUFEfetiva_infp = PorcIBSUFEfetiva_infp
                _infoItensNotasFiscaisProduto.ValIBSUF_infp = ValIBSUF_infp
                _infoItensNotasFiscaisProduto.PorcIBSMunicipio_infp = PorcIBSMunicipio_infp
                _infoItensNotasFiscaisProduto.PorcIBSMunicipioEfetiva_infp = PorcIBSMunicipioEfetiva_infp
                _infoItensNotasFiscaisProduto.ValIBSMunicipio_infp = ValIBSMunicipio_infp
                _infoItensNotasFiscaisProduto.PorcCBSReg_infp = PorcCBSReg_infp
                _infoItensNotasFiscaisProduto.ValCBSReg_infp = ValCBSReg_infp
                _infoItensNotasFiscaisProduto.PorcIBSUFReg_infp = PorcIBSUFReg_infp
                _infoItensNotasFiscaisProduto.ValIBSUFReg_infp = ValIBSUFReg_infp
                _infoItensNotasFiscaisProduto.PorcIBSMunicipioReg_infp = PorcIBSMunicipioReg_infp
                _infoItensNotasFiscaisProduto.ValIBSMunicipioReg_infp = ValIBSMunicipioReg_infp

                ' The returned record is independent of this instance and is ready to be handed to
                ' the data layer.
                Return _infoItensNotasFiscaisProduto

            Catch ex As Exception

                ' A failure in any single copy or SetColumnNull call surfaces here unchanged.
                Throw

            End Try

        End Function

        ''' <summary>
        ''' Sets the base class's private backing field for the column by reflection. The field must
        ''' be named with an underscore before the column name and be declared on the immediate base
        ''' type. If no such field exists, fie is Nothing and reading FieldType throws
        ''' NullReferenceException. When called on a class derived from this one, BaseType is this
        ''' class, so the lookup no longer reaches the info fields.
        ''' </summary>
        Public Sub SetColumnNullBase(ByVal columnName As String)

            ' Example: SetColumnNullBase("IVA_infp") looks for a private instance field named
            ' "_IVA_infp". Without BindingFlags.IgnoreCase the name must match the field's casing
            ' exactly.
            Dim fie As System.Reflection.FieldInfo =
              Me.GetType().BaseType.GetField("_" & columnName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)

            ' The case is chosen by the CLR type name. A Nullable field reports "Nullable`1", not
            ' the name of its underlying type, so every Nullable column falls to Case Else.
            Select Case fie.FieldType.Name

                Case "Int64"
                    ' A plain Int64 field cannot hold Nothing, so 0 is written instead. Example:
                    ' after this call the field holds 0, and IsColumnNullBase on the same column
                    ' returns False.
                    fie.SetValue(Me, 0L)

                Case Else

                    ' Writing Nothing into a Nullable field leaves the column null, which
                    ' IsColumnNullBase then reports as True.
                    fie.SetValue(Me, Nothing)

            End Select

        End Sub

        ''' <summary>
        ''' Returns True only when the backing field holds Nothing. A field of a non-nullable value
        ''' type boxes to a value and never reads as Nothing, so this returns False for it even if
        ''' the column was never set. The naming and base-type rules of SetColumnNullBase apply here
        ''' too; a column with no matching field throws NullReferenceException.
        ''' </summary>
        Public Function IsColumnNullBase(ByVal columnName As String) As Boolean

            ' GetValue boxes the field. A Nullable holding no value boxes to Nothing, which makes
            ' IsNothing True. Example: an unset _NumApi_infp gives True, 7 gives False, and a
            ' String field holding "" gives False.
            If IsNothing(Me.GetType().BaseType.GetField("_" & columnName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(Me)) Then

                Return True

            Else

                Return False

            End If

        End Function

        ''' <summary>
        ''' Checks each product line before the invoice is issued and returns every problem found in
        ''' one ResultadoExecucao. regimeTributario decides which ICMS fields are required: 3 needs
        ''' the ICMS status, while 1 or 2 need the CSOSN and the credit rate.
        ''' </summary>
        Public Function Validar(ByVal nfSaida As NotaFiscalSaida,
                                ByVal nFItens As List(Of ItensNotasFiscaisProduto),
                                ByVal UFEmpresaEscrituracao As String,
                                ByVal UFDestinatario As String,
                                ByVal regimeTributario As Byte) As ResultadoExecucao

            ' res is the single result returned. Messages from every line and every check are
            ' appended to it in the order the checks run.
            Dim res As New ResultadoExecucao
            ' resAuxiliar is replaced on each line by the result of the classification check. The
            ' initial New is never read.
            Dim resAuxiliar As New ResultadoExecucao
            ' One validator instance is reused for every line.
            Dim valNota As New UAU.Fiscal.Validacoes.ValidacoesNotaFiscal
            ' One GerCFOP instance serves every line. Its results are merged into res through
            ' AddResultado rather than tested here.
            Dim _cfop As New GerCFOP

            ' Both variables are declared outside the loop and reset inside it, so each line
            ' starts from 0.
            Dim codigoSituacaoTributariaIBS As Integer = 0
            Dim codigoSituacaoTributariaCBS As Integer = 0

            ' The Catch block only rethrows, so an exception from any validator or line aborts the
            ' run and no partial result is returned.
            Try

                ' Starts True. Each failing check sets it to False and nothing sets it back, so
                ' one failure on any line fails the whole invoice.
                res.Sucesso = True

                ' Every line is checked and every failure adds its own message; nothing stops at
                ' the first error. An empty nFItens skips the loop and returns Sucesso True with
                ' no messages.
                For Each itemNota As ItensNotasFiscaisProduto In nFItens

                    ' This message is raised once for each line that has no product number. It is
                    ' not raised when the list itself is empty.
                    If valNota.FoiInformadoItemDaNota(itemNota.NumProd_infp) = False Then

                        ' This message has no product placeholder, because the missing value is
                        ' the product number itself.
                        res.AddMensagem("O documento fiscal deverá conter pelo menos um item de produto.")
                        res.Sucesso = False

                    End If

                    ' Every per-line message carries NumProd_infp through {0}. Two lines with the
                    ' same product number produce messages that cannot be told apart.
                    If valNota.QuantidadeMenorOuIgualZero(itemNota.Qtde_infp) = True Then

                        res.AddMensagem(String.Format("O valor do campo quantidade deverá ser maior que zero para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    If valNota.ValorUnitarioMenorOuIgualZero(itemNota.ValUnit_infp) = True Then

                        res.AddMensagem(String.Format("O valor do campo valor unitário deverá ser maior que zero para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    ' FoiInformadoValorOuPercentualBase is applied alike to rates, bases, amounts
                    ' and IpiIncideICMS_infp. Whatever it accepts or rejects holds for all of
                    ' them.
                    If valNota.FoiInformadoValorOuPercentualBase(itemNota.PorcDescProd_infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo % de desconto deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    ' The total is tested on its own here. The PIS and COFINS base comparisons
                    ' later also read it.
                    If valNota.ValorTotalMenorOuIgualZero(itemNota.ValTotProd_infp) = True Then

                        res.AddMensagem(String.Format("O valor do campo valor total deverá ser maior que zero para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    If valNota.FoiInformadoValorOuPercentualBase(itemNota.PorcReducIPI_infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo % de redução da base de IPI deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    If valNota.FoiInformadoValorOuPercentualBase(itemNota.ValBaseIPI_infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo % base do IPI deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    If valNota.FoiInformadoValorOuPercentualBase(itemNota.PorcIPI_Infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo alíquota de IPI deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    If valNota.FoiInformadoValorOuPercentualBase(itemNota.ValIpi_infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo valor do IPI deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    ' DebitaIPI_infp has its own validator method, while IpiIncideICMS_infp just
                    ' below goes through the generic one.
                    If valNota.FoiInformadoDebitaIpi(itemNota.DebitaIPI_infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo debitar IPI deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    If valNota.FoiInformadoValorOuPercentualBase(itemNota.IpiIncideICMS_infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo incide ICMS IPI deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    If valNota.FoiInformadoValorOuPercentualBase(itemNota.PorcReduc_Infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo % de redução da base de ICMS deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    If valNota.FoiInformadoValorOuPercentualBase(itemNota.ValBaseIcms_Infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo valor base do ICMS deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    ' A rate is required only for lines whose ICMS base is above zero.
                    If valNota.FoiInformadoBaseEAliquota(itemNota.ValBaseIcms_Infp, itemNota.PorcICMS_Infp) = False Then

                        res.AddMensagem(String.Format("Se existir base de ICMS deverá existir alíquota de ICMS para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    If valNota.FoiInformadoValorOuPercentualBase(itemNota.PorcICMS_Infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo % base do ICMS deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    If valNota.FoiInformadoValorOuPercentualBase(itemNota.ValIcmsProd_infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo valor do ICMS deverá ser maior que zero para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    ' The exempt and other amounts for ICMS and IPI use
                    ' FoiInformadoValorIsentoOutras, a separate rule from the generic value check.
                    If valNota.FoiInformadoValorIsentoOutras(itemNota.ValIsenta_infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo valor isento ICMS deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    If valNota.FoiInformadoValorIsentoOutras(itemNota.ValOutras_infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo valor outras ICMS deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    If valNota.FoiInformadoValorIsentoOutras(itemNota.ValIsentaIPI_infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo valor isento IPI deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    If valNota.FoiInformadoValorIsentoOutras(itemNota.ValOutrasIPI_infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo valor outras IPI deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    If valNota.FoiInformadoValorOuPercentualBase(itemNota.ValBaseICMSSub_infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo valor da base de ICMS - Substituição Tributária deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    If valNota.FoiInformadoValorOuPercentualBase(itemNota.ValICMSSub_infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo valor do ICMS - Substituiçao Tributária deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    If valNota.FoiInformadoValorOuPercentualBase(itemNota.PorcICMSSub_infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo valor da alíquota do ICMS - Substituição Tributária deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    ' Tipo_infp is the same text column that PreencherInfo writes as null when
                    ' empty.
                    If valNota.FoiInformadoTipoItem(itemNota.Tipo_infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo tipo do item deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    If valNota.FoiInformadoValorOuPercentualBase(itemNota.ValBasePisDebito_infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo base de cálculo de PIS referente ao débito do imposto deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    If valNota.FoiInformadoValorOuPercentualBase(itemNota.PorcPisDebito_infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo taxa de PIS referente ao débito do imposto deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    If valNota.FoiInformadoValorOuPercentualBase(itemNota.ValPisDebito_infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo PIS referente ao débito de imposto deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    If valNota.FoiInformadoValorOuPercentualBase(itemNota.ValBaseCofinsDebito_infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo Base de cálculo de COFINS referente do débito do imposto deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    If valNota.FoiInformadoValorOuPercentualBase(itemNota.PorcCofinsDebito_infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo taxa de COFINS referente ao débito do imposto deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    If valNota.FoiInformadoValorOuPercentualBase(itemNota.ValCofinsDebito_infp) = False Then

                        res.AddMensagem(String.Format("O valor do campo COFINS referente do débito do imposto deverá ser informado para o produto {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    ' Here a True result is the failure, the reverse of the FoiInformado checks,
                    ' where False fails.
                    If valNota.ValorBaseMaiorQueValorTotal(itemNota.ValBasePisDebito_infp, itemNota.ValTotProd_infp) = True Then

                        res.AddMensagem(String.Format("O valor base de cálculo do PIS referente ao débito não pode ser maior que o valor total para o serviço {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    ' The same comparison is applied to the COFINS debit base against the line
                    ' total.
                    If valNota.ValorBaseMaiorQueValorTotal(itemNota.ValBaseCofinsDebito_infp, itemNota.ValTotProd_infp) = True Then

                        res.AddMensagem(String.Format("O valor base de cálculo do PIS referente ao débito não pode ser maior que o valor total para o serviço {0} ", itemNota.NumProd_infp))
                        res.Sucesso = False

                    End If

                    ' The CFOP and the PIS, COFINS, ICMS and CSOSN checks below apply only to
                    ' species NF and CT; other species skip them.
                    Select Case nfSaida.xw.Especie_nf

                        ' Any other Especie_nf value, including Nothing, matches neither case and
                        ' skips the whole block.
                        Case Is = "NF", Is = "CT"
                            ' For these two species a missing CFOP is an error. For other species
                            ' the CFOP is optional, but it is still checked below when present.
                            If valNota.FoiInformadoCFOP(itemNota.CFOP_infp) = False Then

                                res.AddMensagem(String.Format("O valor do campo CFOP deve ser informado para o produto {0} ", itemNota.NumProd_infp))
                                res.Sucesso = False

                            End If

                            ' The text codes STPis_infp and STCofins_infp are what must be
                            ' present. The numeric join columns are not checked here.
                            If valNota.FoiInformadoSituacaoTributaria(itemNota.STPis_infp) = False Then

                                res.AddMensagem(String.Format("O valor do campo código da ST do PIS deve ser informado para o produto {0} ", itemNota.NumProd_infp))
                                res.Sucesso = False

                            End If

                            If valNota.FoiInformadoSituacaoTributaria(itemNota.STCofins_infp) = False Then

                                res.AddMensagem(String.Format("O valor do campo código da ST do COFINS deve ser informado para o produto {0}", itemNota.NumProd_infp))
                                res.Sucesso = False

                            End If

                            ' AndAlso limits the ICMS status check to regime 3. Regimes 1 and 2
                            ' are checked for CSOSN and the Simples Nacional credit rate instead.
                            If regimeTributario = 3 AndAlso valNota.FoiInformadoSituacaoTributaria(itemNota.St_infp) = False Then

                                res.AddMensagem(String.Format("O valor do campo código da ST do ICMS deve ser informado para o produto {0}", itemNota.NumProd_infp))
                                res.Sucesso = False

                            End If

                            ' Or evaluates both comparisons; either regime turns on the CSOSN and
                            ' credit rate checks.
                            If (regimeTributario = 1 Or regimeTributario = 2) Then

                                ' CSOSN_infp is the text code. The numeric NumCSOSN_infp is not
                                ' checked in Validar.
                                If valNota.FoiInformadoCSOSN(itemNota.CSOSN_infp) = False Then

                                    res.AddMensagem(String.Format("O valor do campo Código do CSOSN deve ser informado para o produto {0}", itemNota.NumProd_infp))
                                    res.Sucesso = False

                                End If

                                If valNota.FoiInformadoPorcentagemCreditoSimplesNacional(itemNota.PorcCreditoSimplesNacional_infp) = False Then

                                    res.AddMensagem(String.Format("O valor do campo alíquota aplicável cálculo crédito deve ser informado para o produto {0} ", itemNota.NumProd_infp))
                                    res.Sucesso = False

                                End If

                            End If

                    End Select

                    ' Runs for every species whenever a CFOP is present. It checks the code as an
                    ' outgoing CFOP against the issuing company's state and the recipient's state.
                    If valNota.FoiInformadoCFOP(itemNota.CFOP_infp) = True Then

                        ' This is the only check whose outcome is not written to res here through
                        ' AddMensagem and Sucesso. Whatever GerCFOP returns for the outgoing CFOP
                        ' and the two states is handed to res.AddResultado.
                        res.AddResultado(_cfop.ValidarCFOPNotaFiscal(GerCFOP.EnumTipoCFOP.Saida,
                                                                     itemNota.CFOP_infp,
                                                                     UFEmpresaEscrituracao,
                                                                     UFDestinatario), True)

                    End If

                    ' Reset on every pass, so a line whose column is null is checked with 0 and
                    ' never with the code left over from the previous line.
                    codigoSituacaoTributariaIBS = 0
                    ' IsColumnNullBase is called on itemNota, not on Me, so each line's own
                    ' backing field decides. Example: if the first line has 12 and the second is
                    ' null, the second is checked with 0.
                    If Not itemNota.IsColumnNullBase(itemNota.ColumnNames.NumCTCBS_infp) Then
                        codigoSituacaoTributariaIBS = itemNota.NumCTCBS_infp
                    End If

                    ' The same per-line reset applies to the value read from NumCTCBSReg_infp.
                    codigoSituacaoTributariaCBS = 0
                    If Not itemNota.IsColumnNullBase(itemNota.ColumnNames.NumCTCBSReg_infp) Then
                        ' The value is read only after the null test, so a null column never
                        ' reaches the assignment.
                        codigoSituacaoTributariaCBS = itemNota.NumCTCBSReg_infp
                    End If

                    ' Both numbers go to one call, and a null column arrives as 0. The outcome is
                    ' a ResultadoExecucao rather than a Boolean, so it brings its own message and
                    ' field name.
                    resAuxiliar = valNota.FoiInformadoClassificacaoTributariaRegular(codigoSituacaoTributariaIBS,
                                                                                      codigoSituacaoTributariaCBS)

                    If Not resAuxiliar.Sucesso Then
                        ' Only the auxiliary result's message is copied. Its other contents are
                        ' not merged into res.
                        res.AddMensagem(resAuxiliar.Mensagem)
                        ' CampoValidado is overwritten on each failing line. After the loop it
                        ' holds the field from the last failure only, while every message is kept.
                        res.CampoValidado = resAuxiliar.CampoValidado
                        res.Sucesso = False
                    End If

                Next

                ' The result is returned only after every line has passed through every check that
                ' applies to it.
                Return res

            Catch ex As Exception

                ' A Nothing nFItens makes the For Each throw here. That exception, and any raised
                ' by a validator, reaches the caller without a result.
                Throw

            End Try

        End Function

    End Class

End Namespace
