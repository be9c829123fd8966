' Reads and writes commission data for the GerComissao class: commission models, their linked
' products and units, calculation forms, commission control records and hierarchy structures. Each
' query method builds SQL text in a StringBuilder or string, doubles single quotes in text
' arguments, passes the text to a new repository object's LoadSqlRecordset and returns the
' resulting recordset. Write methods send their text to ExecuteSql instead. No state is shared
' between methods, since each call creates its own repository instances. The hierarchy insert
' opens a TransactionMgr transaction and rolls it back on failure, and caught exceptions are
' rethrown to the caller.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports UAU.Dal.Contracts
Imports UAU.Helpers
Imports System.Text

Partial Public Class GerComissao

    ''' <summary>
    ''' Obtem o 'Recordset' com os dados dos Modelos de Comissoes
    ''' </summary> 
    ''' <remarks>Se vazio, busca os modelos de todas as obras.</remarks> 
    ''' <param name="empresaObra">Empresa e Obra para filtrar modelo de comissao</param>
    ''' <param name="strUsr">Usuario logado</param>
    ''' <param name="isAtivo">Flag de modelo ativo</param>
    ''' <param name="isInativo">flag modelo de comissao inativo</param>
    ''' <param name="atInatHierarquia">Indica a situação de Hierarquia Ativo/inativo, se -1 retorna todos</param>
    ''' <returns> Retorna o Recordset contendo os dados de Modelos de Comissoes </returns> 
    Public Function ConsultarModeloComissao(ByVal empresaObra As String, strUsr As String, ByVal isAtivo As Boolean?, isInativo As Boolean?, Optional atInatHierarquia As Integer = -1) _
    As UAUADODB.Recordset
        Dim lRst As UAUADODB.Recordset
        Dim lSQL As New StringBuilder
        ' The repository object is used here only to run the built text and return its recordset.
        Dim lComissao As New Repositorio.Comissao

        Try
            ' DISTINCT removes the repeats caused by the ComissaoObra and ObrUsr joins, whose
            ' columns are not selected. CodHrq_cob is selected, though, so a model with two
            ' distribution hierarchies still comes back as two rows.
            lSQL.AppendLine("SELECT DISTINCT ")
            lSQL.AppendLine("  Num_com,")
            lSQL.AppendLine("  NumCfc_com,")
            lSQL.AppendLine("  Descr_com,")
            lSQL.AppendLine("  Padrao_com,")
            lSQL.AppendLine("  DataCad_com,")
            lSQL.AppendLine("  UsrCad_com,")
            lSQL.AppendLine("  Excepcional_com,")
            lSQL.AppendLine("  ComissaoFormasCalculo.Num_cfc,")
            lSQL.AppendLine("  ComissaoFormasCalculo.Descr_cfc,")
            lSQL.AppendLine("  ComissaoFormasCalculo.Tipo_cfc,")
            lSQL.AppendLine("  ComissaoFormasCalculo.Valor_cfc,")
            lSQL.AppendLine("  ValidarTotComissao_com,")
            lSQL.AppendLine("  DataInicio_com,")
            lSQL.AppendLine("  DataTermino_com,")
            lSQL.AppendLine("  AtInat_com,")
            lSQL.AppendLine("  FaixaInicial_com,")
            lSQL.AppendLine("  FaixaFinal_com,")
            lSQL.AppendLine("  BloquearBonificacao_com,")
            lSQL.AppendLine("  ComissaoDistribuicao.CodHrq_cob,")
            lSQL.AppendLine("  Hierarquia.MultiNiveis_hrq")
            lSQL.AppendLine(" From Comissao")
            lSQL.AppendLine("   LEFT JOIN ComissaoObra ON ComissaoObra.NumCom_cob = Comissao.Num_com")
            lSQL.AppendLine("   LEFT JOIN ComissaoDistribuicao ON ComissaoDistribuicao.NumCom_cob = Comissao.Num_com")
            lSQL.AppendLine("   LEFT JOIN Hierarquia ON Hierarquia.Cod_hrq = ComissaoDistribuicao.CodHrq_cob")
            lSQL.AppendLine("   LEFT JOIN ComissaoFormasCalculo ON ComissaoFormasCalculo.Num_cfc = Comissao.NumCfc_com")
            ' ObrUsr ties each linked obra to the users who may see it, which is what the user
            ' test in the WHERE clause relies on.
            lSQL.AppendLine("   LEFT JOIN ObrUsr ON ObrUsr.emp_uo = ComissaoObra.Empresa_cob AND ObrUsr.obr_uo = ComissaoObra.Obra_cob")
            lSQL.AppendLine("   LEFT JOIN Obras ON ObrUsr.obr_uo = ComissaoObra.Obra_cob")
            ' An empty empresaObra adds no obra filter, so models of every obra the user can see
            ' are returned. Otherwise the list is escaped by doubling quotes and passed to
            ' Fn_ListEmpObr with ',' as the separator.
            If empresaObra <> "" Then
                lSQL.AppendLine(String.Format("  INNER Join Fn_ListEmpObr('{0}', ',') ON (Empresa = ComissaoObra.Empresa_cob", Replace(empresaObra, "'", "''")))
                ' The parenthesis opened on the previous line closes after Obra_cob, so the ON
                ' reads (Empresa and Obra match) OR (the model has no obra). A model without any
                ' obra therefore still joins, and DISTINCT collapses its repeated rows.
                lSQL.AppendLine("                                         And Obra = ComissaoObra.Obra_cob) OR  (ComissaoObra.Empresa_cob IS NULL )")

            End If
            lSQL.AppendLine(" WHERE")

            ' A row is kept when the logged user is linked to the model's obra, or when the model
            ' has no obra at all.
            lSQL.AppendLine(String.Format("     (ObrUsr.Usr_uo = '{0}' OR ComissaoObra.Obra_cob IS NULL )", Replace(strUsr, "'", "''")))
            ' These Boolean? expressions use three-valued logic. ambos is True when both flags are
            ' True or both are False, and then no AtInat_com filter is added. Example:
            ' isAtivo=True and isInativo=Nothing give existeAtivo=Nothing and existeInativo=False,
            ' so ambos is Nothing, GetValueOrDefault returns False, and only active models
            ' (AtInat_com = 0) are kept.
            Dim existeAtivo As Boolean? = isAtivo And isInativo
            Dim naoativo As Boolean? = Not isAtivo
            Dim existeInativo As Boolean? = naoativo And Not isInativo
            Dim ambos As Boolean? = existeAtivo Or existeInativo

            If Not ambos.GetValueOrDefault() Then
                ' An If on a Boolean? that holds Nothing takes the false branch, so two Nothing
                ' flags add no status filter. Active maps to AtInat_com 0 and inactive to 1.
                If isAtivo Then
                    lSQL.AppendLine(" AND AtInat_com = 0")
                ElseIf isInativo Then
                    lSQL.AppendLine(" AND AtInat_com = 1")
                End If

            End If

            ' The default -1, and any value other than 0 or 1, leaves hierarchy status unfiltered.
            ' When 0 or 1 is given, models with no distribution have a null AtInat_hrq from the
            ' LEFT JOIN and drop out.
            If atInatHierarquia <> -1 Then
                If atInatHierarquia = 0 Then
                    lSQL.AppendLine(" AND Hierarquia.AtInat_hrq = 0")
                ElseIf atInatHierarquia = 1 Then
                    lSQL.AppendLine(" AND Hierarquia.AtInat_hrq = 1")
                End If
            End If

            lSQL.AppendLine(" ORDER BY Num_com")

            ' The built text goes to the repository with no parameters, and the recordset it
            ' returns is the method's result.
            lRst = lComissao.LoadSqlRecordset(lSQL.ToString(), Nothing, _
                   CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its stack trace.
            Throw
        End Try

        Return lRst
    End Function

    ''' <summary>
    ''' Obtem o 'Recordset' com os dados do Modelo de Comissao
    ''' </summary> 
    ''' <param name="NumCom">Código do Modelo de Comissão</param>
    Public Function ConsultarModeloComissaoPorCodigo(ByVal NumCom As Integer) _
    As UAUADODB.Recordset
        Dim lRst As UAUADODB.Recordset
        Dim lSQL As New StringBuilder
        Dim lComissao As New Repositorio.Comissao

        Try

            ' Uses the same column list and joins as ConsultarModeloComissao, so both recordsets
            ' have the same shape. There is no user or obra filter here, only the model number. A
            ' model with several distribution hierarchies still yields one row per hierarchy.
            lSQL.AppendLine("SELECT DISTINCT ")
            lSQL.AppendLine("  Num_com,")
            lSQL.AppendLine("  NumCfc_com,")
            lSQL.AppendLine("  Descr_com,")
            lSQL.AppendLine("  Padrao_com,")
            lSQL.AppendLine("  DataCad_com,")
            lSQL.AppendLine("  UsrCad_com,")
            lSQL.AppendLine("  Excepcional_com,")
            lSQL.AppendLine("  ComissaoFormasCalculo.Num_cfc,")
            lSQL.AppendLine("  ComissaoFormasCalculo.Descr_cfc,")
            lSQL.AppendLine("  ComissaoFormasCalculo.Tipo_cfc,")
            lSQL.AppendLine("  ComissaoFormasCalculo.Valor_cfc,")
            lSQL.AppendLine("  ValidarTotComissao_com,")
            lSQL.AppendLine("  DataInicio_com,")
            lSQL.AppendLine("  DataTermino_com,")
            lSQL.AppendLine("  AtInat_com,")
            lSQL.AppendLine("  FaixaInicial_com,")
            lSQL.AppendLine("  FaixaFinal_com,")
            lSQL.AppendLine("  BloquearBonificacao_com,")
            lSQL.AppendLine("  ComissaoDistribuicao.CodHrq_cob,")
            lSQL.AppendLine("  Hierarquia.MultiNiveis_hrq")
            lSQL.AppendLine(" From Comissao")
            lSQL.AppendLine("   LEFT JOIN ComissaoObra ON ComissaoObra.NumCom_cob = Comissao.Num_com")
            lSQL.AppendLine("   LEFT JOIN ComissaoDistribuicao ON ComissaoDistribuicao.NumCom_cob = Comissao.Num_com")
            lSQL.AppendLine("   LEFT JOIN Hierarquia ON Hierarquia.Cod_hrq = ComissaoDistribuicao.CodHrq_cob")
            lSQL.AppendLine("   LEFT JOIN ComissaoFormasCalculo ON ComissaoFormasCalculo.Num_cfc = Comissao.NumCfc_com")
            lSQL.AppendLine("   LEFT JOIN ObrUsr ON ObrUsr.emp_uo = ComissaoObra.Empresa_cob AND ObrUsr.obr_uo = ComissaoObra.Obra_cob")
            lSQL.AppendLine("   LEFT JOIN Obras ON ObrUsr.obr_uo = ComissaoObra.Obra_cob")
            lSQL.AppendLine(" WHERE")
            ' NumCom is an Integer and is written straight into the text without quotes.
            lSQL.AppendLine(String.Format("   Num_com = {0}", NumCom))

            lRst = lComissao.LoadSqlRecordset(lSQL.ToString(), Nothing, _
                   CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

        Return lRst

    End Function

    ''' <summary>
    ''' Obtem o 'Recordset' com os dados dos produtos da comissao
    ''' </summary> 
    ''' <param name="NumCom">Código do Modelo de Comissão</param>
    Public Function ConsultaComissaoProduto(ByVal NumCom As Integer) _
    As UAUADODB.Recordset
        Dim lRst As UAUADODB.Recordset
        Dim lSQL As New StringBuilder
        Dim lComissao As New Repositorio.Comissao

        Try

            ' One row per product linked to the model, carrying the product description from
            ' PrdSrv.
            lSQL.AppendLine("SELECT DISTINCT ")
            lSQL.AppendLine("  NumCom_cpr,")
            lSQL.AppendLine("  Descricao_psc,")
            lSQL.AppendLine("  NumProd_cpr,")
            lSQL.AppendLine("  DataCad_cpr,")
            lSQL.AppendLine("  UsrCad_cpr")
            lSQL.AppendLine(" From ComissaoProduto")
            ' Because this is an INNER JOIN, a ComissaoProduto row whose NumProd_cpr has no
            ' matching PrdSrv row is left out.
            lSQL.AppendLine("   INNER Join PrdSrv ON PrdSrv.NumProd_psc = ComissaoProduto.NumProd_cpr")
            lSQL.AppendLine(String.Format(" Where NumCom_cpr = {0}", NumCom))

            lRst = lComissao.LoadSqlRecordset(lSQL.ToString(), Nothing, _
                   CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

        Return lRst

    End Function

    ''' <summary>
    ''' Excluir produto da comissao
    ''' </summary>
    ''' <param name="NumCom">Codigo da Comissao</param>
    ''' <param name="NumProd">Numero do produto</param>
    Public Sub ExcluirComissaoProduto(ByVal NumCom As Integer,
                               ByVal NumProd As Integer)
        ' A ComissaoObra repository instance executes this delete.
        Dim lComissaoObra As New Repositorio.ComissaoObra
        Dim lSQL As New StringBuilder

        Try

            lSQL.AppendLine("DELETE From ComissaoProduto")
            lSQL.AppendLine(String.Format("Where NumCom_cpr = {0}", NumCom))
            ' Both keys must match, so only the link for this model and product pair is removed.
            ' If no row matches, nothing is deleted.
            lSQL.AppendLine(String.Format(" And NumProd_cpr = {0}", NumProd))

            ' adCmdText runs the statement as plain SQL text.
            lComissaoObra.ExecuteSql(lSQL.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Public Sub ExcluirControleComissao(info As ControleComissaoInfo)
        Try

            ' The attachment key is Obra-NumVend-NumComissao-CodPes. Example: obra "ab01", seller
            ' 5, commission 3, person 10 gives "ab01-5-3-10", which becomes "CTRLCOMISSAO
            ' AB01-5-3-10" after the prefix is added and UCase is applied.
            Dim Descricao As Object = info.Obra_ctrc & "-" & info.NumVend_ctrc & "-" & info.NumComissao_ctrc & "-" & info.CodPes_ctrc

            ' Attachments are deleted before the control record. If ExcluirAnexos throws, Delete
            ' is never reached and the record stays.
            Using lGerAnexo As New GerAnexo
                lGerAnexo.ExcluirAnexos(UCase("CTRLCOMISSAO " & Descricao), info.Empresa_ctrc, True)
            End Using

            ' The Using block disposes the ControleComissao object even when Delete throws.
            Using lControleComissao As New ControleComissao

                lControleComissao.Delete(info)

            End Using


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Excluir unidade da comissao
    ''' </summary>
    ''' <param name="NumCom">Codigo da Comissao</param>
    ''' <param name="Empresa">Empresa da unidade</param>
    ''' <param name="ProdUnid">Produto da unidade</param>
    ''' <param name="NumPerUnid">Numero da unidade</param>
    Public Sub ExcluirComissaoUnidades(ByVal NumCom As Integer,
                               ByVal Empresa As Integer,
                               ByVal ProdUnid As Integer,
                               ByVal NumPerUnid As Integer)
        ' A unit link is identified by four values: model, company, product and unit number. All
        ' four must match for a row to be deleted.
        Dim lComissaoObra As New Repositorio.ComissaoObra
        Dim lSQL As New StringBuilder

        Try

            lSQL.AppendLine("DELETE From ComissaoUnidadePer")
            lSQL.AppendLine(String.Format("Where NumCom_cup = {0}", NumCom))
            lSQL.AppendLine(String.Format(" And EmpresaUnid_cup = {0}", Empresa))
            lSQL.AppendLine(String.Format(" And ProdUnid_cup = {0}", ProdUnid))
            lSQL.AppendLine(String.Format(" And NumPerUnid_cup = {0}", NumPerUnid))

            lComissaoObra.ExecuteSql(lSQL.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Inserir comissao produto
    ''' </summary>
    ''' <param name="NumCom">Codigo da Comissao</param>
    ''' <param name="NumProd">Numero do produto</param>
    Public Sub InserirComissaoProduto(ByVal NumCom As Integer,
                              ByVal NumProd As Integer,
                              ByVal DataCad As Date?,
                              ByVal Usuario As String)
        ' The column list and the VALUES list are in the same order: model, product, user, then
        ' date.
        Dim lComissaoProduto As New Repositorio.ComissaoProduto
        Dim lSQL As New StringBuilder

        Try
            lSQL.AppendLine("INSERT INTO ComissaoProduto (")
            lSQL.AppendLine("NumCom_cpr, NumProd_cpr, UsrCad_cpr, DataCad_cpr ) ")
            lSQL.AppendLine(String.Format("VALUES ({0},", NumCom))
            lSQL.AppendLine(String.Format("{0},", NumProd))
            lSQL.AppendLine(String.Format("'{0}', ", Replace(Usuario, "'", "''")))
            ' DataCad is converted with CDate and then formatted for the database by
            ' MetodosGerais.FormatarDataBD, so it is written without surrounding quotes.
            lSQL.AppendLine(String.Format("{0} )", MetodosGerais.FormatarDataBD(CDate(DataCad), False)))

            lComissaoProduto.ExecuteSql(lSQL.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Obtem o 'Recordset' com os dados da Estrutura de Hierarquia
    ''' </summary>
    ''' <param name="somenteComPrimeiroIntegrante">Filtra para trazer somente hierarquias com primeiro integrante</param>
    Public Function ConsultarEstruturaHierarquiaComissao(ByVal somenteComPrimeiroIntegrante As Boolean) As UAUADODB.Recordset
        Dim lRst As UAUADODB.Recordset
        Dim lEstruturaHierarquia As New Repositorio.ControleComissao
        Dim sqlQuery As String

        Try

            ' With the flag False, every hierarchy is returned. DISTINCT removes the repeats that
            ' the optional joins below can produce.
            sqlQuery = "SELECT DISTINCT Anexos_hrq, Cod_hrq, Descr_hrq, MultiNiveis_hrq, ComCaptador_hrq,
                                UsrCad_hrq, DataCad_hrq FROM Hierarquia"

            If (somenteComPrimeiroIntegrante) Then
                ' These joins keep only hierarchies that have an integrant in one of their
                ' structure positions with a null CodPesSuper_hqi, meaning a member with no
                ' superior. Several such members still give a single row because of DISTINCT.
                sqlQuery = sqlQuery & " INNER JOIN HierarquiaEstrutura AS he
                              ON he.CodHrq_hqe = Hierarquia.Cod_hrq	
                    INNER JOIN HierarquiaIntegrante AS hi
                              ON hi.CodHrq_hqi = he.CodHrq_hqe AND hi.CodCargo_hqi = he.CodCargo_hqe
                              AND hi.CodPesSuper_hqi IS null"
            End If

            lRst = lEstruturaHierarquia.LoadSqlRecordset(sqlQuery, Nothing,
                   CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

        Return lRst
    End Function

    ''' <summary>
    ''' Works like ConsultarEstruturaHierarquiaComissao but also returns AtInat_hrq and can filter
    ''' on it.
    ''' </summary>
    Public Function ConsultarEstruturaHierarquiaComissaoPorStatus(ByVal somenteComPrimeiroIntegrante As Boolean, status As EnumStatus) As UAUADODB.Recordset
        Dim lRst As UAUADODB.Recordset
        Dim lEstruturaHierarquia As New Repositorio.ControleComissao
        Dim sqlQuery As String

        Try

            sqlQuery = "SELECT DISTINCT Anexos_hrq, Cod_hrq, Descr_hrq, MultiNiveis_hrq, ComCaptador_hrq,
                                UsrCad_hrq, DataCad_hrq, AtInat_hrq FROM Hierarquia"

            If somenteComPrimeiroIntegrante Then
                sqlQuery = sqlQuery & " INNER JOIN HierarquiaEstrutura AS he
                              ON he.CodHrq_hqe = Hierarquia.Cod_hrq	
                    INNER JOIN HierarquiaIntegrante AS hi
                              ON hi.CodHrq_hqi = he.CodHrq_hqe AND hi.CodCargo_hqi = he.CodCargo_hqe
                              AND hi.CodPesSuper_hqi IS null"
            End If

            ' EnumStatus.Ambos leaves status unfiltered. Any other member has its numeric value
            ' compared directly with AtInat_hrq, so those members must equal the codes stored in
            ' that column.
            If (Not status = EnumStatus.Ambos) Then
                sqlQuery = sqlQuery & " Where AtInat_hrq = " & CInt(status)
            End If

            lRst = lEstruturaHierarquia.LoadSqlRecordset(sqlQuery, Nothing,
                   CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

        Return lRst
    End Function

    ''' <summary>
    ''' Obtem o 'Recordset' com os dados da Estrutura de Hierarquia
    ''' </summary>
    ''' <param name="CodHrq">Codigo da Estrutura de Hierarquia</param>
    Public Function ConsultarEstruturaHierarquiaComissaoPorCodigo(ByVal CodHrq As Integer) _
    As UAUADODB.Recordset
        Dim lRst As UAUADODB.Recordset
        Dim lSQL As New StringBuilder
        Dim lEstruturaHierarquia As New Repositorio.ControleComissao

        Try

            ' Unlike the list queries, this lookup does not return Anexos_hrq or AtInat_hrq.
            lSQL.AppendLine("Select Cod_hrq, Descr_hrq, MultiNiveis_hrq, ComCaptador_hrq,")
            lSQL.AppendLine("UsrCad_hrq, DataCad_hrq")
            lSQL.AppendLine("From Hierarquia")
            lSQL.AppendLine(String.Format("Where Cod_hrq = {0}", CodHrq))

            lRst = lEstruturaHierarquia.LoadSqlRecordset(lSQL.ToString(), Nothing, _
                   CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

        Return lRst
    End Function

    ''' <summary>
    ''' Obtem o 'Recordset' com os dados das Formas de Calculo da Comissão
    ''' e as bonificações
    ''' </summary>
    ''' <param name="empresaObra">Empresa e obra para filtrar o registro</param>
    ''' <param name="ehAtivo">modelo ativo</param>
    ''' <param name="ehInativo">modelo inativo</param>
    Public Function ConsultaFormasDeCalculo(ByVal empresaObra As String, ByVal ehAtivo As Boolean?,
                                            ByVal ehInativo As Boolean?, ByVal codCfc As Integer?, ByVal tipoCalculo? As Integer) As UAUADODB.Recordset

        Dim lRst As UAUADODB.Recordset
        Dim lSQL As New StringBuilder
        Dim lFormasDeCalculo As New Repositorio.ControleComissao
        ' primeiraCondicao records whether a WHERE has been written yet, so the first filter opens
        ' with WHERE and later ones with AND. Example: codCfc=Nothing, tipoCalculo=2,
        ' ehAtivo=True, ehInativo=False produces "WHERE Tipo_cfc = 2" followed by "AND AtInat_cfc
        ' = 0".
        Dim primeiraCondicao As Boolean = True

        Try


            lSQL.AppendLine("SELECT Distinct Num_cfc,")
            lSQL.AppendLine("       Descr_cfc,")
            lSQL.AppendLine("       Tipo_cfc,")
            lSQL.AppendLine("       Valor_cfc,")
            lSQL.AppendLine("       AtInat_cfc,")
            lSQL.AppendLine("       UsrCad_cpc,")
            lSQL.AppendLine("       DataCad_cpc")
            lSQL.AppendLine("From ComissaoFormasCalculo")
            ' With a company and obra list, these inner joins keep only the forms used by a model
            ' linked to a listed obra. Unlike ConsultarModeloComissao, there is no OR branch for
            ' models without an obra.
            If empresaObra <> "" Then
                lSQL.AppendLine("     INNER Join Comissao ON Comissao.NumCfc_com = Num_cfc")
                lSQL.AppendLine("     INNER Join ComissaoObra ON ComissaoObra.NumCom_cob = Comissao.Num_com")
                lSQL.AppendLine(String.Format("     INNER Join Fn_ListEmpObr('{0}', ',') ON Empresa = ComissaoObra.Empresa_cob", Replace(empresaObra, "'", "''")))
                lSQL.AppendLine("                                         And Obra = ComissaoObra.Obra_cob")
            End If

            ' A Nothing codCfc or tipoCalculo adds no condition for that field.
            If Not IsNothing(codCfc) Then
                lSQL.AppendLine(String.Format("WHERE Num_cfc = {0}", codCfc))
                primeiraCondicao = False
            End If

            If Not IsNothing(tipoCalculo) Then
                lSQL.AppendLine(String.Format("{0} Tipo_cfc = {1}", If(primeiraCondicao, "WHERE", "AND"), tipoCalculo))
                primeiraCondicao = False
            End If

            ' AndAlso on Boolean? values yields Nothing when a flag is Nothing, and If then treats
            ' that as false. When both flags are True, or both are False, no AtInat_cfc filter is
            ' added.
            If (ehAtivo AndAlso Not ehInativo) Then
                lSQL.AppendLine(String.Format("{0} AtInat_cfc = 0", If(primeiraCondicao, "WHERE", "AND")))
                primeiraCondicao = False
            ElseIf (Not ehAtivo AndAlso ehInativo) Then
                lSQL.AppendLine(String.Format("{0} AtInat_cfc = 1", If(primeiraCondicao, "WHERE", "AND")))
                primeiraCondicao = False
            End If

            lRst = lFormasDeCalculo.LoadSqlRecordset(lSQL.ToString(), Nothing,
                       CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

        Return lRst
    End Function

    ''' <summary>
    ''' Insere uma estrutura de Hierarquia
    ''' </summary>
    ''' <param name="info">Informação da Estrutura de Hierarquia</param>
    Public Sub InserirEstruturaHierarquiaComissao(ByVal info As Repositorio.HierarquiaInfo)

        Dim lSQL As New StringBuilder
        Dim vMax As Integer

        Dim oEstrutura As New Repositorio.Hierarquia()

        ' The variable starts as Nothing so the Catch block can tell whether a transaction manager
        ' was ever obtained.
        Dim TransactionManager As TransactionMgr = Nothing

        Try

            ' The manager comes from TransactionMgr.ThreadTransactionMgr. Reading the MAX value
            ' and inserting the new row both run inside its transaction.
            TransactionManager = TransactionMgr.ThreadTransactionMgr()
            TransactionManager.BeginTransaction()

            ' The new code is the current maximum plus one. coalesce turns an empty table's NULL
            ' into 0, so the first hierarchy gets code 1. Example: a maximum of 7 gives
            ' info.Cod_hrq = 8.
            lSQL.AppendLine(String.Format("SELECT coalesce(MAX({0}),0) FROM hierarquia", "Cod_hrq"))
            oEstrutura.LoadFromSqlRepository(lSQL.ToString())
            vMax = oEstrutura.DefaultView.Fields(0).Value
            ' The code is written into the caller's info object, so after the call the caller can
            ' read the code that was assigned.
            info.Cod_hrq = vMax + 1

            ' A new Hierarquia repository performs the insert, separate from the one that loaded
            ' the MAX result.
            oEstrutura = New Repositorio.Hierarquia

            oEstrutura.Insert(info)

            TransactionManager.CommitTransaction()

        Catch ex As Exception

            ' A rollback is attempted only when a manager was obtained. If ThreadTransactionMgr
            ' itself failed, there is nothing to roll back, and the exception is still rethrown.
            If (Not TransactionManager Is Nothing) Then
                TransactionManager.RollbackTransaction()
            End If

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Altera uma estrutura de Hierarquia
    ''' </summary>
    ''' <param name="Codigo">Codigo da Estrutura de Hierarquia </param>
    ''' <param name="Descricao">Descricao da Estrutura de Hierarquia </param>
    ''' <param name="MultiNiveis">Estrutura sera Multi-níveis </param>
    ''' <param name="Usuario">Usuario que está cadastrando</param>
    ''' <param name="DataCadastro">Data do Cadastro da Estrutura de Hierarquia </param>
    Public Sub AlteraEstruturaHierarquiaComissao(ByVal Codigo As Integer,
                                                 ByVal Descricao As String,
                                                ByVal MultiNiveis As Integer,
                                                ByVal ComCaptador As Integer,
                                                ByVal Usuario As String,
                                                ByVal DataCadastro As Date)

        ' Overwrites the description, multi-level flag, captador flag, user and date of one
        ' hierarchy. AtInat_hrq is left unchanged here.
        Dim lEstruturaHierarquia As New Repositorio.ControleComissao
        Dim lSQL As New StringBuilder

        Try

            lSQL.AppendLine("UPDATE Hierarquia")
            lSQL.AppendLine("SET ")
            lSQL.AppendLine(String.Format("Descr_hrq = '{0}',", Replace(Descricao, "'", "''")))
            lSQL.AppendLine(String.Format("MultiNiveis_hrq = {0},", MultiNiveis))
            lSQL.AppendLine(String.Format("ComCaptador_hrq = {0},", ComCaptador))
            lSQL.AppendLine(String.Format("UsrCad_hrq = '{0}',", Replace(Usuario, "'", "''")))
            lSQL.AppendLine(String.Format("DataCad_hrq = {0}", MetodosGerais.FormatarDataBD(DataCadastro, False)))
            lSQL.AppendLine(String.Format(" WHERE Cod_hrq = {0}", Codigo))

            lEstruturaHierarquia.ExecuteSql(lSQL.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Identical to AlteraEstruturaHierarquiaComissao except that it also writes AtInat_hrq from
    ''' Status.
    ''' </summary>
    Public Sub AlteraEstruturaHierarquiaComissaoComStatus(ByVal Codigo As Integer,
                                                 ByVal Descricao As String,
                                                ByVal MultiNiveis As Integer,
                                                ByVal ComCaptador As Integer,
                                                ByVal Usuario As String,
                                                ByVal DataCadastro As Date,
                                                ByVal Status As Integer)

        Dim lEstruturaHierarquia As New Repositorio.ControleComissao
        Dim lSQL As New StringBuilder

        Try

            lSQL.AppendLine("UPDATE Hierarquia")
            lSQL.AppendLine("SET ")
            lSQL.AppendLine(String.Format("Descr_hrq = '{0}',", Replace(Descricao, "'", "''")))
            lSQL.AppendLine(String.Format("MultiNiveis_hrq = {0},", MultiNiveis))
            lSQL.AppendLine(String.Format("ComCaptador_hrq = {0},", ComCaptador))
            lSQL.AppendLine(String.Format("AtInat_hrq = {0},", Status))
            lSQL.AppendLine(String.Format("UsrCad_hrq = '{0}',", Replace(Usuario, "'", "''")))
            lSQL.AppendLine(String.Format("DataCad_hrq = {0}", MetodosGerais.FormatarDataBD(DataCadastro, False)))
            lSQL.AppendLine(String.Format(" WHERE Cod_hrq = {0}", Codigo))

            lEstruturaHierarquia.ExecuteSql(lSQL.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Exclui uma Estrutura de Hierarquia
    ''' </summary>
    ''' <param name="Codigo">Codigo da Estrutura de Hierarquia</param>
    Public Sub ExcluiEstruturaHierarquiaComissao(ByVal Codigo As Integer)
        ' Three deletes go out in one batch through a single ExecuteSql call.
        Dim lEstruturaHierarquia As New Repositorio.ControleComissao
        Dim lSQL As New StringBuilder

        Try

            ' Order matters: integrants first, then structure positions, then the Hierarquia row,
            ' so the child rows that reference the hierarchy code are removed before it.
            lSQL.AppendLine("DELETE From HierarquiaIntegrante")
            lSQL.AppendLine(String.Format("Where CodHrq_hqi = {0}", Codigo))
            lSQL.AppendLine(" DELETE From HierarquiaEstrutura")
            lSQL.AppendLine(String.Format("Where CodHrq_hqe = {0}", Codigo))
            lSQL.AppendLine(" DELETE From Hierarquia")
            lSQL.AppendLine(String.Format("Where Cod_hrq = {0}", Codigo))

            lEstruturaHierarquia.ExecuteSql(lSQL.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Exclui os integrantes e a estrutura de uma Estrutura de Hierarquia
    ''' </summary>
    ''' <param name="Codigo">Codigo da Estrutura de Hierarquia</param>
    Public Sub ExcluiEstruturaIntegranteAlteraMultinivel(ByVal Codigo As Integer)
        ' Clears integrants and then structure positions but keeps the Hierarquia row, so the
        ' hierarchy and its code remain available after the call.
        Dim lEstruturaHierarquia As New Repositorio.ControleComissao
        Dim lSQL As New StringBuilder

        Try

            lSQL.AppendLine("DELETE From HierarquiaIntegrante")
            lSQL.AppendLine(String.Format("Where CodHrq_hqi = {0}", Codigo))
            lSQL.AppendLine(" DELETE From HierarquiaEstrutura")
            lSQL.AppendLine(String.Format("Where CodHrq_hqe = {0}", Codigo))

            lEstruturaHierarquia.ExecuteSql(lSQL.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

End Class
