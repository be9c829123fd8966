Imports Talledex.UAU.Comp
Imports Talledex.UAU.Obras.Eventos
Imports Talledex.UAU.Repositorio
Imports System

Partial Public Class GerGestaoOrcamento

#Region "Eventos"

    ''' <summary>
    ''' The event holder is created with the instance, so the getter returns Nothing only after
    ''' a caller assigns Nothing.
    ''' </summary>
    Private EventosStatusProcessamentoGestaoOrcValue As New ObrasEventos

#End Region

#Region "Public property"

    ''' <summary>
    ''' Assigning a new ObrasEventos replaces the holder reference. Handlers attached to the
    ''' previous object stay with it and stop getting status from this instance.
    ''' </summary>
    Public Property EventosStatusProcessamentoGestaoOrc As ObrasEventos
        Get
            Return EventosStatusProcessamentoGestaoOrcValue
        End Get
        Set(value As ObrasEventos)
            EventosStatusProcessamentoGestaoOrcValue = value
        End Set
    End Property

    Public ReadOnly Property ColunaQtde As String
        Get
            ' Gives the column code as a String for callers that cannot take a Char. Example:
            ' COLQTDE "Q"c comes back as "Q".
            Return COLQTDE.ToString()
        End Get
    End Property

    Public ReadOnly Property ColunaCusto As String
        Get
            Return COLCUSTO.ToString()
        End Get
    End Property

    ''' <summary>
    ''' The filter properties are write-only. The class reads the stored flags itself, and
    ''' callers cannot read back what they set.
    ''' </summary>
    Public WriteOnly Property Atual As Boolean
        Set(value As Boolean)
            _atual = value
        End Set
    End Property

    Public WriteOnly Property Gestao As Boolean
        Set(value As Boolean)
            _gestao = value
        End Set
    End Property

    Public WriteOnly Property Realizado As Boolean
        Set(value As Boolean)
            _realizado = value
        End Set
    End Property

    Public WriteOnly Property Fisico As Boolean
        Set(value As Boolean)
            _fisico = value
        End Set
    End Property

    Public WriteOnly Property Financeiro As Boolean
        Set(value As Boolean)
            _financeiro = value
        End Set
    End Property

    Public WriteOnly Property MostrarItens As Boolean
        Set(value As Boolean)
            _mostrarItens = value
        End Set
    End Property

    Public WriteOnly Property MostrarServicos As Boolean
        Set(value As Boolean)
            _mostrarServicos = value
        End Set
    End Property

#End Region

#Region "Métodos Public"

