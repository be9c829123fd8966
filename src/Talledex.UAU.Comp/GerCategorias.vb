' Runs lookups over several category tables (CAP, financial movement, movement type, input,
' composition, comment, non-conformity, viability) and validates and imports categories. Each
' lookup builds a fresh repository entity, sets its Where filter, joins or ordering, loads it and
' returns the loaded entity. Category validation starts in validarCategorias, which reads a
' general setting and a company setting to pick a mode. It then calls
' ValidarCategoriaPlanejadaPorInsumo or ValidarCategoriaPlanejadaPorContrato, and
' ValidarListaCategoria repeats this for every planned link of every order item. Spreadsheet
' import runs ImportarCategoriaInsumoComposicao, then validarCategInsumosComposiExcel (which
' checks each row through validarCodigoImportacao), and only with no inconsistencies
' gravarCategInsumosComposicaoExcel, which writes batched INSERTs. Apart from the dispose flag the
' class keeps no state between calls.
Imports System.Text

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

''' <summary>
''' ComClass makes Visual Basic generate COM interfaces from the public members and enums, so
''' renaming or changing a public signature also changes what COM clients see.
''' </summary>
<ComClass()>
Public Class GerCategorias
    Implements IDisposable

    ''' <summary>
    ''' Chooses which table ObterNumVinculoCategoriaComWorkFlow reads: 0 for comment categories, 1
    ''' for non-conformity categories; any other value falls through its Select Case and yields 0.
    ''' </summary>
    Public Enum TipoCategoria
        CategoriasDeComentario = 0
        CategoriasDeNConf = 1
    End Enum

    Public Enum TipoCAP
        Todos = -1
        Geral = 0
        AcrescimoDesconto = 1
        PLANO_DE_CONTAS_ANALÍTICO = 2
    End Enum

    ''' <summary>
    ''' Consultar os CAP's
    ''' </summary>
    ''' <param name="bytCampoFiltro">0 - Filtrar pelo código do CAP
    ''' 1 - Filtrar pela descrição do CAP</param>
    Public Function ConsultarCAP(Optional ByVal strFiltro As String = "",
                                 Optional ByVal bytCampoFiltro As Byte = 0,
                                 Optional ByVal cStatus As EnumStatus = EnumStatus.Ambos) As CAP
        Try
            Dim objCap As New CAP
            ' A blank or whitespace-only filter applies no text filter at all, and a
            ' bytCampoFiltro other than 0 or 1 also adds none, so only the status filter below can
            ' remain.
            If Not strFiltro.Trim = "" Then
                Select Case bytCampoFiltro
                    Case 0
                        ' Filters the CAP code with the Like operator, using strFiltro exactly as
                        ' the caller passed it.
                        objCap.Where.Codigo_cger.Operator = DAL.WhereParameter.Operand.Like
                        objCap.Where.Codigo_cger.Value = strFiltro
                    Case 1
                        objCap.Where.Desc_cger.Operator = DAL.WhereParameter.Operand.Like
                        objCap.Where.Desc_cger.Value = strFiltro
                End Select
            End If
            ' Ambos means no status filter; any other EnumStatus value is compared directly
            ' against AtInat_cger.
            If Not cStatus = EnumStatus.Ambos Then
                objCap.Where.AtInat_cger.Value = cStatus
            End If
            ' Load runs the query built from the Where settings above, and the same CAP object
            ' then holds the result rows returned to the caller.
            objCap.Query.Load()

            Return objCap
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta os CAPs de acordo com o seu tipo
    ''' </summary>
    ''' <param name="EnumTipoCAP">Tipo do CAP EnumTipoCAP.</param>
    Public Function ConsultarCAP(ByVal EnumTipoCAP As TipoCAP) As CAP
        Try
            Dim objCap As CAP = New CAP
            Select Case EnumTipoCAP
                Case TipoCAP.AcrescimoDesconto
                    objCap.Where.TipoCap_Cger.Value = 1
                Case TipoCAP.Geral
                    objCap.Where.TipoCap_Cger.Value = 0
            End Select
            ' Unlike the filtered overload, this one always restricts to AtInat_cger = 0, the
            ' value the other lookups here use for active records.
            objCap.Where.AtInat_cger.Value = 0
            objCap.Query.Load() 'ConsultarCAP

            Return objCap
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarCategContFinan() As CategoriasDeTipoDeMovimentacao
        Dim CategContFin As New CategoriasDeTipoDeMovimentacao
        Try
            ' Returns only active movement-type categories, and the ascending code ordering below
            ' gives callers a stable list order.
            CategContFin.Where.AtInat_cger.Value = 0
            CategContFin.Query.AddOrderBy(CategoriasDeTipoDeMovimentacao.ColumnNames.Codigo_cger, WhereParameter.Dir.ASC)
            CategContFin.Query.Load() 'ConsultarCategContFinan

            Return CategContFin
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta dados da tabela CategoriasDeTipoDeMovimentacao, de acordo com a chave.<br/>
    ''' <br/>
    ''' </summary>
    ''' <param name="codCategoria">Código da Categoria</param>
    ''' <returns>Retorna a coleção de movimentações</returns>
    ''' <remarks>
    ''' <example>
    ''' <code>
    '''  Dim categoria as CategoriasDeTipoDeMovimentacao = 
    '''        ConsultarCategContFinanPorCod("BCOMERCUR")
    ''' </code>
    ''' </example>
    ''' </remarks>
    Public Function ConsultarCategContFinanPorCod(ByVal codCategoria As String) As _
        CategoriasDeTipoDeMovimentacao
        Dim CategContFin As New CategoriasDeTipoDeMovimentacao
        Try
            ' Combines the active flag with an exact code match, so an inactive or unknown code
            ' yields an entity with no rows rather than the category.
            CategContFin.Where.AtInat_cger.Value = 0
            CategContFin.Where.Codigo_cger.Value = codCategoria 'ConsultarCategContFinanPorCod
            CategContFin.Query.Load()

            Return CategContFin
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarCategMovFinan(Optional ByVal codigo As String = "") As CategoriasDeMovFin
        Dim objCategMovFin As New CategoriasDeMovFin
        Try
            ' 10/05/2011 - procedure Categoria do registro de Cheque
            If Not String.IsNullOrEmpty(codigo) Then
                objCategMovFin.Where.Codigo_cmf.Operator = DAL.WhereParameter.Operand.Like
                objCategMovFin.Where.Codigo_cmf.Value = codigo
            End If
            ' The active filter applies in both cases, and the result is ordered by code
            ' ascending.
            objCategMovFin.Where.AtInat_cmf.Value = 0 'ConsultarCategMovFinan
            objCategMovFin.Query.AddOrderBy(CategoriasDeMovFin.ColumnNames.Codigo_cmf, WhereParameter.Dir.ASC)
            objCategMovFin.Query.Load()

            Return objCategMovFin
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarCategMovFinanPorChave(ByVal codigo_cmf As String) As CategoriasDeMovFin
        Dim objCategMovFin, objCAtegTmp As CategoriasDeMovFin
        Try
            objCategMovFin = New CategoriasDeMovFin()
            objCAtegTmp = objCategMovFin

            ' Builds the SQL text directly, doubling single quotes so that a code such as A'B
            ' becomes LIKE 'A''B'. Unlike ConsultarCategMovFinan, no active filter or ordering is
            ' applied here.
            Dim strSql As String = String.Format("SELECT * FROM CategoriasDeMovFin WHERE Codigo_cmf LIKE '{0}'", Replace(codigo_cmf, "'", "''"))

            ' objCAtegTmp is loaded with the raw SQL, and objCategMovFin is returned to the
            ' caller.
            objCAtegTmp.LoadFromSqlRepository(strSql)

            Return objCategMovFin
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarCategInsumos(Optional ByVal strFiltro As String = "",
                                          Optional ByVal bytCampoFiltro As Byte = 0) As CategoriasDeInsumo
        Try
            Dim objTmp As New CategoriasDeInsumo
            ' Same filter rules as the first ConsultarCAP overload (blank filter or an unknown
            ' field index means no text filter), but there is no status filter, so inactive input
            ' categories are included.
            If Not strFiltro.Trim = "" Then
                Select Case bytCampoFiltro
                    Case 0
                        objTmp.Where.Codigo_cger.Operator = DAL.WhereParameter.Operand.Like
                        objTmp.Where.Codigo_cger.Value = strFiltro
                    Case 1
                        objTmp.Where.Desc_cger.Operator = DAL.WhereParameter.Operand.Like
                        objTmp.Where.Desc_cger.Value = strFiltro
                End Select
            End If
            objTmp.Query.Load()

            Return objTmp

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consultar as categorias de insumos
    ''' </summary>
    Public Function ConsultarTodasCategoriasDeInsumos() As CategoriasDeInsumo
        Try
            Dim objTmp As New CategoriasDeInsumo
            ' The ordering is set on Query before LoadAll, and no Where condition is set, so every
            ' input category is loaded regardless of status.
            objTmp.Query.AddOrderBy(CategoriasDeInsumo.ColumnNames.Codigo_cger, WhereParameter.Dir.ASC)
            objTmp.LoadAll() 'ConsultarTodasCategoriasDeInsumos

            Return objTmp
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consultar categorias de comentário
    ''' </summary>
    Public Function ConsultarCategoriasDeComentariosComPassoGeral() As CategoriasDeComentario
        Try
            ' Selects comment categories whose workflow link has no obra-specific workflow entry.
            ' It inner-joins WorkFlow, left-joins ObraWorkflow and keeps only rows where the left
            ' join found no match.
            Dim qgsf As New CategoriasDeComentario
            Dim wflw As New WorkFlow
            ' owfl is never loaded; it only supplies the Where parameter for the null test on
            ' NumWorkflow_owf.
            Dim owfl As New ObraWorkflow


            ' Only code and description are added as result columns, so callers cannot read other
            ' category fields from this result.
            qgsf.Query.AddResultColumn(CategoriasDeComentario.ColumnNames.Codigo_cger)
            qgsf.Query.AddResultColumn(CategoriasDeComentario.ColumnNames.Desc_cger)

            qgsf.Joins.Add(WorkFlow.Parameters._DefaultTableName, DAL.JoinParameter.enumJoinType.Inner)
            ' Inner join: a category appears only if its NumVcwf_CGer matches a WorkFlow
            ' NumVcwf_Wkf, so categories with no workflow link are dropped.
            qgsf.Joins(WorkFlow.Parameters._DefaultTableName).NumVcwf_CGer.JoinColumn = WorkFlow.Parameters.NumVcwf_Wkf.ColumnName

            qgsf.Joins.Add(ObraWorkflow.Parameters._DefaultTableName, DAL.JoinParameter.enumJoinType.Left)
            ' ObraWorkflow must match WorkFlow on both the link number and the workflow number;
            ' this line adds the first condition.
            qgsf.Joins(ObraWorkflow.Parameters._DefaultTableName).AddJoinCondition(qgsf.Joins(WorkFlow.Parameters._DefaultTableName), WorkFlow.Parameters.NumVcwf_Wkf, DAL.WhereParameter.Operand.Equal).JoinColumn = ObraWorkflow.Parameters.NumVcwf_owf.ColumnName
            ' Second join condition, on the workflow number; together with the previous line it
            ' makes the match require both columns to be equal.
            qgsf.Joins(ObraWorkflow.Parameters._DefaultTableName).AddJoinCondition(qgsf.Joins(WorkFlow.Parameters._DefaultTableName), WorkFlow.Parameters.NumWorkflow_wkf, DAL.WhereParameter.Operand.Equal).JoinColumn = ObraWorkflow.Parameters.NumWorkflow_owf.ColumnName

            ' With a left join, NumWorkflow_owf is null exactly when no ObraWorkflow row matched
            ' both conditions, so this IS NULL keeps only categories that have no obra-specific
            ' workflow entry.
            owfl.Where.NumWorkflow_owf.Operator = DAL.WhereParameter.Operand.IsNull
            qgsf.Query.AddWhereParemeter(owfl.Where.NumWorkflow_owf)
            qgsf.Query.Load() 'ConsultarCategoriasDeComentariosComPassoGeral
            Return qgsf
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consultar todas as categorias de comentários ativos
    ''' </summary>
    Public Function ConsultarTodasCategDeComentAtivos() As UAUADODB.Recordset
        Try
            Dim qgcg As New CategoriasDeComentario
            ' The active filter and code ordering are set on the entity before LoadAll.
            qgcg.Where.AtInat_cger.Value = 0
            qgcg.Query.AddOrderBy(CategoriasDeComentario.ColumnNames.Codigo_cger, WhereParameter.Dir.ASC)
            qgcg.LoadAll() 'ConsultarTodasCategDeComentAtivos
            ' Returns the entity's DefaultView Recordset rather than the entity, so callers walk
            ' the rows with a cursor (EOF, MoveNext) instead of entity properties.
            Return qgcg.DefaultView
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Faz a validacao das categorias do insumo planejado com o comprado.
    ''' </summary>
    ''' <param name="categoriaPlanejada">Categoria do insumo Planejado do arquivo de texto</param>
    ''' <param name="codigoInsumo">Insumo Comprado</param>
    ''' <param name="verificarCategoriasGerais">Verifica se o Insumo Comprado possui a categoria Planejada no cadastro
    ''' em Categorias Gerais </param>
    ''' <param name="VerificarCategoriaInsumo">Faz o valida;cao da Categoria Planejada com a Categoria de codigoInsumo</param>
    Public Function ValidarCategoriaPlanejadaPorInsumo(ByVal categoriaPlanejada As String,
                                                        ByVal codigoInsumo As String,
                                                        ByVal verificarCategoriasGerais As Boolean,
                                                        ByVal VerificarCategoriaInsumo As Boolean,
                                                        ByVal codigoInsumoPlanejado As String,
                                                        Optional ByVal insumoDeEstoque As Boolean = False) As ResultadoExecucao
        ' Result object that every path returns; Sucesso plus the messages added through
        ' AddMensagem are the whole outcome.
        Dim resultado As New ResultadoExecucao()
        Dim iComp As New GerInsumosGeral
        Try

            ' Starts as failure, so each path must either set Sucesso to True explicitly or return
            ' with a message.
            resultado.Sucesso = False

            ' At least one mode must be on; with both false the method throws before any database
            ' query.
            If Not VerificarCategoriaInsumo AndAlso Not verificarCategoriasGerais Then
                Throw New ArgumentException("O Metodo ValidarCategoriaPlanejadaPorInsumo, não pode ser utilizado com os parametros verificarCategoriasGerais e VerificarCategoriaInsumo com valores igual a false!")
            End If

            ' Loads both the purchased (or stock) input and the planned input, because later
            ' messages need each one's code and description.
            Dim iGeralComp As Repositorio.InsumosGeral = iComp.ConsultarInsumosGeralPorChave(codigoInsumo)
            Dim iGeralPlan As Repositorio.InsumosGeral = iComp.ConsultarInsumosGeralPorChave(codigoInsumoPlanejado)

            ' The purchased input is checked first, so when both are missing only the
            ' purchased-input message is returned.
            If iGeralComp.RowCount = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("Não foram encontrados registros em insumos gerais para o insumo com código " & codigoInsumo & ".")
                Return resultado

            ElseIf iGeralPlan.RowCount = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("Não foram encontrados registros em insumos gerais para o insumo planejado com código " & codigoInsumoPlanejado & ".")
                Return resultado
            End If

            Dim strMensagem As String
            ' Chooses the wording used in every message below: "em estoque: " for stock inputs,
            ' "comprado: " otherwise.
            Dim nomeCampo As String = CType(IIf(insumoDeEstoque, "em estoque: ", "comprado: "), String)
            ' A purchased input with a null category fails in either mode, before any comparison
            ' is attempted.
            If iGeralComp.IsColumnNull(InsumosGeral.ColumnNames.Categ_ins) Then
                resultado.Sucesso = False
                strMensagem = "O insumo " & nomeCampo & codigoInsumo & " - " & iGeralComp.Descr_ins.ToString
                strMensagem = strMensagem & " não possui categoria."
                resultado.AddMensagem(strMensagem)
                Return resultado
            End If

            If VerificarCategoriaInsumo Then
                If iGeralComp.RowCount > 0 Then
                    ' Direct mode: an exact string match with the input's own category succeeds,
                    ' and that success skips the general-categories block, which runs only while
                    ' Sucesso is False.
                    If categoriaPlanejada = iGeralComp.Categ_ins Then
                        resultado.Sucesso = True
                    Else

                        ' On a mismatch, both category records are loaded only to put their
                        ' descriptions into the message.
                        Dim catPlan As CategoriasDeInsumo = ConsultarCategoriasDeInsumoPorChave(categoriaPlanejada)
                        Dim catInsumo As CategoriasDeInsumo = ConsultarCategoriasDeInsumoPorChave(iGeralComp.Categ_ins)

                        strMensagem = "O insumo planejado: " & _
                                        iGeralPlan.Cod_ins.ToString & " - '" & iGeralPlan.Descr_ins.ToString & "'"

                        resultado.Sucesso = False
                        ' No row for the planned category code means it is not registered in
                        ' CategoriasDeInsumo, so the planned input is reported as having no
                        ' category and the method returns at once.
                        If catPlan.RowCount = 0 Then
                            strMensagem = strMensagem & " não possui categoria."
                            resultado.AddMensagem(strMensagem)
                            Return resultado
                        End If

                        ' Builds a three-part message: the mismatch sentence, then the planned
                        ' category line, then the purchased input's category line, separated by
                        ' CrLf.
                        strMensagem = strMensagem & " a vincular ao insumo " & nomeCampo & codigoInsumo & " - " & iGeralComp.Descr_ins.ToString
                        strMensagem = strMensagem & " selecionado deve ser da mesma categoria, verifique!" & ControlChars.CrLf
                        strMensagem = strMensagem & "Categoria planejado: " & categoriaPlanejada & " - " & catPlan.Desc_cger & ControlChars.CrLf
                        strMensagem = strMensagem & "Categoria " & nomeCampo & iGeralComp.Categ_ins & " - " & catInsumo.Desc_cger

                        resultado.AddMensagem(strMensagem)
                    End If
                Else
                    resultado.Sucesso = False
                    resultado.AddMensagem("O código do insumo " & codigoInsumo & " não foi encontrado!")
                End If
            End If


            ' Runs when general-category mode is on and nothing has succeeded yet. That means
            ' either direct mode was off, or it was on and the direct comparison failed, in which
            ' case its message is already in resultado.
            If verificarCategoriasGerais And resultado.Sucesso = False Then
                'Verificando se a categoria do Insumo Planejado é de Categorias Gerais do Insumo Comprado

                Dim iCatPlan As New InsumoCat
                ' Looks up the InsumoCat row that would link the purchased input to the planned
                ' category as one of its general categories.
                iCatPlan.Where.CodIns_ci.Value = codigoInsumo
                iCatPlan.Where.CodCat_ci.Value = categoriaPlanejada

                iCatPlan.Query.Load() ' ValidarCategoriaPlanejadaPorInsumo

                ' Succeeds only with exactly one link row; zero rows, or more than one, go to the
                ' failure message.
                If iCatPlan.RowCount = 1 Then
                    resultado.Sucesso = True
                Else

                    Dim catPlan As CategoriasDeInsumo = ConsultarCategoriasDeInsumoPorChave(categoriaPlanejada)
                    ' Loads every general category of the purchased input through the InsumoCat
                    ' join, so the message can list them all.
                    Dim catInsumoComprado As CategoriasDeInsumo = ConsultarCategoriasDeInsumoPorInsumo(codigoInsumo)

                    resultado.Sucesso = False
                    strMensagem = "O insumo planejado: " & _
                                    iGeralPlan.Cod_ins.ToString & " - '" & iGeralPlan.Descr_ins.ToString & "'"

                    If catPlan.RowCount = 0 Then
                        strMensagem = strMensagem & " não possui categoria."
                        resultado.AddMensagem(strMensagem)
                        Return resultado
                    End If

                    strMensagem = strMensagem & " a vincular ao insumo " & nomeCampo & codigoInsumo & " - " & iGeralComp.Descr_ins.ToString
                    strMensagem = strMensagem & " selecionado deve ser da mesma categoria, considerando as categorias gerais do insumo, verifique!" & ControlChars.CrLf
                    strMensagem = strMensagem & "Categoria planejado: " & categoriaPlanejada & " - " & catPlan.Desc_cger & ControlChars.CrLf

                    ' With no general categories registered, the message says so instead of
                    ' listing any.
                    If catInsumoComprado.RowCount = 0 Then
                        strMensagem = strMensagem & "Categoria gerais " & nomeCampo & "categorias gerais não informada no cadastro de insumo geral."
                    Else
                        Dim categGeral As String = ""
                        ' Walks the DefaultView cursor to EOF, appending each code and
                        ' description. For example, categories C1 (Aço) and C2 (Cimento) produce
                        ' "[C1 - Aço], [C2 - Cimento]".
                        While Not catInsumoComprado.DefaultView.EOF
                            If categGeral <> "" Then
                                categGeral = categGeral & ", "
                            End If
                            categGeral = categGeral & "[" & catInsumoComprado.Codigo_cger & " - " & catInsumoComprado.Desc_cger & "]"
                            catInsumoComprado.DefaultView.MoveNext()
                        End While
                        strMensagem = strMensagem & "Categoria gerais " & nomeCampo & Trim(categGeral)
                    End If

                    resultado.AddMensagem(strMensagem)
                End If
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function validarCategorias(ByVal codigoEmpresa As Integer, _
                                        ByVal Obra As String, _
                                        ByVal categoriaPlanejada As String, _
                                        ByVal codigoInsumoComprado As String, _
                                        ByVal codigoInsumoPlanejado As String, _
                                        Optional ByVal validarContrato As Boolean = False, _
                                        Optional ByVal codigoContrato As Integer = 0, _
                                        Optional ByVal insumoDeEstoque As Boolean = False) As String

        ' An empty string means either no error or no validation needed; callers test for "".
        Dim strErro As String = ""
        Dim ConfigUAU As New GerConfiguracoesUAU
        Dim resultadoExec As New ResultadoExecucao
        Dim bValidarPlanPorComprado As Boolean
        Dim bValidarPlanPorWorkFlow As Boolean
        Dim bVerificarCategoriasGerais As Boolean
        Dim bVerificarCategoriaInsumo As Boolean

        Dim f As New GerComposicoes

        ' When the purchased code has a composition registered under that key, no category
        ' validation is done and "" is returned.
        If Not f.ConsultarComposicoesPorChave(codigoInsumoComprado).RowCount > 0 Then
            'Parâmetros Gerais/Configura_Geral
            bValidarPlanPorComprado = (ConfigUAU.ConsultarConfigGerais("ConfGeral", _
                                                                        "WIsumoPlanejadoxComprado", "-1") = "Sim")

            'Parâmetro da Empresa/Configura_Empresa
            bValidarPlanPorWorkFlow = (ConfigUAU.ConsultaConfigEmpresa(codigoEmpresa, "WObra" & Obra) = "1")

            ' The general setting wins when both are on: it uses only the general-categories
            ' check. The company setting alone uses only the direct check, and with neither on the
            ' method returns "" at once.
            If bValidarPlanPorComprado Then
                bVerificarCategoriasGerais = True
                bVerificarCategoriaInsumo = False
            ElseIf bValidarPlanPorWorkFlow Then
                bVerificarCategoriasGerais = False
                bVerificarCategoriaInsumo = True
            Else
                strErro = ""
                Return strErro
            End If

            If bValidarPlanPorWorkFlow Or bValidarPlanPorComprado Then
                ' Contract mode ignores both flags and insumoDeEstoque and compares against the
                ' contract item's category instead.
                If validarContrato Then
                    resultadoExec = ValidarCategoriaPlanejadaPorContrato(codigoEmpresa, codigoContrato, categoriaPlanejada, codigoInsumoComprado, codigoInsumoPlanejado)
                Else
                    resultadoExec = ValidarCategoriaPlanejadaPorInsumo(categoriaPlanejada, _
                                                                                   codigoInsumoComprado, _
                                                                                   bVerificarCategoriasGerais, _
                                                                                   bVerificarCategoriaInsumo, _
                                                                                   codigoInsumoPlanejado, _
                                                                                   insumoDeEstoque)
                End If

                ' On failure, the collected Mensagem text plus a trailing CrLf becomes the
                ' returned error.
                If Not resultadoExec.Sucesso Then
                    strErro = strErro & resultadoExec.Mensagem & ControlChars.CrLf
                End If

            End If

            Return strErro
        Else
            Return ""
        End If

    End Function

    Public Function ConsultarCategoriasDeInsumoPorChave(ByVal codigoCategoria As String) As CategoriasDeInsumo
        Try
            Dim categInsumo As New CategoriasDeInsumo
            ' LoadByPrimaryKey leaves RowCount at 0 when the code does not exist; the validation
            ' methods test exactly that to detect an unregistered category.
            categInsumo.LoadByPrimaryKey(codigoCategoria) 'ConsultarCategoriasDeInsumoPorChave
            Return categInsumo
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarCategoriasDeInsumoPorChaves(ByVal codigos As String) As CategoriasDeInsumo
        Try
            Dim categInsumo As New CategoriasDeInsumo

            ' codigos goes into IN ('{0}') unchanged, so a caller with several codes must double
            ' single quotes and join the codes with "', '" itself, as ConsultarEntidadesExistentes
            ' does.
            categInsumo.loadDefaultView(String.Format("SELECT * FROM CategoriasDeInsumo WHERE codigo_cger IN ('{0}')", codigos))
            Return categInsumo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta instâncias de CategoriasDeInsumoInfo pelo código de (Codigo_cger).
    ''' </summary>
    ''' <param name="codigos">Códigos do Codigo_cger.</param>
    ''' <returns>Repositório de dados com instâncias Modelo de CategoriasDeInsumoInfo.</returns>
    Public Function ConsultarEntidadesExistentes(codigos As IEnumerable(Of String)) As _
       Dictionary(Of String, CategoriasDeInsumoInfo)

        ' Hands MetodosGerais.PreCarregarEntidades a loader lambda, the key column name
        ' "Codigo_cger" and a row mapper that builds CategoriasDeInsumoInfo objects.
        Return MetodosGerais.PreCarregarEntidades(codigos,
               Function(chaves As String)

                   ' Builds the IN list from codigos, doubling quotes in each code. For example,
                   ' {"A", "B'C"} becomes A', 'B''C, which the called method wraps as IN ('A',
                   ' 'B''C').
                   Return Me.ConsultarCategoriasDeInsumoPorChaves(String.Join("', '", codigos.Select(Function(codigo) Replace(codigo, "'", "''")).ToArray())).GetDataTable()

               End Function,
               "Codigo_cger",
               Function(row As DataRow) New CategoriasDeInsumoInfo With {.Codigo_cger = row("Codigo_cger").ToString.Trim,
                                                                         .Desc_cger = row("Desc_cger").ToString.Trim,
                                                                         .AtInat_cger = CType(row("AtInat_cger").ToString.Trim, Byte)})

    End Function


    Public Function ConsultarCategoriasDeInsumoPorInsumo(ByVal codigoInsumo As String) As CategoriasDeInsumo
        Try
            Dim categInsumo As New CategoriasDeInsumo

            ' Inner join from the category table to InsumoCat on Codigo_cger = CodCat_ci, so only
            ' categories linked to some input remain.
            categInsumo.Joins.Add(InsumoCat.Parameters._DefaultTableName, DAL.JoinParameter.enumJoinType.Inner)
            categInsumo.Joins(InsumoCat.Parameters._DefaultTableName).Codigo_cger.JoinColumn = InsumoCat.Parameters.CodCat_ci.ColumnName

            ' Restricts the join to InsumoCat rows whose CodIns_ci equals codigoInsumo, sent as a
            ' VarChar parameter, which gives all general categories of that one input.
            categInsumo.Query.AddWhereParemeter(WhereParameter.Conj.Nothing, _
                                InsumoCat.Parameters.CodIns_ci.ColumnName, _
                                SqlDbType.VarChar, _
                                WhereParameter.Operand.Equal, codigoInsumo)

            categInsumo.Query.Load() 'ConsultarCategoriasDeInsumoPorInsumo
            Return categInsumo
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ValidarCategoriaPlanejadaPorContrato(ByVal codigoEmpresa As Integer, _
                                                       ByVal codigoContrato As Integer, _
                                                       ByVal categoriaPlanejada As String, _
                                                       ByVal codigoInsumoDeContrato As String, _
                                                       ByVal codigoInsumoPlanejado As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao()
        Dim iContraCap As New GerContratos
        Dim iComP As New GerInsumosGeral
        Try

            resultado.Sucesso = False

            ' Finds the contract item by company, contract and the item's input code; no row means
            ' the item does not exist or the contract is not saved yet.
            Dim iItem As Repositorio.ItensContrato = iContraCap.ConsultarItensContratoPorServ_Itens(codigoEmpresa, codigoContrato, codigoInsumoDeContrato)
            Dim iGeralPlan As Repositorio.InsumosGeral = iComP.ConsultarInsumosGeralPorChave(codigoInsumoPlanejado)

            Dim strMensagem As String
            Dim strMensagemCatInsumoContratado As String
            Dim categInsumoItem As String = ""
            strMensagemCatInsumoContratado = ""

            If iItem.RowCount > 0 Then


                ' A null item category becomes "", so the comparison below succeeds only if
                ' categoriaPlanejada is also "".
                If Not (iItem.IsColumnNull(ItensContrato.ColumnNames.Categ_itens)) Then
                    categInsumoItem = iItem.Categ_itens
                End If

                ' Exact string match between the planned category and the contract item's category
                ' is the only success case.
                If categoriaPlanejada = categInsumoItem Then                        'Categoria do Item é igual do Insumo planejado

                    resultado.Sucesso = True

                Else

                    Dim catPlan As CategoriasDeInsumo = ConsultarCategoriasDeInsumoPorChave(categoriaPlanejada)
                    Dim catItem As CategoriasDeInsumo = ConsultarCategoriasDeInsumoPorChave(iItem.Categ_itens)

                    resultado.Sucesso = False
                    strMensagem = "O insumo planejado: " &
                                    iGeralPlan.Cod_ins.ToString & " - '" & iGeralPlan.Descr_ins.ToString & "'"

                    strMensagem = strMensagem & " a vincular ao insumo contratado: " & codigoInsumoDeContrato & " - " & iItem.Descr_itens.ToString
                    strMensagem = strMensagem & " selecionado deve ser da mesma categoria, verifique!" & ControlChars.CrLf
                    strMensagem = strMensagem & "Categoria planejado: " & categoriaPlanejada & " - " & catPlan.Desc_cger & ControlChars.CrLf
                    strMensagemCatInsumoContratado = ""
                    ' Chooses the last message line. An empty item category gives "not informed".
                    ' A code missing from CategoriasDeInsumo gives "not found". A found category
                    ' with a null description gives "not informed", and otherwise the line shows
                    ' code and description.
                    If categInsumoItem <> "" Then
                        catItem = ConsultarCategoriasDeInsumoPorChave(iItem.Categ_itens)
                        If catItem.RowCount > 0 Then
                            If Not IsDBNull(catItem.Desc_cger) Then
                                strMensagemCatInsumoContratado = "Categoria insumo contratado : " & iItem.Categ_itens & " - " & catItem.Desc_cger
                            Else
                                strMensagemCatInsumoContratado = "Categoria insumo contratado : Categoria não informada"
                            End If
                        Else
                            strMensagemCatInsumoContratado = "Categoria insumo contratado : " & iItem.Categ_itens & " - O código da categoria não foi encontrado"
                        End If
                    Else
                        strMensagemCatInsumoContratado = "Categoria insumo contratado : Categoria não informada"
                    End If

                    strMensagem = strMensagem & strMensagemCatInsumoContratado

                    resultado.AddMensagem(strMensagem)
                End If
            Else
                resultado.Sucesso = False
                resultado.AddMensagem("O código do insumo " & codigoInsumoDeContrato & " não foi encontrado ou contrato ainda não está gravado!")
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ValidarListaCategoria(ByVal codEmpresa As Short, ByVal codObra As String, ByVal listaItemPedido As List(Of ItemPedidoValidacao)) As List(Of ItemPedidoValidacao)

        Dim resultadoExec As New ResultadoExecucao
        Dim ConfigUAU As New GerConfiguracoesUAU

        Try
            Dim strErro As String = ""

            ' Updates each item in place and returns the same list instance.
            For Each itemitemPedido As ItemPedidoValidacao In listaItemPedido
                Dim errosItem As String = ""
                For Each insPlanejado As VinculoSi In itemitemPedido.ListaSiVinculada
                    ' Calls validarCategorias without the contract arguments, so contract mode is
                    ' never used here; codEmpresa is widened from Short to Integer.
                    strErro = validarCategorias(codEmpresa, codObra, insPlanejado.Categoria_Pl, itemitemPedido.InsumoItemPedido, insPlanejado.InsumoPl)

                    ' Errors accumulate per item. Once one link fails, later passing links cannot
                    ' reset ResultadoValidacao, because the ElseIf needs errosItem to be empty.
                    ' For example, links L1 ok, L2 fails, L3 ok leave the item False with L2's
                    ' message.
                    If strErro <> "" Then
                        errosItem &= strErro
                        itemitemPedido.ResultadoValidacao = False
                        itemitemPedido.MensagemValidacao = errosItem
                    ElseIf errosItem = "" Then
                        ' Reached only while every link so far has passed; an item with no linked
                        ' links keeps its earlier ResultadoValidacao and MensagemValidacao.
                        itemitemPedido.ResultadoValidacao = True
                        itemitemPedido.MensagemValidacao = strErro
                    End If

                    strErro = ""
                Next
            Next

            Return listaItemPedido

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ConsultarCategComposicaoPorChave(ByVal codigo As String) As CategoriasDeComposicao
        Try
            Dim categ As New CategoriasDeComposicao
            ' Returns the entity whether or not the key exists; callers check RowCount.
            categ.LoadByPrimaryKey(codigo) 'ConsultarCategComposicaoPorChave
            Return categ
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarCategoriaDeComentarioPorChave(ByVal codCategoria As String) As CategoriasDeComentario
        Dim obj As New CategoriasDeComentario
        Try
            obj.LoadByPrimaryKey(codCategoria) 'ConsultarCategoriaDeComentarioPorChave
            Return obj
        Catch ex As Exception
            Throw
        Finally
            ' The Return value is taken before Finally runs, so clearing the local variable here
            ' does not affect what the caller receives.
            If Not obj Is Nothing Then
                obj = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Consultar número de vínculo da Categoria de comentário com um workflow.
    ''' </summary>
    ''' <param name="codCategoria">código de uma categoria de comentário</param>
    ''' <returns>Retorna o número de vínculo com um workflow.</returns>
    ''' <remarks>
    ''' Data de criação: [10/05/2013] <br/>
    ''' </remarks>
    Private Function ObterNumVinculoCategoriaDeComentarioComWorkFlow(ByVal codCategoria As String) As Integer
        Dim obj As New CategoriasDeComentario
        Try
            ' Assigning to the function name sets the return value, so an unknown category returns
            ' 0.
            ObterNumVinculoCategoriaDeComentarioComWorkFlow = 0

            obj = ConsultarCategoriaDeComentarioPorChave(codCategoria)
            If obj.RowCount > 0 Then
                ' NumVcwf_CGer is read only when the key lookup found a row.
                ObterNumVinculoCategoriaDeComentarioComWorkFlow = obj.NumVcwf_CGer
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consultar número de vínculo da Categoria de não conformidade com um workflow.
    ''' </summary>
    ''' <param name="codCategoria">código de uma categoria de não conformidade</param>
    ''' <returns>Retorna o número de vínculo com um workflow.</returns>
    ''' <remarks>
    ''' Data de criação: [10/05/2013] <br/>
    ''' </remarks>
    Private Function ObterNumVinculoCategoriaDeNConformidadeComWorkFlow(ByVal codCategoria As String) As Integer
        Try
            ObterNumVinculoCategoriaDeNConformidadeComWorkFlow = 0

            ' Using disposes the entity when the block ends, which requires CategoriasDeNConf to
            ' implement IDisposable; the result is copied into the function value before that.
            Using obj As New CategoriasDeNConf
                obj.LoadByPrimaryKey(codCategoria)
                If obj.RowCount > 0 Then
                    ObterNumVinculoCategoriaDeNConformidadeComWorkFlow = obj.NumVcwf_cger
                End If
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Declared without a return type, so callers receive Object and must cast it. Every
    ''' movement-type category is loaded, with no filter or ordering.
    ''' </summary>
    Public Function ConsultarCategoriasDeTipoDeMovimentacao()
        Dim movFin As New CategoriasDeTipoDeMovimentacao
        movFin.Query.Load()
        Return movFin
    End Function

    Public Function ConsultarCategoriaDeViabilidade(codigo As String, _
                                                    categoriaAtiva As Boolean) As CategoriasViabilidade
        Try
            Dim catViabilidade As New CategoriasViabilidade
            ' False returns the category regardless of status; True also requires AtInat_cviab =
            ' 0.
            If categoriaAtiva Then
                catViabilidade.Where.AtInat_cviab.Value = 0
            End If
            ' Matches the exact code, so the result has at most the rows for that code.
            catViabilidade.Where.CodCatViab_cviab.Value = codigo
            catViabilidade.Query.Load() 'ConsultarCategoriaDeViabilidade

            Return catViabilidade
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' tipo 1 imports input categories; any other value imports composition categories, in both
    ''' validation and writing.
    ''' </summary>
    Public Function ImportarCategoriaInsumoComposicao(ByVal tipo As Byte, ByVal dados As UAUADODB.Recordset) As String

        Dim sb As New System.Text.StringBuilder
        Dim insumos As New StringBuilder
        Try
            ' Validation walks the recordset to EOF and may delete duplicate rows, so the cursor
            ' must be reset before writing.
            insumos = validarCategInsumosComposiExcel(tipo, dados)
            ' Writes only when validation found nothing and at least one record remains, and then
            ' returns "". An empty sheet with no inconsistencies also returns "" but writes
            ' nothing.
            If insumos.Length = 0 AndAlso dados.RecordCount > 0 Then
                dados.MoveFirst() 'ImportarCategoriaInsumoComposicao
                gravarCategInsumosComposicaoExcel(tipo, dados)
                Return ""
            Else
                ' With inconsistencies, the result is a warning header and a blank line followed
                ' by all per-row messages, and nothing is written.
                If insumos.Length > 0 Then
                    sb.AppendLine("ATENÇÃO! Planilha verificada e algumas inconsistências foram encontradas.")
                    sb.AppendLine("")
                    sb.Append(insumos)
                End If
                Return sb.ToString
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function validarCategInsumosComposiExcel(ByVal tipo As Byte, ByVal dados As UAUADODB.Recordset) As StringBuilder
        Dim pCodigo, pDesc As String
        Dim pTemCodigo, pTemDesc As Boolean
        Dim cat As New CategoriasDeInsumo
        Dim cats As New CategoriasDeComposicao
        Dim sbInconsistenciaCategInsumos As New StringBuilder

        Try
            ' A recordset already at EOF returns an empty builder, which the caller treats as
            ' having no inconsistencies.
            If dados.EOF = True Then Return sbInconsistenciaCategInsumos
            ' Clears any filter so every row of the sheet is checked.
            dados.Filter = "" 'validarCategInsumosComposiExcel

            ' Both column names must be present exactly as "Codigo" and "Descricao", or a single
            ' layout message is returned and no rows are checked.
            For ic As Integer = 0 To dados.Fields.Count - 1
                If dados.Fields(ic).Name = "Codigo" Then pTemCodigo = True
                If dados.Fields(ic).Name = "Descricao" Then pTemDesc = True
            Next

            If pTemCodigo = False OrElse pTemDesc = False Then
                sbInconsistenciaCategInsumos.AppendLine("A planilha não se encontra no padrão esperado. Deve ter as colunas 'Codigo' e 'Descricao'.")
                Return sbInconsistenciaCategInsumos
            End If

            ' Loads the whole target table once, so validarCodigoImportacao can check for
            ' duplicates against existing categories without a query per row.
            If tipo = 1 Then 'categorias de insumos
                cat.LoadAll() 'validarCategInsumosComposiExcel
            Else 'categorias de composicao
                cats.LoadAll()
            End If

            While Not dados.EOF
                ' Rows whose fields are all empty are skipped silently.
                If Me.LinhaVazia(dados) Then
                    dados.MoveNext()
                    Continue While
                End If

                ' Concatenating with "" turns a null field into an empty string, so the validators
                ' never see DBNull.
                pCodigo = dados.Fields.Item("Codigo").Value & ""
                pDesc = dados.Fields.Item("Descricao").Value & ""
                ' IIf evaluates both branches and passes the chosen entity as Object, so
                ' validarCodigoImportacao uses it through late binding.
                Dim sbMensagem As StringBuilder = Me.validarCodigoImportacao(pCodigo, dados, IIf(tipo = 1, cat, cats))

                ' Only the first problem per row is reported; a row with a bad code never gets its
                ' description checked.
                If sbMensagem.Length > 0 Then   'mensagens foram geradas, portanto tem inconsistencia no codigo
                    sbInconsistenciaCategInsumos.Append(sbMensagem)
                    dados.MoveNext()
                    Continue While
                End If

                ' The description must be a text value of at most 50 characters; the message gives
                ' Bookmark + 1 as the row number.
                If Not MetodosGerais.CampoValido(pDesc, Enumeradores.TipoDoCampo.Texto, 50) Then
                    sbInconsistenciaCategInsumos.AppendLine(String.Format("Linha: {0} - A descrição deve estar preenchido e no padrão correto. Deve ter até 50 caracteres.",
                                                                          dados.Bookmark + 1))
                    dados.MoveNext()
                    Continue While
                End If

                dados.MoveNext()
            End While
            Return sbInconsistenciaCategInsumos
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function validarCodigoImportacao(ByVal codigo As String, ByVal dados As UAUADODB.Recordset, ByVal categorias As Object) As StringBuilder
        Dim sbErro As New StringBuilder
        Try
            ' Code rules are checked in order: a text value of at most 30 characters, then
            ' ValidarCodigo, then existing codes, then duplicates within the sheet; the first
            ' failure returns at once.
            If Not MetodosGerais.CampoValido(codigo, Enumeradores.TipoDoCampo.Texto, 30) Then
                Return sbErro.AppendLine(String.Format("Linha: {0} - O código deve estar preenchido e no padrão correto. Deve ter até 30 caracteres.",
                                                       dados.Bookmark + 1))
            End If

            If Not MetodosGerais.ValidarCodigo(codigo).Sucesso Then
                Return sbErro.AppendLine(String.Format("Linha: {0} - O código não deve conter espaços e/ou caracteres especiais (*, %, ', ª)",
                                                       dados.Bookmark + 1))
            End If

            ' Applies a filter to the preloaded categories to find an existing code, clearing the
            ' filter on both paths so later rows are checked against the full set.
            If Not IsNothing(categorias) AndAlso categorias.RowCount > 0 Then
                categorias.Filter = String.Format("Codigo_cger = '{0}'", codigo) 'validarCodigoImportacao  
                If categorias.RowCount > 0 Then
                    sbErro.AppendLine(String.Format("Linha: {0} - O código '{1}' já está cadastrado.", dados.Bookmark + 1, codigo))
                    categorias.Filter = "" 'validarCodigoImportacao
                    Return sbErro
                End If
                categorias.Filter = ""    'validarCodigoImportacao
            End If

            ' Saves the cursor position before filtering the sheet itself by this code, so the
            ' outer validation loop can resume from the same row.
            Dim bookmarkOriginal As Integer = dados.AbsolutePosition
            dados.Filter = String.Format("Codigo = '{0}'", codigo) 'validarCodigoImportacao
            ' More than one filtered record means the code repeats in the sheet, and the current
            ' row is its first occurrence.
            If dados.RecordCount > 1 Then
                Dim linhasRepetidas As New List(Of Integer)

                ' Skips the first occurrence, then records and deletes each later one. Because the
                ' later rows are removed, the outer loop does not report the same code again. For
                ' example, a code on three rows produces one message that lists the other two.
                dados.MoveNext()
                While Not dados.EOF
                    linhasRepetidas.Add(dados.Bookmark + 1)
                    dados.Delete(1)

                    dados.MoveNext()
                End While
                dados.Filter = "" 'validarCodigoImportacao
                ' Restores the saved position after clearing the filter; the deleted rows all come
                ' after this one, so its position is unchanged.
                dados.AbsolutePosition = bookmarkOriginal

                Return sbErro.AppendLine(String.Format("Linha: {0} - O código '{1}' está repetido nas linhas: {2}",
                                                        dados.Bookmark + 1,
                                                        codigo,
                                                        String.Join(", ",
                                                            linhasRepetidas.ToArray)))

            Else
                dados.Filter = "" 'validarCodigoImportacao
                dados.AbsolutePosition = bookmarkOriginal
            End If

            Return sbErro
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function LinhaVazia(ByVal dados As UAUADODB.Recordset) As Boolean
        Try
            ' EOF counts as empty. Otherwise a row is empty when every field reads as "" (nulls
            ' included); a recordset with no fields therefore also counts as empty.
            If dados.EOF Then Return True
            Dim nnull As Integer
            For ic As Integer = 0 To dados.Fields.Count - 1
                If dados.Fields(ic).Value & "" = "" Then
                    nnull = nnull + 1
                End If
            Next
            Return (nnull = dados.Fields.Count)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub gravarCategInsumosComposicaoExcel(ByVal tipo As Byte, ByVal dados As UAUADODB.Recordset)
        Dim objInsumos As New DAL.SqlClientEntity
        Dim sb As New StringBuilder
        Dim cod As String
        Dim desc As String
        Try
            ' A recordset at EOF writes nothing.
            If dados.EOF = True Then Exit Sub 'gravarCategInsumosComposicaoExcel

            ' Every imported category is inserted as active (AtInat_cger 0) into the table chosen
            ' by tipo.
            Dim cabecalho As String = String.Format("INSERT INTO {0} (Codigo_cger, Desc_cger, AtInat_cger)", IIf(tipo = 1, "CategoriasDeInsumo", "CategoriasDeComposicao"))
            Dim linhas As Integer = 0
            sb.AppendLine(cabecalho)
            sb.AppendLine("VALUES")

            Do Until dados.EOF = True
                cod = Trim(dados.Fields.Item("codigo").Value & "")
                ' Only the description passes through TrocarCaracteresEspeciais; both values have
                ' single quotes doubled when the tuple is built.
                desc = MetodosGerais.TrocarCaracteresEspeciais(Trim(dados.Fields.Item("descricao").Value & ""))

                If cod = "" Then
                    dados.MoveNext()
                    Continue Do
                End If

                ' Starts a new INSERT ... VALUES statement every 1000 tuples, the SQL Server limit
                ' for one VALUES list. Removing 3 characters drops the trailing comma and CrLf of
                ' the previous tuple. For example, 2500 rows give statements of 1000, 1000 and 500
                ' tuples.
                If linhas = 1000 Then
                    sb.Length = sb.Length - 3
                    sb.AppendLine()
                    sb.AppendLine(cabecalho)
                    sb.AppendLine("VALUES")
                    linhas = 0
                End If

                sb.AppendLine(String.Format("('{0}','{1}', 0),", Replace(cod, "'", "''"), Replace(desc, "'", "''")))
                linhas += 1
                dados.MoveNext()
            Loop

            ' The final trailing comma and CrLf are removed, and all statements run as one batch.
            objInsumos.ExecuteSql(Left(sb.ToString, Len(sb.ToString) - 3)) 'gravarCategInsumosComposicaoExcel

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Function ObterNumVinculoCategoriaComWorkFlow(ByVal tipoCateg As TipoCategoria, _
                                                        ByVal codCategoria As String) As Integer
        Dim ret As Integer
        Try
            ret = 0

            ' Dispatches to the comment or non-conformity lookup; any other TipoCategoria returns
            ' 0.
            Select Case tipoCateg
                Case TipoCategoria.CategoriasDeComentario
                    ret = ObterNumVinculoCategoriaDeComentarioComWorkFlow(codCategoria)
                Case TipoCategoria.CategoriasDeNConf
                    ret = ObterNumVinculoCategoriaDeNConformidadeComWorkFlow(codCategoria)
            End Select

            Return ret
        Catch ex As Exception
            Throw
        End Try
    End Function

    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' No resources are released here; the method only records in disposedValue that it ran.
        If Not Me.disposedValue Then
            'Código para liberar recursos não gerenciados.

        End If
        Me.disposedValue = True
    End Sub
    Private disposedValue As Boolean ' Para detectar chamadas redundantes


    ' Implementação do Dispose.  Isso não deve ser alterado.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' SuppressFinalize tells the runtime not to run a finalizer for this instance once Dispose
        ' has been called.
        GC.SuppressFinalize(Me)
    End Sub

End Class