#Region "Method Update PlanilhaGe"

    ''' <summary>
    ''' Insere o registro PlanilhaGe no banco de dados 
    ''' </summary> 
    ''' <param name="InfoPlanilhaGe">Passa o parâmetro PlanilhaGeInfo</param> 
    ''' <returns>Retorna a classe do resultado da operação</returns> 
    Public Function InserirPlanilhaGe(InfoPlanilhaGe As PlanilhaGeInfo) As ResultadoExecucao
        ' Each call makes its own repository object, so no repository state carries over
        ' between operations.
        Dim result As New ResultadoExecucao
        Dim obj As New Repositorio.PlanilhaGe
        Try
            obj.Insert(InfoPlanilhaGe)
            ' Sucesso is set only after Insert returns. A returned result therefore always has
            ' Sucesso True, and any failure reaches the caller as an exception.
            result.Sucesso = True

            Return result
        Catch ex As Exception
            ' A Throw with no operand rethrows the same exception and keeps its stack trace.
            ' The Catch adds no handling of its own.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Atualiza o registro PlanilhaGe no banco de dados 
    ''' </summary> 
    ''' <param name="InfoPlanilhaGe">Passa o parâmetro PlanilhaGeInfo</param> 
    ''' <returns>Retorna a classe do resultado da operação</returns> 
    Public Function AtualizarPlanilhaGe(InfoPlanilhaGe As PlanilhaGeInfo) As ResultadoExecucao
        ' Same contract as the insert: Sucesso True on return, and an exception on failure.
        Dim result As New ResultadoExecucao
        Dim obj As New Repositorio.PlanilhaGe
        Try
            obj.Alter(InfoPlanilhaGe)
            result.Sucesso = True

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exclui o registro PlanilhaGe no banco de dados 
    ''' </summary> 
    ''' <param name="InfoPlanilhaGe">Passa o parâmetro PlanilhaGeInfo</param> 
    ''' <returns>Retorna a classe do resultado da operação</returns> 
    Public Function ExcluirPlanilhaGe(InfoPlanilhaGe As PlanilhaGeInfo) As ResultadoExecucao
        ' Same contract as the insert: Sucesso True on return, and an exception on failure.
        Dim result As New ResultadoExecucao
        Dim obj As New Repositorio.PlanilhaGe
        Try
            obj.Delete(InfoPlanilhaGe)
            result.Sucesso = True

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta o registro PlanilhaGe por chave 
    ''' </summary> 
    ''' <param name="empresa">Relacionamento com tabela Empresas</param>
    ''' <param name="obra">Relacionamento com tabela Obras</param>
    ''' <param name="numOrca">Relacionamento com tabela NumOrçamento</param>
    ''' <param name="servico">Relacionamento com tabela Servicos</param>
    ''' <param name="item">Relacionamento com tabela Item</param>
    ''' <param name="numGe">Relacionamento com tabela NumGE</param>
    ''' <returns>Retorna a classe do resultado da consulta conforme a PK especificada</returns> 
    Public Function ConsultarPlanilhaGePorChave(empresa As Short, obra As String, numOrca As Integer, servico As String, item As String, numGe As Integer) As Repositorio.PlanilhaGe
        Dim obj As New Repositorio.PlanilhaGe
        Try
            ' The key arguments follow the repository's order, not this method's parameter
            ' order. Several keys are Strings, so a reordered argument would still compile and
            ' silently look up a different row.
            obj.LoadByPrimaryKey(empresa, item, numGe, numOrca, obra, servico)

            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Preenche a classe PlanilhaGeInfo com valores padrões especificados 
    ''' </summary> 
    ''' <param name="empresa">Relacionamento com tabela Empresas</param>
    ''' <param name="obra">Relacionamento com tabela Obras</param>
    ''' <param name="servico">Relacionamento com tabela Servicos</param>
    ''' <param name="planilhaGe">Relacionamento com tabela NumOrçamento</param>
    ''' <param name="descricaoServico">Relacionamento com tabela Services</param>
    ''' <param name="item">Relacionamento com tabela Item</param>
    ''' <param name="unidadeServico">Relacionamento com tabela Unidades</param>
    ''' <param name="prodEquipe">Relacionamento com tabela ProdEquipes</param>
    ''' <param name="diretoIndireto">Relacionamento com tabela CategGrupos</param>
    ''' <param name="qdadeServico">Relacionamento com tabela QdadeServiços</param>
    ''' <param name="dataInicio"></param>
    ''' <param name="dataFIm"></param>
    ''' <param name="bdi">Relacionamento com tabela BDIs</param>
    ''' <param name="custoPorc"></param>
    ''' <param name="custoMaoDeObra"></param>
    ''' <param name="custoUnitEquip"></param>
    ''' <param name="custoUnitMat"></param>
    ''' <param name="custoUnitServ"></param>
    ''' <param name="custoUnit"></param>
    ''' <param name="custoTotal"></param>
    ''' <param name="custoUnitTransf"></param>
    ''' <param name="civilPes">Relacionamento com tabela CivilPesado</param>
    ''' <param name="anexo">Relacionamento com tabela Anexos</param>
    ''' <param name="descrDetalhe">Relacionamento com tabela DescrDetalhe</param>
    ''' <param name="codCategoria">Relacionamento com tabela CodCateg</param>
    ''' <param name="itemQtdeUnid">Relacionamento com tabela ItemQtdeUnid</param>
    ''' <param name="itemPai">Relacionamento com tabela ItemPai</param>
    ''' <param name="agrupador">Relacionamento com tabela Agrupador</param>
    ''' <param name="totalizadorAgrupador">Relacionamento com tabela Totalizador</param>
    ''' <param name="numGe">Relacionamento com tabela NumGE</param>
    ''' <returns>Retorna a classe preenchida com valores especificados</returns> 
    Public Function PreencherInfoPlanilhaGe(empresa As Short, obra As String, planilhaGe As Integer, servico As String, item As String, descricaoServico As String,
                                            unidadeServico As String, prodEquipe As Short, diretoIndireto As String, qdadeServico As Double, dataInicio As String, dataFIm As String,
                                            bdi As Short, custoPorc As Double, custoMaoDeObra As Double, custoUnitEquip As Double, custoUnitMat As Double,
                                            custoUnitServ As Double, custoUnit As Double, custoTotal As Double, custoUnitTransf As Double, civilPes As Short,
                                            anexo As Short, descrDetalhe As String, codCategoria As String, itemQtdeUnid As Byte, itemPai As String, agrupador As Byte,
                                            totalizadorAgrupador As Double, numGe As Integer) As PlanilhaGeInfo
        ' This only builds the object in memory. Nothing reaches the database until the object
        ' is passed to InserirPlanilhaGe or AtualizarPlanilhaGe.
        Dim result As New PlanilhaGeInfo
        Try
            With result
                .Empresa_pla = empresa
                .Obra_pla = obra
                ' The parameter named planilhaGe fills the budget number NumOrca_pla.
                ' NumGe_pla comes from numGe.
                .NumOrca_pla = planilhaGe
                .Serv_pla = servico
                .Item_pla = item
                .Descr_pla = descricaoServico
                .Unid_pla = unidadeServico
                .ProdEq_pla = prodEquipe
                ' diretoIndireto is stored in Custo_pla.
                .Custo_pla = diretoIndireto
                .Qdade_pla = qdadeServico
                ' CType from String to Date parses with the current culture. An empty or
                ' unparseable string throws InvalidCastException, and the Catch below rethrows
                ' it.
                .Dini_pla = CType(dataInicio, Date)
                .Dfim_pla = CType(dataFIm, Date)
                .BDI_pla = bdi
                .CustoPorcent_pla = custoPorc
                .CustoUnitMao_pla = custoMaoDeObra
                .CustoUnitEquip_pla = custoUnitEquip
                .CustoUnitMat_pla = custoUnitMat
                .CustoUnitServ_pla = custoUnitServ
                .CustoUnit_pla = custoUnit
                .CustoTot_pla = custoTotal
                .CustoUnitTrans_pla = custoUnitTransf
                ' CByte from Short throws OverflowException for values outside 0 to 255 under
                ' VB's default overflow checking.
                .CivilPes_pla = CByte(civilPes)
                .Anexos_pla = CByte(anexo)
                .DescrDetalhe_pla = descrDetalhe
                .CodCateg_pla = codCategoria
                ' CBool on a Byte gives False only for 0. Any other value becomes True, so 2
                ' gives True.
                .ItemQtdeUnid_pla = CBool(itemQtdeUnid)
                .ItemPai_pla = itemPai
                ' Any nonzero agrupador becomes True here as well.
                .Agrupador_pla = CBool(agrupador)
                .Totalizador_pla = totalizadorAgrupador
                .NumGe_pla = numGe
            End With

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Method Update EstruturaOrcaGe"

    ''' <summary>
    ''' Insere o registro EstruturaOrcaGe no banco de dados 
    ''' </summary> 
    ''' <param name="InfoEstruturaOrcaGe">Passa o parâmetro EstruturaOrcaGeInfo</param> 
    ''' <returns>Retorna a classe do resultado da operação</returns> 
    Public Function InserirEstruturaOrcaGe(InfoEstruturaOrcaGe As EstruturaOrcaGeInfo) As ResultadoExecucao
        ' Same contract as the other inserts: Sucesso True on return, and an exception on
        ' failure.
        Dim result As New ResultadoExecucao
        Dim obj As New Repositorio.EstruturaOrcaGe
        Try
            obj.Insert(InfoEstruturaOrcaGe)
            result.Sucesso = True

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Atualiza o registro EstruturaOrcaGe no banco de dados 
    ''' </summary> 
    ''' <param name="InfoEstruturaOrcaGe">Passa o parâmetro EstruturaOrcaGeInfo</param> 
    ''' <returns>Retorna a classe do resultado da operação</returns> 
    Public Function AtualizarEstruturaOrcaGe(InfoEstruturaOrcaGe As EstruturaOrcaGeInfo) As ResultadoExecucao
        ' Same contract: Sucesso True on return, and an exception on failure.
        Dim result As New ResultadoExecucao
        Dim obj As New Repositorio.EstruturaOrcaGe
        Try
            obj.Alter(InfoEstruturaOrcaGe)
            result.Sucesso = True

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exclui o registro EstruturaOrcaGe no banco de dados 
    ''' </summary> 
    ''' <param name="InfoEstruturaOrcaGe">Passa o parâmetro EstruturaOrcaGeInfo</param> 
    ''' <returns>Retorna a classe do resultado da operação</returns> 
    Public Function ExcluirEstruturaOrcaGe(InfoEstruturaOrcaGe As EstruturaOrcaGeInfo) As ResultadoExecucao
        ' Same contract: Sucesso True on return, and an exception on failure.
        Dim result As New ResultadoExecucao
        Dim obj As New Repositorio.EstruturaOrcaGe
        Try
            obj.Delete(InfoEstruturaOrcaGe)
            result.Sucesso = True

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta o registro EstruturaOrcaGe por chave 
    ''' </summary> 
    ''' <param name="empresa">Relacionamento com tabela Empresas</param>
    ''' <param name="obra">Relacionamento com tabela Obras</param>
    ''' <param name="numOrca">Relacionamento com tabela NumOrçamento</param>
    ''' <param name="item">Relacionamento com tabela Item</param>
    ''' <param name="servico">Relacionamento com tabela Servicos</param>
    ''' <param name="sequencia">Relacionamento com tabela Sequência</param>
    ''' <param name="numGe">Relacionamento com tabela NumGE</param>
    ''' <returns>Retorna a classe do resultado da consulta conforme a PK especificada</returns> 
    Public Function ConsultarEstruturaOrcaGePorChave(empresa As Short, obra As String, numOrca As Integer, item As String, servico As String, sequencia As String, numGe As Integer) As Repositorio.EstruturaOrcaGe
        Dim obj As New Repositorio.EstruturaOrcaGe
        Try
            ' The repository takes the keys in its own order, with sequencia placed before
            ' servico. The String keys would accept a swap without a compile error.
            obj.LoadByPrimaryKey(empresa, item, numGe, numOrca, obra, sequencia, servico)

            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Preenche a classe EstruturaOrcaGeInfo com valores padrões especificados 
    ''' </summary> 
    ''' <param name="empresa">Relacionamento com tabela Empresas</param>
    ''' <param name="obra">Relacionamento com tabela Obras</param>
    ''' <param name="numOrca">Relacionamento com tabela NumOrçamento</param>
    ''' <param name="servico">Relacionamento com tabela Servicos</param>
    ''' <param name="itemPl">Relacionamento com tabela Item</param>
    ''' <param name="sequencia">Relacionamento com tabela Sequência</param>
    ''' <param name="codItem">Relacionamento com tabela CodItem</param>
    ''' <param name="dataInicio">Relacionamento com tabela DataInicio</param>
    ''' <param name="dataFim">Relacionamento com tabela DataFim</param>
    ''' <param name="tipo">Relacionamento com tabela Tipo</param>
    ''' <param name="usuario">Relacionamento com tabela Usuário</param>
    ''' <param name="quantidade">Relacionamento com tabela Quantidade</param>
    ''' <param name="valor">Relacionamento com tabela Valor</param>
    ''' <param name="numGe">Relacionamento com tabela NumGE</param>
    ''' <returns>Retorna a classe preenchida com valores especificados</returns> 
    Public Function PreencherInfoEstruturaOrcaGe(empresa As Short, obra As String, numOrca As Integer, servico As String, itemPl As String,
                                                 sequencia As String, codItem As String, dataInicio As String, dataFim As String, tipo As Integer,
                                                 usuario As String, quantidade As Double, valor As Double, numGe As Integer) As EstruturaOrcaGeInfo
        ' This builds the object in memory only. Persist it through InserirEstruturaOrcaGe or
        ' AtualizarEstruturaOrcaGe.
        Dim result As New EstruturaOrcaGeInfo
        Try
            With result
                .Empresa_eo = empresa
                .Obra_eo = obra
                .NumOrca_eo = numOrca
                .Serv_eo = servico
                .Item_eo = itemPl
                .Sequencia_eo = sequencia
                .CodItem_eo = codItem
                ' An empty date string skips the assignment, so the conversion never sees it.
                ' In VB a Nothing string also compares equal to "", so Nothing is skipped too.
                If dataInicio <> "" Then
                    .Dini_eo = CType(dataInicio, Date)
                End If
                ' The same guard applies to dataFim. A non-empty string that cannot be parsed
                ' still throws InvalidCastException.
                If dataFim <> "" Then
                    .Dfim_eo = CType(dataFim, Date)
                End If
                ' tipo arrives as Integer but is stored as Byte. Values outside 0 to 255 throw
                ' OverflowException.
                .Tipo_eo = CByte(tipo)
                .Usuario_eo = usuario
                .Qtde_eo = quantidade
                .Valor_eo = valor
                .NumGe_eo = numGe
            End With

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Method Update InsumoOrcaGe"

    ''' <summary>
    ''' Insere o registro InsumoOrcaGe no banco de dados 
    ''' </summary> 
    ''' <param name="InfoInsumoOrcaGe">Passa o parâmetro InsumoOrcaGeInfo</param> 
    ''' <returns>Retorna a classe do resultado da operação</returns> 
    Public Function InserirInsumoOrcaGe(InfoInsumoOrcaGe As InsumoOrcaGeInfo) As ResultadoExecucao
        ' Same contract as the other inserts: Sucesso True on return, and an exception on
        ' failure.
        Dim result As New ResultadoExecucao
        Dim obj As New Repositorio.InsumoOrcaGe
        Try
            obj.Insert(InfoInsumoOrcaGe)
            result.Sucesso = True

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Atualiza o registro InsumoOrcaGe no banco de dados 
    ''' </summary> 
    ''' <param name="InfoInsumoOrcaGe">Passa o parâmetro InsumoOrcaGeInfo</param> 
    ''' <returns>Retorna a classe do resultado da operação</returns> 
    Public Function AtualizarInsumoOrcaGe(InfoInsumoOrcaGe As InsumoOrcaGeInfo) As ResultadoExecucao
        ' Same contract: Sucesso True on return, and an exception on failure.
        Dim result As New ResultadoExecucao
        Dim obj As New Repositorio.InsumoOrcaGe
        Try
            obj.Alter(InfoInsumoOrcaGe)
            result.Sucesso = True

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exclui o registro InsumoOrcaGe no banco de dados 
    ''' </summary> 
    ''' <param name="InfoInsumoOrcaGe">Passa o parâmetro InsumoOrcaGeInfo</param> 
    ''' <returns>Retorna a classe do resultado da operação</returns> 
    Public Function ExcluirInsumoOrcaGe(InfoInsumoOrcaGe As InsumoOrcaGeInfo) As ResultadoExecucao
        ' Same contract: Sucesso True on return, and an exception on failure.
        Dim result As New ResultadoExecucao
        Dim obj As New Repositorio.InsumoOrcaGe
        Try
            obj.Delete(InfoInsumoOrcaGe)
            result.Sucesso = True

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta o registro InsumoOrcaGe por chave 
    ''' </summary> 
    ''' <param name="empresa">Relacionamento com tabela Empresas</param>
    ''' <param name="obra">Relacionamento com tabela Obras</param>
    ''' <param name="codOrc">Relacionamento com tabela NumOrçamento</param>
    ''' <param name="codInsumo">Relacionamento com tabela Insumos</param>
    ''' <param name="codUnidade">Relacionamento com tabela covFatUn</param>
    ''' <param name="numGe">Relacionamento com tabela NumGE</param>
    ''' <returns>Retorna a classe do resultado da consulta conforme a PK especificada</returns> 
    Public Function ConsultarInsumoOrcaGePorChave(empresa As Short, obra As String, codOrc As Integer, codInsumo As String, codUnidade As String, numGe As Integer) As Repositorio.InsumoOrcaGe
        Dim obj As New Repositorio.InsumoOrcaGe
        Try
            ' The repository order starts with codInsumo, codOrc and codUnidade. Four of the
            ' six keys are Strings, so misplacing one would not fail to compile.
            obj.LoadByPrimaryKey(codInsumo, codOrc, codUnidade, empresa, numGe, obra)

            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Preenche a classe InsumoOrcaGeInfo com valores padrões especificados 
    ''' </summary> 
    ''' <param name="empresa">Relacionamento com tabela Empresas</param>
    ''' <param name="obra">Relacionamento com tabela Obras</param>
    ''' <param name="codOrc">Relacionamento com tabela NumOrçamento</param>
    ''' <param name="codInsumo">Relacionamento com tabela Insumos</param>
    ''' <param name="codUnidade">Relacionamento com tabela covFatUn</param>
    ''' <param name="numGe">Relacionamento com tabela NumGE</param>
    ''' <returns>Retorna a classe preenchida com valores especificados</returns> 
    Public Function PreencherInfoInsumoOrcaGe(empresa As Short, obra As String, codOrc As Integer, codInsumo As String, codUnidade As String, numGe As Integer) As InsumoOrcaGeInfo
        ' Only the key fields are filled here, and every other property keeps its default.
        Dim result As New InsumoOrcaGeInfo
        Try
            With result
                .Empresa_insO = empresa
                .Obra_insO = obra
                .CodOrc_insO = codOrc
                .CodIns_insO = codInsumo
                .CodUn_InsO = codUnidade
                .NumGe_InsO = numGe
            End With

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Method Update CInsOrcaGe"

    ''' <summary>
    ''' Insere o registro CInsOrcaGe no banco de dados 
    ''' </summary> 
    ''' <param name="InfoCInsOrcaGe">Passa o parâmetro CInsOrcaGeInfo</param> 
    ''' <returns>Retorna a classe do resultado da operação</returns> 
    Public Function InserirCInsOrcaGe(InfoCInsOrcaGe As CInsOrcaGeInfo) As ResultadoExecucao
        ' Same contract as the other inserts: Sucesso True on return, and an exception on
        ' failure.
        Dim result As New ResultadoExecucao
        Dim obj As New Repositorio.CInsOrcaGe
        Try
            obj.Insert(InfoCInsOrcaGe)
            result.Sucesso = True

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Atualiza o registro CInsOrcaGe no banco de dados 
    ''' </summary> 
    ''' <param name="InfoCInsOrcaGe">Passa o parâmetro CInsOrcaGeInfo</param> 
    ''' <returns>Retorna a classe do resultado da operação</returns> 
    Public Function AtualizarCInsOrcaGe(InfoCInsOrcaGe As CInsOrcaGeInfo) As ResultadoExecucao
        ' Same contract: Sucesso True on return, and an exception on failure.
        Dim result As New ResultadoExecucao
        Dim obj As New Repositorio.CInsOrcaGe
        Try
            obj.Alter(InfoCInsOrcaGe)
            result.Sucesso = True

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exclui o registro CInsOrcaGe no banco de dados 
    ''' </summary> 
    ''' <param name="InfoCInsOrcaGe">Passa o parâmetro CInsOrcaGeInfo</param> 
    ''' <returns>Retorna a classe do resultado da operação</returns> 
    Public Function ExcluirCInsOrcaGe(InfoCInsOrcaGe As CInsOrcaGeInfo) As ResultadoExecucao
        ' Same contract: Sucesso True on return, and an exception on failure.
        Dim result As New ResultadoExecucao
        Dim obj As New Repositorio.CInsOrcaGe
        Try
            obj.Delete(InfoCInsOrcaGe)
            result.Sucesso = True

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta o registro CInsOrcaGe por chave 
    ''' </summary> 
    ''' <param name="empresa">Relacionamento com tabela Empresas</param>
    ''' <param name="obra">Relacionamento com tabela Obras</param>
    ''' <param name="codOrc">Relacionamento com tabela NumOrçamento</param>
    ''' <param name="codInsumo">Relacionamento com tabela Insumos</param>
    ''' <param name="codServico">Relacionamento com tabela Servicos</param>
    ''' <param name="numGe">Relacionamento com tabela NumGE</param>
    ''' <returns>Retorna a classe do resultado da consulta conforme a PK especificada</returns> 
    Public Function ConsultarCInsOrcaGePorChave(empresa As Short, obra As String, codOrc As Integer, codInsumo As String, codServico As String, numGe As Integer) As Repositorio.CInsOrcaGe
        Dim obj As New Repositorio.CInsOrcaGe
        Try
            ' The repository takes codServico first, then empresa, then codInsumo. The String
            ' keys would accept a swap silently.
            obj.LoadByPrimaryKey(codServico, empresa, codInsumo, numGe, codOrc, obra)

            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Preenche a classe CInsOrcaGeInfo com valores padrões especificados 
    ''' </summary> 
    ''' <param name="empresa">Relacionamento com tabela Empresas</param>
    ''' <param name="obra">Relacionamento com tabela Obras</param>
    ''' <param name="numOrca">Relacionamento com tabela NumOrçamento</param>
    ''' <param name="codServico">Relacionamento com tabela Servicos</param>
    ''' <param name="codInsumo">Relacionamento com tabela Insumos</param>
    ''' <param name="coef">Relacionamento com tabela CoefIns</param>
    ''' <param name="tipoIns">Relacionamento com tabela Tipo</param>
    ''' <param name="preco">Relacionamento com tabela PrecoIns</param>
    ''' <param name="moeda">Relacionamento com tabela Moeda</param>
    ''' <param name="dtCot">Relacionamento com tabela DtCot</param>
    ''' <param name="tipo">Relacionamento com tabela Tipo</param>
    ''' <param name="encargo">Relacionamento com tabela Encargo</param>
    ''' <param name="categGrupo">Relacionamento com tabela CategGrupo</param>
    ''' <param name="coefProd">Relacionamento com tabela CoefProd</param>
    ''' <param name="coefImprod">Relacionamento com tabela CoefImprod</param>
    ''' <param name="dmt">Relacionamento com tabela DMT</param>
    ''' <param name="precoImprod">Relacionamento com tabela PrecImprod</param>
    ''' <param name="civilPes">Relacionamento com tabela CivilPes</param>
    ''' <param name="anexos">Relacionamento com tabela Anexos</param>
    ''' <param name="prodEq">Relacionamento com tabela ProdEq</param>
    ''' <param name="numGe">Relacionamento com tabela NumGE</param>
    ''' <returns>Retorna a classe preenchida com valores especificados</returns> 
    Public Function PreencherInfoCInsOrcaGe(empresa As Short, obra As String, numOrca As Integer, codServico As String, codInsumo As String, coef As Double,
                                            tipoIns As Byte, preco As Double, moeda As String, dtCot As String, tipo As Byte, encargo As Byte,
                                            categGrupo As String, coefProd As Double, coefImprod As Double, dmt As Double, precoImprod As Double,
                                            civilPes As Byte, anexos As Byte, prodEq As Double, numGe As Integer) As CInsOrcaGeInfo
        ' This builds the object in memory only. codServico fills the composition field
        ' Comp_cio.
        Dim result As New CInsOrcaGeInfo
        Try
            With result
                .Empresa_cio = empresa
                .Obra_cio = obra
                .NumOrca_cio = numOrca
                .Comp_cio = codServico
                .Ins_cio = codInsumo
                .Coef_cio = coef
                .TIns_cio = tipoIns
                .Preco_cio = preco
                .Moeda_cio = moeda
                ' This conversion has no empty check, so an empty or unparseable dtCot throws
                ' InvalidCastException.
                .DtCot_cio = CType(dtCot, Date)
                .Tipo_cio = tipo
                .Encargo_cio = encargo
                .CategGrupo_cio = categGrupo
                .CoefProd_cio = coefProd
                .CoefImprod_cio = coefImprod
                .DMT_cio = dmt
                .PrecoImprod_cio = precoImprod
                .CivilPes_cio = civilPes
                .Anexos_cio = anexos
                .ProdEq_cio = prodEq
                .NumGe_cio = numGe
            End With

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Method Update PlanilhaCInsOrcaGe"

    ''' <summary>
    ''' Insere o registro PlanilhaCInsOrcaGe no banco de dados 
    ''' </summary> 
    ''' <param name="InfoPlanilhaCInsOrcaGe">Passa o parâmetro PlanilhaCInsOrcaGeInfo</param> 
    ''' <returns>Retorna a classe do resultado da operação</returns> 
    Public Function InserirPlanilhaCInsOrcaGe(InfoPlanilhaCInsOrcaGe As PlanilhaCInsOrcaGeInfo) As ResultadoExecucao
        ' Same contract as the other inserts: Sucesso True on return, and an exception on
        ' failure.
        Dim result As New ResultadoExecucao
        Dim obj As New Repositorio.PlanilhaCInsOrcaGe
        Try
            obj.Insert(InfoPlanilhaCInsOrcaGe)
            result.Sucesso = True

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Atualiza o registro PlanilhaCInsOrcaGe no banco de dados 
    ''' </summary> 
    ''' <param name="InfoPlanilhaCInsOrcaGe">Passa o parâmetro PlanilhaCInsOrcaGeInfo</param> 
    ''' <returns>Retorna a classe do resultado da operação</returns> 
    Public Function AtualizarPlanilhaCInsOrcaGe(InfoPlanilhaCInsOrcaGe As PlanilhaCInsOrcaGeInfo) As ResultadoExecucao
        ' Same contract: Sucesso True on return, and an exception on failure.
        Dim result As New ResultadoExecucao
        Dim obj As New Repositorio.PlanilhaCInsOrcaGe
        Try
            obj.Alter(InfoPlanilhaCInsOrcaGe)
            result.Sucesso = True

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exclui o registro PlanilhaCInsOrcaGe no banco de dados 
    ''' </summary> 
    ''' <param name="InfoPlanilhaCInsOrcaGe">Passa o parâmetro PlanilhaCInsOrcaGeInfo</param> 
    ''' <returns>Retorna a classe do resultado da operação</returns> 
    Public Function ExcluirPlanilhaCInsOrcaGe(InfoPlanilhaCInsOrcaGe As PlanilhaCInsOrcaGeInfo) As ResultadoExecucao
        ' Same contract: Sucesso True on return, and an exception on failure.
        Dim result As New ResultadoExecucao
        Dim obj As New Repositorio.PlanilhaCInsOrcaGe
        Try
            obj.Delete(InfoPlanilhaCInsOrcaGe)
            result.Sucesso = True

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta o registro PlanilhaCInsOrcaGe por chave 
    ''' </summary> 
    ''' <param name="empresa">Relacionamento com tabela Empresas</param>
    ''' <param name="obra">Relacionamento com tabela Obras</param>
    ''' <param name="numOrca">Relacionamento com tabela NumOrçamento</param>
    ''' <param name="item">Relacionamento com tabela Item</param>
    ''' <param name="servico">Relacionamento com tabela Servicos</param>
    ''' <param name="insumo">Relacionamento com tabela Insumo</param>
    ''' <param name="numGe">Relacionamento com tabela NumGE</param>
    ''' <returns>Retorna a classe do resultado da consulta conforme a PK especificada</returns> 
    Public Function ConsultarPlanilhaCInsOrcaGePorChave(empresa As Short, obra As String, numOrca As Integer, item As String, servico As String, insumo As String, numGe As Integer) As Repositorio.PlanilhaCInsOrcaGe
        Dim obj As New Repositorio.PlanilhaCInsOrcaGe
        Try
            ' The repository order is servico, empresa, insumo, item, numGe, numOrca, obra.
            ' Three String keys sit among these, so a reordering would compile and look up
            ' another row.
            obj.LoadByPrimaryKey(servico, empresa, insumo, item, numGe, numOrca, obra)

            Return obj
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Preenche a classe PlanilhaCInsOrcaGeInfo com valores padrões especificados 
    ''' </summary> 
    ''' <param name="empresa">Relacionamento com tabela Empresas</param>
    ''' <param name="obra">Relacionamento com tabela Obras</param>
    ''' <param name="numOrca">Relacionamento com tabela NumOrçamento</param>
    ''' <param name="itemPl">Relacionamento com tabela Item</param>
    ''' <param name="servico">Relacionamento com tabela Servicos</param>
    ''' <param name="insumo">Relacionamento com tabela Insumo</param>
    ''' <param name="dmt">Relacionamento com tabela DMT</param>
    ''' <param name="numGe">Relacionamento com tabela NumGE</param>
    ''' <returns>Retorna a classe preenchida com valores especificados</returns> 
    Public Function PreencheInfoPlanilhaCInsOrcaGe(empresa As Short, obra As String, numOrca As Integer, itemPl As String, servico As String, insumo As String, dmt As Double, numGe As Integer) As PlanilhaCInsOrcaGeInfo
        ' Only the link keys and DMT are filled, and every other property keeps its default.
        Dim result As New PlanilhaCInsOrcaGeInfo
        Try
            With result
                .Empresa_PlaCIO = empresa
                .Obra_PlaCIO = obra
                .NumOrca_PlaCIO = numOrca
                ' The servico parameter fills the composition field Comp_PlaCIO.
                .Comp_PlaCIO = servico
                .Item_PlaCIO = itemPl
                .Ins_PlaCIO = insumo
                .DMT_PlaCIO = dmt
                .NumGe_PlaCIO = numGe
            End With

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Method Update PlanilhaCronogramaGe"

    ''' <summary>
    ''' Insere o registro PlanilhaCronogramaGe no banco de dados 
    ''' </summary> 
    ''' <param name="InfoPlanilhaCronogramaGe">Passa o parâmetro PlanilhaCronogramaGeInfo</param> 
    ''' <returns>Retorna a classe do resultado da operação</returns> 
    Public Function InserirPlanilhaCronogramaGe(InfoPlanilhaCronogramaGe As PlanilhaCronogramaGeInfo) As ResultadoExecucao
        ' Same contract as the other inserts: Sucesso True on return, and an exception on
        ' failure.
        Dim result As New ResultadoExecucao
        Dim obj As New Repositorio.PlanilhaCronogramaGe
        Try
            obj.Insert(InfoPlanilhaCronogramaGe)
            result.Sucesso = True

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Atualiza o registro PlanilhaCronogramaGe no banco de dados 
    ''' </summary> 
    ''' <param name="InfoPlanilhaCronogramaGe">Passa o parâmetro PlanilhaCronogramaGeInfo</param> 
    ''' <returns>Retorna a classe do resultado da operação</returns> 
    Public Function AtualizarPlanilhaCronogramaGe(InfoPlanilhaCronogramaGe As PlanilhaCronogramaGeInfo) As ResultadoExecucao
        ' Same contract: Sucesso True on return, and an exception on failure.
        Dim result As New ResultadoExecucao
        Dim obj As New Repositorio.PlanilhaCronogramaGe
        Try
            obj.Alter(InfoPlanilhaCronogramaGe)
            result.Sucesso = True

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exclui o registro PlanilhaCronogramaGe no banco de dados 
    ''' </summary> 
    ''' <param name="InfoPlanilhaCronogramaGe">Passa o parâmetro PlanilhaCronogramaGeInfo</param> 
    ''' <returns>Retorna a classe do resultado da operação</returns> 
    Public Function ExcluirPlanilhaCronogramaGe(InfoPlanilhaCronogramaGe As PlanilhaCronogramaGeInfo) As ResultadoExecucao
        ' Same contract: Sucesso True on return, and an exception on failure.
        Dim result As New ResultadoExecucao
        Dim obj As New Repositorio.PlanilhaCronogramaGe
        Try
            obj.Delete(InfoPlanilhaCronogramaGe)
            result.Sucesso = True

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#End Region

End Class
