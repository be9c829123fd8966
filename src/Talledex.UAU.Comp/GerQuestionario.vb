Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Questionarios
Imports System.Collections.Specialized
Imports Talledex.UAU.Helpers

''' <summary>
''' Classe de acesso a dados de Pesquisas.
''' </summary>
''' <history>
''' ID Data       Observacao
''' 001# 12/05/08 - Criada as novas funções do relacionado a perguntas do formulário.
''' 002# 02/09/08 - Alterações para a versão Web (Talledex Web e demais).
''' 003# 16/11/08 - Erro: 2016 - Ao criar um Questionário, ao inserir as perguntas ainda não respondidas
'''                 pressionando F12, retornava o erro 2016
''' 004# 28/11/08 - Erro: 2019 - Alterar nome do identificador nas rotinas do módulo de questionário.
''' 005# 28/11/08 - Erro: 2016 - Retorna mensagem de erro ao consultar questionário.
''' 006# 03/12/08 - Erro: 2016 - Retorna mensagem de erro ao alterar questionário sendo acessado
'''                 pelo caminho: Depto. Pessoal/Senior. Faltou chamar a rotina MontarDadosQuestionarioSR
'''                 quando a chave é selecionada.
'''                 Melhoria: Criar procedured para retornar o número da resposta no código, quando o auto
'''                 numerado do banco de dados for desativado.
''' 007# 19/11/09 - Erro 2305 - Erro na consulta principal.
''' 008# 04/12/09 - Erro id 2321 - ConsultarQuestionarioPorIdentificador: alterar retorno para tabela
'''                 questionário e verificar se existe registro (não retornar dataset)
''' 009# 27/07/10 - Erro 2863 - Sequencia no banco de dados Firebird não funciona quando esta com 0 para a resposta.
''' </history>
''' <remarks></remarks>
<ComClass()>
Public Class GerQuestionario

    Implements IDisposable

#Region "Enum"

    ''' <summary>
    ''' Members take the implicit values 0 to 3 and share a property with the byte read from
    ''' TipoObjeto_PergForm, so their order must not change.
    ''' </summary>
    Public Enum TipoObjetoPergunta
        CheckBox
        OptionButton
        ComboBox
        TextBox
    End Enum

#End Region

    '######################## Módulo de Pesquisas #######################################

#Region "Consultas Compacto para Questionário"

    ''' <summary>
    ''' Método responsável por selecionar todos os Formulários para a tela de Questionários e Pesquisas.
    ''' Caso não possua questionário, traz o status como diferente de 1 [0].
    ''' Caso possua questionário, traz o status de igual a 1 [1].
    ''' </summary>
    ''' <param name="tela"></param>
    ''' <param name="vinculo"></param>
    ''' <param name="identificador"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' ID Criação           Observacao
    ''' 001# 17/08/09        - Criado Método
    ''' 002# 04/05/10        - Erro#2863: Alteração para evitar como retorno da consulta o documento '0' ao 
    '''                        executar o Sql no banco de dados Firebird.
    ''' </history>
    Public Function ConsultarCompactoQuestionarios(ByVal tela As String, ByVal vinculo As String, ByVal identificador As String) As DataTable

        ' Returns two kinds of rows. The first part holds forms linked to the screen and to the
        ' register vinculo, with StatusForm 0 and Respondido 1 when identificador already has a
        ' questionnaire. The second part holds forms answered for identificador that are no longer
        ' linked to the screen, with StatusForm 1. Single quotes in every input are doubled before
        ' being embedded.
        Try

            Dim Formulario As New Formulario

            Dim strSQL As New System.Text.StringBuilder

            With strSQL

                .Append("SELECT DISTINCT     Num_Form, ")
                .Append("       Descr_Form, ")
                .Append("       AtInat_Form, ")
                .Append("       0         AS StatusForm, ")
                .Append("       CASE ")
                '002# Início
                .Append("            WHEN NumForm_Quest IS NULL THEN 0 ")
                .Append("            ELSE 1 ")
                '002# Fim
                .Append("       END       AS Respondido ")

                .Append("FROM   Formulario ")
                .Append("       INNER JOIN FormTipoPesq ")
                .Append("            ON  Formulario.Num_Form = FormTipoPesq.NumForm_ftp ")

                .Append("       INNER JOIN FormTipoPesqReg ")
                .Append("            ON  FormTipoPesq.NumForm_ftp = FormTipoPesqReg.NumForm_ftpR ")
                .Append("            AND FormTipoPesq.CodFrm_ftp = FormTipoPesqReg.CodFrm_ftpR ")
                ' Restricts the first part to forms registered for this link value through
                ' FormTipoPesqReg.
                .Append("            AND FormTipoPesqReg.Identificador_ftpR = '" & Replace(vinculo, "'", "''") & "' ")

                .Append("       LEFT JOIN Questionario ")
                .Append("            ON  Questionario.NumForm_Quest = Formulario.Num_Form ")
                ' The identifier test lives in the join so that unanswered forms survive the LEFT
                ' JOIN.
                .Append("            AND Questionario.Identificador_Quest = '" & Replace(identificador, "'", "''") & "' ")
                .Append("WHERE  FormTipoPesq.CodFrm_ftp = '" & Replace(tela, "'", "''") & "' ")

                .Append("UNION ")

                .Append("SELECT Formulario.Num_Form, ")
                .Append("       Formulario.Descr_Form, ")
                .Append("       Formulario.AtInat_Form, ")
                .Append("       1       AS StatusForm, ")
                .Append("       '1'     AS Respondido ")
                .Append("FROM   Formulario ")
                .Append("       INNER JOIN Questionario ")
                .Append("            ON  Formulario.Num_Form = Questionario.NumForm_Quest ")
                .Append("       LEFT JOIN ( ")
                .Append("                SELECT NumForm_ftp ")
                .Append("                FROM   FormTipoPesq ")
                .Append("                WHERE  CodFrm_ftp = '" & Replace(tela, "'", "''") & "' ")
                .Append("            )  AS FormTipoPesq ")
                .Append("            ON  Formulario.Num_Form = FormTipoPesq.NumForm_ftp ")
                .Append("WHERE  Questionario.Identificador_Quest = '" & Replace(identificador, "'", "''") & "' ")

                ' Keeps only answered forms that have no FormTipoPesq row for this screen, so no
                ' form appears in both parts.
                .Append("       AND FormTipoPesq.NumForm_ftp IS NULL") '003#

            End With

            Return RetornaDataTable(Formulario.LoadSqlRecordset(strSQL.ToString()))

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same as the first part of ConsultarCompactoQuestionarios but without the identifier, so
    ''' Respondido is always 0. DISTINCT collapses the rows repeated by the LEFT JOIN to
    ''' Questionario.
    ''' </summary>
    Public Function ConsultarCompactoQuestionariosSemVinculoFVS(ByVal tela As String, ByVal vinculo As String) As DataTable

        Try

            Dim Formulario As New Formulario

            Dim strSQL As New System.Text.StringBuilder

            With strSQL

                .Append("SELECT  DISTINCT Formulario.Num_Form, ")
                .Append("	     Formulario.Descr_Form, ")
                .Append("	     Formulario.AtInat_form, ")
                .Append("        0 Respondido ")
                .Append("FROM   Formulario ")
                .Append("       INNER JOIN FormTipoPesq ")
                .Append("            ON  Formulario.Num_Form = FormTipoPesq.NumForm_ftp ")

                .Append("       INNER JOIN FormTipoPesqReg ")
                .Append("            ON  FormTipoPesq.NumForm_ftp = FormTipoPesqReg.NumForm_ftpR ")
                .Append("            AND FormTipoPesq.CodFrm_ftp = FormTipoPesqReg.CodFrm_ftpR ")
                .Append("            AND FormTipoPesqReg.Identificador_ftpR = '" & Replace(vinculo, "'", "''") & "' ")

                .Append("       LEFT JOIN Questionario ")
                .Append("            ON  Questionario.NumForm_Quest = Formulario.Num_Form ")
                .Append("WHERE  FormTipoPesq.CodFrm_ftp = '" & Replace(tela, "'", "''") & "' ")

            End With

            Return RetornaDataTable(Formulario.LoadSqlRecordset(strSQL.ToString()))

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Métodos de QuestionariosPocket"

    ''' <summary>
    ''' Método responsável por consultar os questionários que para a criação no Talledex Pocket.
    ''' </summary>
    ''' <history>
    ''' ID Criação    Observacao
    ''' 001# 22/07/08 - Criada  e implementada a consulta de Questionários para migração para 
    '''                 celular.
    ''' </history>
    Public Function ConsultarQuestionarioPocket(ByVal oQuestPocket As QuestionarioPocket) As QuestionarioPocket

        Try

            oQuestPocket.Query.Load()
            Return oQuestPocket

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Método responsável por consultar a Pesquisas conforme os parametros informados.
    ''' </summary>
    ''' <history>
    ''' ID Criação            Observacao
    ''' 001# 18/07/08         - Criar as variaveis para receber a Chave do Questionário.
    ''' </history>
    Public Function ConsultarQuestionarioPocketPorChave(ByVal NumForm As Int16, _
                                                        ByVal Ident As String) As QuestionarioPocket

        Try
            Dim oQuestPocket As New QuestionarioPocket

            oQuestPocket.Where.NumForm_qtp.Value = NumForm
            oQuestPocket.Where.Identificador_qtp.Value = Ident


            oQuestPocket.Query.Load()

            Return oQuestPocket

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Método responsável por consultar o Questionário Pocket conforme chave informada.
    ''' </summary>
    ''' <param name="shtNumForm"></param>
    ''' <param name="strIdent"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' ID Criação          Observacao
    ''' 001# 22/03/10       - Criada  e implementada a consulta de Questionários com Data de Aplicação.
    ''' </history>
    Public Function ConsultarQuestionarioPocketDataAplicaPorChave(ByVal shtNumForm As Int16, _
                                                                  ByVal strIdent As String) As QuestionarioPocket

        Try

            Dim oQuestPocket As New QuestionarioPocket

            ' A LEFT join, so pocket rows without a desktop header still come back, with
            ' DataAplica_Quest null.
            oQuestPocket.Joins.Add("Questionario", JoinParameter.enumJoinType.Left)
            oQuestPocket.Joins("Questionario").NumForm_qtp.JoinColumn = "NumForm_Quest"
            oQuestPocket.Joins("Questionario").Identificador_qtp.JoinColumn = "Identificador_Quest"
            oQuestPocket.Joins("Questionario").AddResultColumn("DataAplica_Quest")

            oQuestPocket.Where.NumForm_qtp.Value = shtNumForm
            oQuestPocket.Where.Identificador_qtp.Value = strIdent

            oQuestPocket.Query.Load()

            Return oQuestPocket

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Método responsável por consultar os questionários de um usuario.
    ''' </summary>
    ''' <param name="sUsuario"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' ID Criação         Observacao
    ''' 001# 22/07/08      - Criada rotina para consultar os Questionários  por Usuário.
    ''' </history>
    Public Function ConsultarQuestionarioPorUsuario(ByVal sUsuario As String) As QuestionarioPocket

        Try

            Dim oQuestPocket As New QuestionarioPocket

            ' Through the OR IS NULL condition, rows with no responsible user are included for
            ' every user.
            oQuestPocket.Where.UsrResp_qtp.Value = sUsuario
            With oQuestPocket.Where.TearOff.UsrResp_qtp
                .Conjuction = WhereParameter.Conj.Or
                .Operator = WhereParameter.Operand.IsNull
            End With


            oQuestPocket.Query.AddOrderBy(QuestionarioPocket.ColumnNames.UsrResp_qtp, WhereParameter.Dir.ASC)

            oQuestPocket.Query.Load()

            Return oQuestPocket

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Método responsável por inserir o questionário no banco de Dados.
    ''' </summary>
    ''' <param name="oInfoQuestPocket"></param>
    ''' <history>
    ''' Data Criação       Observacao
    ''' 001# 18/07/08      - Gravar o questionário no banco de dados por questionário pocke.
    ''' </history>
    Public Sub InserirQuestionarioPocket(ByVal oInfoQuestPocket As QuestionarioPocketInfo)

        Try

            Using oQuestPocket As New QuestionarioPocket

                oQuestPocket.Insert(oInfoQuestPocket)

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Método responsável por alterar as informações do questionário pocket nó banco de dados.
    ''' </summary>
    ''' <param name="oQuestPocket"></param>
    ''' <history>
    ''' ID Criação          Observacao
    ''' 001# 10/09/08       - Criada rotina para alterar o cabeçalho do questionário.
    ''' </history>
    Public Function AlterarQuestionarioPocket(ByVal oQuestPocket As QuestionarioPocketInfo) As Boolean

        Try

            Dim oQuestPocketPro As New QuestionarioPocket

            oQuestPocketPro.Alter(oQuestPocket)

            AlterarQuestionarioPocket = True

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Método responsável por excluir o questionário Pocket do banco de dados.
    ''' </summary>
    ''' <param name="NumForm_qtp"></param>
    ''' <param name="Ident_qtp"></param>
    ''' <history>
    ''' Data Criação       Observacao
    ''' 001# 22/07/08      - Criada rotina para excluir o questionário pocket do banco de dados.
    '''                    - A rotina não excluirar o Questionário da Versão Pocket para o Desktop,
    '''                    pois precisávamos fazer a consulta das repostas para migração para o 
    '''                    SR, porém, em contrapartida, exclui qualquer questionário da versão Desktop.
    ''' 7507# 20/10/10     - Remoção da chamada de método de exclusão de respostas e movimentação de dados.
    ''' </history>
    Public Function ExcluirQuestionarioPocket(ByVal NumForm_qtp As Int16, _
                                              ByVal Ident_qtp As String) As Boolean

        Try


            Dim oQuestionarioP As New QuestionarioPocket

            ' Key order is identifier then form.
            oQuestionarioP.Delete(Ident_qtp, NumForm_qtp)


            ExcluirQuestionarioPocket = True

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Método responsável por inserir ou alterar o questionário Pocket conforme a chave do mesmo.
    ''' </summary>
    ''' <param name="oQuestPocket"></param>
    ''' <history>
    ''' ID Criação       Observacao
    ''' 001# 06/07/10    - Remoção validações da rotina. Movido para fora do escopo.
    ''' </history>
    Public Sub GravarQuestionarioPocket(ByVal oQuestPocket As QuestionarioPocket)

        Try

            ' A Nothing argument is ignored. Every row of the loaded set is inserted, starting
            ' from the first row whatever the current position.
            If oQuestPocket IsNot Nothing Then
                oQuestPocket.DefaultView.MoveFirst()

                While Not oQuestPocket.DefaultView.EOF 'Erro 3301: Grava apenas o primeiro da consulta de Questionário Pocket
                    InserirQuestionarioPocket(oQuestPocket.GetInfoData())
                    oQuestPocket.DefaultView.MoveNext()
                End While

            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Válida se todas as perguntas de um questionário que possuem respostas obrigatórias foram respondidas.
    ''' </summary>
    ''' <param name="numForm">Número do formulário.</param>
    ''' <param name="chaveIdent">Chave do identificador do questionário.</param>
    ''' <returns>Um objeto do tipo <see cref="ResultadoExecucao"/> com o resultado da validação.</returns>
    ''' <history>
    ''' ID Criação     Observação
    ''' 001# 11/01/11  - Criado rotina para realizar a validação de perguntas que possua obrigatoriedade.
    ''' </history>
    ''' <remarks>Sempre que questionário é salvo para a tabela QuestionarioPocket.</remarks>
    Public Function ValidarRespObrigatoriaQuestionario(ByVal numForm As Integer, _
                                                       ByVal chaveIdent As String) As ResultadoExecucao

        ' The rule is read from RespObrigat_Form. Value 0 means no requirement, 1 means at least
        ' one question must be answered, and 2 means every question must be answered. Sucesso
        ' stays True when no row comes back, which happens when the form has no rule or, under
        ' rule 2, when every question has an answer.
        Dim resultadoQuery As Recordset = New Recordset
        Dim strSQL As New System.Text.StringBuilder
        Dim resultado As New ResultadoExecucao
        Dim oFormulario As New Formulario
        Try

            resultado.Sucesso = True 'Resultado inicializado.
            With strSQL
                .AppendLine(" SELECT * ")
                .AppendLine(" FROM   ( ")
                ' This yields one row per question that has options. The LEFT JOIN keeps questions
                ' without answers, and COUNT(RQ.Num_Resp) counts only matched answer rows, so an
                ' unanswered question shows TotResp 0.
                .AppendLine("  SELECT Formulario.Num_Form, Formulario.RespObrigat_Form, COUNT(RQ.Num_Resp) AS TotResp, COUNT(ValoresResp.Num_ValResp) AS TotValResp ")
                .AppendLine("    FROM   Formulario ")
                .AppendLine("  INNER JOIN ValoresResp ")
                .AppendLine("     ON  Formulario.Num_Form = ValoresResp.NumForm_ValResp ")
                .AppendLine("  LEFT JOIN RespostasQuest AS RQ ")
                .AppendLine("     ON  RQ.NumForm_Resp = ValoresResp.NumForm_ValResp ")
                .AppendLine("     AND RQ.NumPergForm_Resp = ValoresResp.NumPerg_ValResp ")
                .AppendLine("     AND RQ.NumValResp_Resp = ValoresResp.Num_ValResp ")
                .AppendLine("     AND RQ.IdentQuest_Resp = '" & Replace(chaveIdent, "'", "''") & "' ")
                .AppendLine(" WHERE  Formulario.Num_Form = " & numForm)
                .AppendLine("  GROUP BY Num_Form, RespObrigat_Form, NumPerg_ValResp ) AS TABELA")
                ' Rule 1 keeps every question and rule 2 keeps only the unanswered ones. For
                ' example, under rule 2, questions with TotResp 2, 0 and 1 leave one row, and that
                ' row fails the check below.
                .AppendLine(" WHERE  RespObrigat_Form <> 0 ")
                .AppendLine("  AND ((RespObrigat_Form = 1) OR (RespObrigat_Form = 2 AND TotResp = 0)) ")
            End With
            resultadoQuery = oFormulario.LoadSqlRecordset(strSQL.ToString)

            If Not resultadoQuery.EOF Then

                If resultadoQuery.Fields("RespObrigat_Form").Value = 1 Then 'Pelo menos uma resposta.
                    ' The TotResp test is meant to read the question with the most answers. When
                    ' even that count is 0, no question of the form was answered.
                    resultadoQuery.Sort = "TotResp DESC" 'Ordena para pegar resultado inicial que contem ao menos uma resposta.
                    If resultadoQuery.Fields("TotResp").Value = 0 Then 'Se nenhuma resposta foi validada, considerando respostas, valida itens do tipo checkbox, textbox e combobox.
                        resultado.Mensagem = "É obrigatório responder ao menos uma das perguntas do questionário."
                        resultado.Sucesso = False
                    End If

                Else 'Questão inteira.

                    ' This branch is reached only for rule 2, where any remaining row is an
                    ' unanswered question.
                    resultado.Mensagem = "É obrigatório responder todas perguntas do questionário."
                    resultado.Sucesso = False

                End If

            End If

            Return resultado

        Catch ex As Exception
            Throw 'devolver erro sem enviar para o log
        End Try

    End Function
#End Region

#Region "Métodos de Formulario"

    ''' <summary>
    ''' Método resposnável para consulta todos os formulários gravados no banco de dados
    ''' para aplicação de questionários.
    ''' </summary>
    ''' <history>
    ''' Data Criação        Observacao
    ''' 11/09/07            - Constuir a consulta para trazer todos formulários para 
    '''                       tela de pesquisa do modulo de questionário.
    ''' </history>
    ''' <remarks></remarks>
    Public Function ConsultarTodosFormularios() As Formulario

        Try

            Dim oFormulario As New Formulario

            oFormulario.Query.AddOrderBy(Formulario.ColumnNames.Num_Form, WhereParameter.Dir.ASC)
            oFormulario.Query.Load()


            Return oFormulario

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Método resposnável para consultar os Formulários aplicados para Questionárias.
    ''' </summary>
    ''' <history>
    ''' Data Criação       Observacao
    ''' 11/09/07           - Criar método para consulta de formulário.
    ''' </history>
    ''' <remarks></remarks>
    Public Function ConsultarFormulario(ByVal oFormulario As Formulario) As Formulario

        Try

            oFormulario.Query.Load()

            ConsultarFormulario = oFormulario

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Método reaponsável para consultar o Formulário apartir do Código do Formulário.
    ''' </summary>
    ''' <history>
    ''' Data Criação        Observacao
    ''' 01/09/07            - Criar nova consulta seguindo o padrão do Talledex do 
    '''                       BusinessEntity.
    ''' </history>
    ''' <remarks></remarks>
    Public Function ConsultarFormularioPorChave(ByVal Num_Form As Int16) As Formulario

        Try

            Dim oFormulario As New Formulario

            oFormulario.LoadByPrimaryKey(Num_Form)


            Return oFormulario

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Método reaponsável por retornar o objeto de Formulários para pesquisa de questionario
    ''' </summary>
    ''' <param name="codigoForm"></param>
    ''' <param name="identQuest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' Data Criação      Observacao
    ''' 25/01/08          Criar método para criar paramentos para busca de formulário.
    ''' </history>
    Public Function ConsultarFormularioPesquisa(ByVal codigoForm As String, ByVal identQuest As String) As Formulario

        Dim oFormulario As New Formulario

        Try

            ConsultarFormularioPesquisa = Nothing

            oFormulario = MontarObjetoFormularioPesquisa(codigoForm, identQuest)
            oFormulario.Query.Load()

            ConsultarFormularioPesquisa = oFormulario

        Catch ex As Exception
            Throw

        Finally

            If oFormulario IsNot Nothing Then
                oFormulario = Nothing
            End If

        End Try

    End Function

    ''' <summary>
    ''' Returns the SQL text, not data. It has the same shape as ConsultarCompactoQuestionarios.
    ''' </summary>
    Public Function ConsultarFormularioPesquisaVinculado(ByVal nomeTela As String, ByVal identificadorQuestionario As String, _
                                                         ByVal vinculoRegistro As String) As String

        Dim strSQL As New System.Text.StringBuilder

        Try

            With strSQL

                .AppendLine(" SELECT DISTINCT Num_Form, Descr_Form, AtInat_Form, 0 AS StatusForm,")
                .AppendLine("   CASE WHEN NumForm_Quest IS NULL THEN 0 ELSE 1 END AS Respondido")
                .AppendLine(" FROM Formulario")
                .AppendLine("   INNER JOIN FormTipoPesq ON  Formulario.Num_Form = FormTipoPesq.NumForm_ftp")
                .AppendLine("   INNER JOIN FormTipoPesqReg ON  FormTipoPesq.NumForm_ftp = FormTipoPesqReg.NumForm_ftpR")
                .AppendLine("       AND FormTipoPesq.CodFrm_ftp = FormTipoPesqReg.CodFrm_ftpR")
                .AppendLine("       AND FormTipoPesqReg.Identificador_ftpR = '" & Replace(vinculoRegistro, "'", "''") & "'")
                .AppendLine("   LEFT JOIN Questionario ON  Questionario.NumForm_Quest = Formulario.Num_Form")
                .AppendLine("       AND Questionario.Identificador_Quest = '" & Replace(identificadorQuestionario, "'", "''") & "'")
                .AppendLine(" WHERE FormTipoPesq.CodFrm_ftp = '" & Replace(nomeTela, "'", "''") & "'")
                .AppendLine(" UNION ")
                .AppendLine(" SELECT Formulario.Num_Form, Formulario.Descr_Form, Formulario.AtInat_Form, 1 AS StatusForm,'1' AS Respondido")
                .AppendLine(" FROM   Formulario")
                .AppendLine(" INNER JOIN Questionario ON  Formulario.Num_Form = Questionario.NumForm_Quest")
                .AppendLine("  LEFT JOIN ( SELECT NumForm_ftp FROM   FormTipoPesq WHERE CodFrm_ftp = '" & Replace(nomeTela, "'", "''") & "' ) AS FormTipoPesq ")
                .AppendLine("   ON  Formulario.Num_Form = FormTipoPesq.NumForm_ftp")
                .AppendLine(" WHERE Questionario.Identificador_Quest = '" & Replace(identificadorQuestionario, "'", "''") & "'")
                .AppendLine("   AND FormTipoPesq.NumForm_ftp IS NULL")

            End With

            Return strSQL.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same as ConsultarFormularioPesquisaVinculado but without the FormTipoPesqReg join, so forms
    ''' are not filtered by a register link.
    ''' </summary>
    Public Function ConsultarFormPesquisaVincFornecedor(ByVal nomeTela As String, ByVal identificadorQuestionario As String) As String

        Dim strSQL As New System.Text.StringBuilder

        Try

            With strSQL

                .AppendLine(" SELECT DISTINCT Num_Form, Descr_Form, AtInat_Form, 0 AS StatusForm,")
                .AppendLine("   CASE WHEN NumForm_Quest IS NULL THEN 0 ELSE 1 END AS Respondido")
                .AppendLine(" FROM Formulario")
                .AppendLine("   INNER JOIN FormTipoPesq ON  Formulario.Num_Form = FormTipoPesq.NumForm_ftp")
                .AppendLine("   LEFT JOIN Questionario ON  Questionario.NumForm_Quest = Formulario.Num_Form")
                .AppendLine("       AND Questionario.Identificador_Quest = '" & Replace(identificadorQuestionario, "'", "''") & "'")
                .AppendLine(" WHERE FormTipoPesq.CodFrm_ftp = '" & Replace(nomeTela, "'", "''") & "'")
                .AppendLine(" UNION ")
                .AppendLine(" SELECT Formulario.Num_Form, Formulario.Descr_Form, Formulario.AtInat_Form, 1 AS StatusForm,'1' AS Respondido")
                .AppendLine(" FROM   Formulario")
                .AppendLine(" INNER JOIN Questionario ON  Formulario.Num_Form = Questionario.NumForm_Quest")
                .AppendLine("  LEFT JOIN ( SELECT NumForm_ftp FROM   FormTipoPesq WHERE CodFrm_ftp = '" & Replace(nomeTela, "'", "''") & "' ) AS FormTipoPesq ")
                .AppendLine("   ON  Formulario.Num_Form = FormTipoPesq.NumForm_ftp")
                .AppendLine(" WHERE Questionario.Identificador_Quest = '" & Replace(identificadorQuestionario, "'", "''") & "'")
                .AppendLine("   AND FormTipoPesq.NumForm_ftp IS NULL")

            End With

            Return strSQL.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Função que obtém a string de sql para ser utilizada na filtro das grids em vinculações.
    ''' </summary>
    ''' <param name="codigoForm"></param>
    ''' <param name="identQuest"></param>
    ''' <returns>Retorna uma string com a instruçao de Sql.</returns>
    '''<history>
    '''   ID   Data   Observação
    ''' 7508 18/11/10 Criação da rotina.
    ''' </history>
    ''' <remarks></remarks>
    Function ObterStringSqlConsultaFormularioPesquisa(ByVal codigoForm As String, ByVal identQuest As String) As String

        Dim oFormulario As New Formulario

        Try

            ObterStringSqlConsultaFormularioPesquisa = String.Empty
            oFormulario = MontarObjetoFormularioPesquisa(codigoForm, identQuest)
            ObterStringSqlConsultaFormularioPesquisa = oFormulario.Query.GenerateSQL()

            ' Applies only when the generated text uses "?" placeholders. Anything before SELECT
            ' is cut, and the two named parameters are written in as quoted literals with their
            ' quotes doubled, so "AB'C" becomes 'AB''C'. Any other parameter name would stay in
            ' the text as it is.
            If ObterStringSqlConsultaFormularioPesquisa.Contains("?") Then
                Dim posicaoSelect As Integer = ObterStringSqlConsultaFormularioPesquisa.IndexOf("SELECT")
                ObterStringSqlConsultaFormularioPesquisa = ObterStringSqlConsultaFormularioPesquisa.Substring(posicaoSelect)
                ObterStringSqlConsultaFormularioPesquisa = ObterStringSqlConsultaFormularioPesquisa.Replace("@Identificador_Quest", "'" & Replace(identQuest, "'", "''") & "'")
                ObterStringSqlConsultaFormularioPesquisa = ObterStringSqlConsultaFormularioPesquisa.Replace("@CodFrm_ftp1", "'" & Replace(codigoForm, "'", "''") & "'")
            End If

        Catch ex As Exception
            Throw

        Finally

            If oFormulario IsNot Nothing Then
                oFormulario = Nothing
            End If

        End Try

    End Function

    ''' <summary>
    ''' Função que monta a objeto Formulário para as pesquisas.
    ''' </summary>
    ''' <history>
    ''' ID Criação         Observacao
    ''' 002271       05/01/10   - Alteração para retirar o filtro de query, apoiando pra tratar na tela.
    ''' </history>
    ''' <remarks></remarks>
    Public Function MontarObjetoFormularioPesquisa(ByVal codigoForm As String, ByVal identQuest As String) As Formulario

        Dim oFormulario As New Formulario

        Try

            MontarObjetoFormularioPesquisa = Nothing

            With oFormulario
                .Query.AddResultColumn(Formulario.ColumnNames.Num_Form)
                .Query.AddResultColumn(Formulario.ColumnNames.Descr_Form)
                .Query.AddResultColumn(Formulario.ColumnNames.AtInat_Form)
                .Query.AddResultExpression("0 AS StatusForm")
                .Query.AddResultExpression("CASE WHEN NumForm_Quest IS NULL THEN 0 ELSE 1 END", "Respondido") '002#


                .Joins.Add("FormTipoPesq", JoinParameter.enumJoinType.Inner)
                .Joins("FormTipoPesq").Num_Form.JoinColumn = "NumForm_ftp"

                .Joins.Add("Questionario", JoinParameter.enumJoinType.Left)
                .Joins("Questionario").Num_Form.JoinColumn = "NumForm_Quest"

                ' The identifier filter sits in the LEFT JOIN condition rather than the WHERE, so
                ' forms without a questionnaire for this identifier still come back, with
                ' Respondido 0.
                Dim jc As New JoinCondition(Questionario.ColumnNames.Identificador_Quest, Questionario.Parameters.Identificador_Quest, Nothing, _
                                            WhereParameter.Operand.Equal, True, identQuest, Nothing)

                .Query.Joins("Questionario").AddJoinCondition(jc)

                ' This object is used only to build the CodFrm_ftp where parameter, which limits
                ' the result to forms linked to the screen.
                Using oFormTipoPesq As New FormTipoPesq

                    oFormTipoPesq.Where.CodFrm_ftp.Value = codigoForm

                    .Query.AddWhereParemeter(oFormTipoPesq.Where.CodFrm_ftp)


                End Using

                .Query.AddOrderBy(Formulario.ColumnNames.Num_Form, WhereParameter.Dir.ASC)
            End With

            MontarObjetoFormularioPesquisa = oFormulario

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Método resposável por exluir o formuário e todas suas pergunta/reposta.
    ''' </summary>
    ''' <param name="Num_Form"></param>
    ''' <history>
    ''' Data Criação       Observacao
    ''' 26/09/07           - Implementar a exclusão dos formulários aplicado para departamento
    '''                      pessoal.
    ''' </history>
    Public Function ExcluirFormulario(ByVal Num_Form As Int16) As Boolean

        Try

            Dim oFormulario As New Formulario

            oFormulario.Delete(Num_Form)

            ExcluirFormulario = True

        Catch ex As Exception
            Throw ex

        End Try

    End Function

#End Region

#Region "Métodos de PergFormulario"

    ''' <summary>
    ''' Método responsável por consultar todas Perguntas do Formulario.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' Data Criação      Observacao
    ''' 19/09/07          - Criada consulta de Todas Perguntas de Todos Formulários.
    ''' </history>
    Public Function ConsultarTodasPerguntasFormularios() As PergFormulario

        Try

            Dim oPergFormulario As New PergFormulario

            oPergFormulario.Query.AddResultColumn(PergFormulario.ColumnNames.Num_PergForm)
            oPergFormulario.Query.AddResultColumn(PergFormulario.ColumnNames.Descr_PergForm)
            oPergFormulario.Query.Distinct = True

            oPergFormulario.Query.AddOrderBy(PergFormulario.ColumnNames.Num_PergForm, WhereParameter.Dir.ASC)
            oPergFormulario.Query.Load()

            Return oPergFormulario

        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Mértodo responsável por consultar perguntas do formulário.
    ''' </summary>
    ''' <history>
    ''' Data Criação    Observacao
    ''' 11/09/07        - Criada consulta para buscar as perguntas do formulário.
    ''' </history>
    ''' <remarks></remarks>
    Public Function ConsultarPerguntasPorFormulario(ByVal Num_Form As Int16) As PergFormulario

        Try

            Dim oPergFormulario As New PergFormulario

            oPergFormulario.Where.NumForm_PergForm.Value = Num_Form
            oPergFormulario.Query.AddOrderBy(PergFormulario.ColumnNames.Ordem_PergForm, WhereParameter.Dir.ASC)
            oPergFormulario.Query.Load()

            Return oPergFormulario

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Métpdo responsável por consultar perguntas do formulário conforme parametro informado.
    ''' </summary>
    ''' <param name="numForm"></param>
    ''' <history>
    ''' Data Criação    Observação
    ''' 11/09/07        - Consulta as perguntas do formulário.
    ''' </history>
    ''' <remarks></remarks>
    Public Function ConsultarPerguntasDoFormulario(ByVal numForm As Int16) As PergFormulario

        Dim oPergFormulario As New PergFormulario

        Try

            ConsultarPerguntasDoFormulario = Nothing

            With oPergFormulario
                .Query.AddResultColumn(PergFormulario.ColumnNames.Num_PergForm)
                .Query.AddResultColumn(PergFormulario.ColumnNames.Descr_PergForm)
                .Query.AddResultColumn(PergFormulario.ColumnNames.TipoResp_PergForm)
                .Query.AddResultColumn(PergFormulario.ColumnNames.TipoObjeto_PergForm)
                .Query.AddResultColumn(PergFormulario.ColumnNames.NumColunas_PergForm)
                .Query.AddResultColumn(PergFormulario.ColumnNames.Ordem_PergForm)
                ' The count gives the number of options per question. The INNER JOIN drops
                ' questions that have no option, so PreencherPerguntasRespostas never receives
                ' them.
                .Query.AddResultExpression("COUNT(NumPerg_ValResp)", "QtdeRespostas")

                .Joins.Add("ValoresResp", JoinParameter.enumJoinType.Inner)
                .Joins("ValoresResp").Num_PergForm.JoinColumn = "NumPerg_ValResp"
                .Joins("ValoresResp").NumForm_PergForm.JoinColumn = "NumForm_ValResp"

                .Where.NumForm_PergForm.Value = numForm

                .Query.AddGroupBy(PergFormulario.ColumnNames.Num_PergForm)
                .Query.AddGroupBy(ValoresResp.ColumnNames.NumPerg_ValResp)
                .Query.AddGroupBy(PergFormulario.ColumnNames.Descr_PergForm)
                .Query.AddGroupBy(PergFormulario.ColumnNames.TipoResp_PergForm)
                .Query.AddGroupBy(PergFormulario.ColumnNames.TipoObjeto_PergForm)
                .Query.AddGroupBy(PergFormulario.ColumnNames.NumColunas_PergForm)
                .Query.AddGroupBy(PergFormulario.ColumnNames.Ordem_PergForm)

                .Query.AddOrderBy(PergFormulario.ColumnNames.Ordem_PergForm, WhereParameter.Dir.ASC)
                .Query.Load()

            End With

            Return oPergFormulario


        Catch ex As Exception
            Throw

        Finally
            If oPergFormulario IsNot Nothing Then
                oPergFormulario = Nothing
            End If
        End Try

    End Function

    Public Function ConsultarPerguntasPorChave(ByVal NumPerg As Int16, _
                                               ByVal NumForm As Int16) As PergFormulario

        Try

            Dim oPergFormulario As New PergFormulario


            ' Key order is form then question, the reverse of this method's parameters.
            oPergFormulario.LoadByPrimaryKey(NumForm, NumPerg)

            Return oPergFormulario

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Excluir perguntas do formulário.
    ''' </summary>
    ''' <param name="Num_Perg"></param>
    ''' <param name="Num_Form"></param>
    ''' <history>
    ''' Data Criação     Observacao
    ''' 11/09/07         - Implementar rota para deletar perguntas do formulário, pois não
    '''                    é possível deletar em cascada no uau.
    ''' </history>
    Public Function ExcluirPerguntas(ByVal Num_Perg As Int16, _
                                     ByVal Num_Form As Int16) As Boolean

        Try

            Dim oPergFormulario As New PergFormulario

            ' Key order is form then question, the reverse of this method's parameters.
            oPergFormulario.Delete(Num_Form, Num_Perg)

            ExcluirPerguntas = True

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#Region "Métodos de ValoresResp"

    ''' <summary>
    ''' Método resposnável por consultar as respostas das perguntas aplicadas ao formulário.
    ''' </summary>
    ''' <history>
    ''' Data Criação         Observacao
    ''' 11/09/07             - Consulta de todos valores das repostas do formulário ou
    '''                        Pergunta. O param Num_Perg.
    ''' </history>
    ''' <remarks></remarks>
    Public Function ConsultarValoresDasRespostasPorFormulario(ByVal Num_Form As Int16) As ValoresResp

        Try

            Dim oValoresResp As New ValoresResp

            oValoresResp.Where.NumForm_ValResp.Value = Num_Form
            oValoresResp.Query.AddOrderBy(ValoresResp.ColumnNames.NumPerg_ValResp, WhereParameter.Dir.ASC)
            oValoresResp.Query.Load()

            Return oValoresResp

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function ConsultarValoresDasRespostasPorPergunta(ByVal Num_Form As Int16, _
                                                            ByVal Num_Perg As Int16) As ValoresResp

        Try

            Dim oValoresResp As New ValoresResp


            oValoresResp.Where.NumForm_ValResp.Value = Num_Form
            oValoresResp.Where.NumPerg_ValResp.Value = Num_Perg
            oValoresResp.Query.AddOrderBy(ValoresResp.ColumnNames.Ordem_ValResp, WhereParameter.Dir.ASC)
            oValoresResp.Query.Load()

            Return oValoresResp

        Catch ex As Exception
            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' Consultar pela chave de Resp de perguntas do formulário.
    ''' </summary>
    ''' <param name="NumVal"></param>
    ''' <param name="NumForm"></param>
    ''' <param name="NumPerg"></param>
    ''' <history>
    ''' Data Criação        Observacao
    ''' 11/09/07            - Consulta de valores das repostas do formulário ou
    '''                       pergunta.
    ''' </history>
    ''' <remarks></remarks>
    Public Function ConsultarValoresDasRespostasPorChave(ByVal NumVal As Integer, _
                                                         ByVal NumForm As Int16, _
                                                         ByVal NumPerg As Int16) As ValoresResp

        Try
            Dim oValoresResp As New ValoresResp


            ' Key order is form, question, then value.
            oValoresResp.LoadByPrimaryKey(NumForm, NumPerg, NumVal)


            Return oValoresResp

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Exlcuir resposta das perguntas do formulário.
    ''' </summary>
    ''' <param name="NumVal"></param>
    ''' <param name="NumForm"></param>
    ''' <param name="NumPerg"></param>
    ''' <history>
    ''' Data Criação        Observacao
    ''' 11/09/07            - Excluir valor das respostas do formulário ou pergunta.
    ''' </history>
    ''' <remarks></remarks>
    Public Function ExcluirValoresDasRespostas(ByVal NumVal As Integer, _
                                               ByVal NumForm As Int16, _
                                               ByVal NumPerg As Int16) As Boolean

        Try

            Dim oValoresResp As New ValoresResp

            ' Key order is form, question, then value.
            oValoresResp.Delete(NumForm, NumPerg, NumVal)

            Return True

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Método responsável por consultar todos Valores das Respostas.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' Data Criação       Observacao
    ''' 19/09/07           - Consulta todos valores da respostas.
    ''' </history>
    Public Function ConsultarTodosValoresDasRespostas() As ValoresResp

        Try
            Using oValoresResp As New ValoresResp

                With oValoresResp

                    .Query.AddResultColumn(ValoresResp.ColumnNames.Num_ValResp)
                    .Query.AddResultColumn(ValoresResp.ColumnNames.Resp_ValResp)
                    .Query.AddResultColumn(ValoresResp.ColumnNames.NumPerg_ValResp)
                    .Query.AddResultColumn(Perguntas.ColumnNames.Descr_Perg)
                    .Query.Distinct = True

                    .Joins.Add("Perguntas", JoinParameter.enumJoinType.Inner)
                    .Joins("Perguntas").NumPerg_ValResp.JoinColumn = "Num_Perg"

                    .Query.AddOrderBy(ValoresResp.ColumnNames.Num_ValResp, WhereParameter.Dir.ASC)
                    .Query.Load()

                End With
                Return oValoresResp
            End Using

        Catch ex As Exception
            Throw

        End Try

    End Function

#End Region

#Region "Métodos de RespostasQuest"

    ''' <summary>
    ''' Método resposnável por consultar a tabela de resposta
    ''' </summary>
    ''' <param name="oRespostas"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' Data Criação    Observacao
    ''' 11/09/07        - Consultar respotas do formulário.
    ''' </history>
    Public Function ConsultarRespostas(ByVal oRespostas As RespostasQuest) As RespostasQuest

        Try

            oRespostas.Query.Load()
            Return oRespostas

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Método resposnável por consulatr a tabela de Respostas conforme o parametro passado.
    ''' </summary>
    ''' <param name="NumForm"></param>
    ''' <param name="IdentQuest"></param>
    ''' <remarks></remarks>
    ''' <history>
    ''' Data Criação       Observacao
    ''' 11/09/07           - Consultar respostas conforme o questionário.
    ''' 01/02/08           - Corrigir a variaveç que está a consulta pois estava apresentando erro
    '''                      no banco de dados Oracle.
    ''' </history>
    Public Function ConsultarRespostasPorQuestionario(ByVal NumForm As Int16, _
                                                      ByVal IdentQuest As String) As RespostasQuest

        Try

            Dim oRespostas As New RespostasQuest

            oRespostas.Where.NumForm_Resp.Value = NumForm
            oRespostas.Where.IdentQuest_Resp.Value = IdentQuest

            oRespostas.Query.Load()


            Return oRespostas

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Método resposnável por consultar as respostas por chave conforme as informações
    ''' do parametro passado.
    ''' </summary>
    ''' <param name="NumPerg"></param>
    ''' <param name="NumForm"></param>
    ''' <param name="IdentQuest"></param>
    ''' <param name="NumVal"></param>
    ''' <param name="NumResp"></param>
    ''' <history>
    ''' Data Criação       Observacao
    ''' 11/09/07           - Consultar as respostas conforme a chave passada como parametro.
    ''' </history>
    ''' <remarks></remarks>
    Public Function ConsultarRespostasPorChave(ByVal NumPerg As Int16, _
                                               ByVal NumForm As Int16, _
                                               ByVal IdentQuest As String, _
                                               ByVal NumVal As Integer, _
                                               ByVal NumResp As Integer) As RespostasQuest

        Try

            Dim oRespostas As New RespostasQuest

            ' Key order is identifier, form, question, value, then answer number.
            oRespostas.LoadByPrimaryKey(IdentQuest, NumForm, NumPerg, NumVal, NumResp)

            Return oRespostas

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Busca valor máximo número de resposta da pergunta.
    ''' </summary>
    ''' <param name="shNumForm"></param>
    ''' <param name="shNumPerg"></param>
    ''' <param name="strIdentQuest">Valor não contendo "_Empresa"(identQuest)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' Data Criação     Observacao
    ''' 12/05/08         - Criar rotina paraconsultar o maior número de resposta a pergunta.
    ''' </history>
    Public Function MaiorNumRespostaDaPergQuest(ByVal shNumForm As Int16, _
                                                ByVal shNumPerg As Int16, _
                                                ByVal strIdentQuest As String) As Integer

        ' Returns 0 when the question has no answers for this identifier, because MAX over no rows
        ' gives NULL. strIdentQuest is compared exactly against IdentQuest_Resp.
        Try

            MaiorNumRespostaDaPergQuest = 0

            Dim oRespostas As New RespostasQuest

            oRespostas.Query.AddResultColumn("MAX(" + RespostasQuest.ColumnNames.Num_Resp + ")", "MaxNumResp")
            oRespostas.Where.NumForm_Resp.Value = shNumForm
            oRespostas.Where.NumPergForm_Resp.Value = shNumPerg
            oRespostas.Where.IdentQuest_Resp.Value = strIdentQuest

            oRespostas.Query.Load()

            If oRespostas.RowCount > 0 Then
                If Not oRespostas.DefaultView.Fields("MaxNumResp").Value.Equals(DBNull.Value) Then
                    MaiorNumRespostaDaPergQuest = Integer.Parse(oRespostas.DefaultView.Fields("MaxNumResp").Value)
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Próximo número de resostas para ser inserido no Banco.
    ''' </summary>
    ''' <param name="shNumForm">Número do Formulário.</param>
    ''' <param name="shNumPerg">Número da pergunta.</param>
    ''' <param name="strIdentQuest">Identificado do Questionário.</param>
    ''' <returns>Retorna o próximo número de sequência.</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' Data Criação       Observacao
    ''' 12/05/08           - Criar método para trazer o próximo número de resposta par gravar no  
    '''                      banco de dados.
    ''' </history>
    Public Function ProximoNumResposta(ByVal shNumForm As Int16, _
                                       ByVal shNumPerg As Int16, _
                                       ByVal strIdentQuest As String) As Integer

        Try

            ' For example, stored answers 1 and 2 give 3, and no stored answers give 1.
            Return MaiorNumRespostaDaPergQuest(shNumForm, shNumPerg, strIdentQuest) + 1

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Recupera os valores da pergunta.
    ''' </summary>
    ''' <param name="shNumForm">Número do formulário que será pesquisado.</param>
    ''' <param name="shNumPerg">Número da pergunta que será pesquisado.</param>
    ''' <param name="strIdentQuest">Identificador do Quesionário.</param>
    ''' <param name="todasRespostas">Quando registro, todas respostas é desconsiderado sua última resposta.</param>
    ''' <returns>Retorna um objeto Dataset com os valores.</returns>
    ''' <history>
    ''' Data Criação     Observacao
    ''' 18/08/09         - Criada rotina para recuperar somente os valores das respostas.
    ''' 7507# 20/10/10   - Alterado o consult de ultima resposta para considerar a resposta com o peso.
    ''' 7507# 03/11/10   - Retorno de campo UsrCad_Resp e DataCad_Resp no select para carregar combo de Valores de Resp.
    ''' 7507# 10/11/2010 - Return CodResp para a coluna Num_Resp do DataSet.
    ''' </history>
    Public Function ConsultarUltimasRespostasDaPergQuest(ByVal shNumForm As Int16,
                                                         ByVal shNumPerg As Int16,
                                                         ByVal strIdentQuest As String,
                                                         ByVal todasRespostas As Boolean) As ValoresResp

        ' Every option of the question is joined to the answer rows of the identifier. With
        ' todasRespostas False, only the answer number from MaiorNumRespostaDaPergQuest is joined,
        ' so the result is the latest answer. With True, all answers come back, newest first. When
        ' nothing was answered, the maximum is 0, no answer row joins, and every option returns
        ' with ValorResp 0.
        Try


            Dim intNumResp As Integer = MaiorNumRespostaDaPergQuest(shNumForm, shNumPerg, strIdentQuest)
            ' The subquery keeps only this identifier and, when requested, only the latest answer
            ' number. Form and question are matched by the join columns below.
            Dim strSQL As String = "Select * From RespostasQuest Where IdentQuest_Resp = '" + Replace(strIdentQuest, "'", "''") + "'"

            If Not todasRespostas Then
                strSQL += " and Num_Resp = " + intNumResp.ToString()
            End If


            Dim oValoresResp As New ValoresResp
            ' A value of 1 marks an option chosen in the joined answer. PreencherRespostas reads
            ' it as the answered flag.
            oValoresResp.Query.AddResultExpression("CASE WHEN (NumValResp_Resp is not null) then 1 else 0 end", "ValorResp")
            ' Unanswered options get the latest answer number, so every row carries a Num_Resp and
            ' all options of the question share one. Peso_Resp falls back to 0 in the same way.
            oValoresResp.Query.AddResultExpression("CASE WHEN (Num_Resp is not null) then Num_Resp else " + intNumResp.ToString() + " end", "Num_Resp")
            oValoresResp.Query.AddResultExpression("COALESCE (RespostasQuest.Peso_Resp, 0)", "Peso_Resp")

            oValoresResp.Joins.Add(strSQL, "RespostasQuest", JoinParameter.enumJoinType.Left, True)
            oValoresResp.Joins("RespostasQuest").Num_ValResp.JoinColumn = "NumValResp_Resp"
            oValoresResp.Joins("RespostasQuest").NumForm_ValResp.JoinColumn = "NumForm_Resp"
            oValoresResp.Joins("RespostasQuest").NumPerg_ValResp.JoinColumn = "NumPergForm_Resp"
            oValoresResp.Joins("RespostasQuest").AddResultColumn("Observ_Resp")
            oValoresResp.Joins("RespostasQuest").AddResultColumn("UsrCad_Resp")
            oValoresResp.Joins("RespostasQuest").AddResultColumn("DataCad_Resp")

            oValoresResp.Where.NumForm_ValResp.Value = shNumForm
            ' Question 0 lists the options of every question in the form.
            If Not shNumPerg = 0 Then
                oValoresResp.Where.NumPerg_ValResp.Value = shNumPerg
            End If


            ' For the latest answer, rows follow the option order. For all answers, they are
            ' grouped by question with the newest date and highest answer number first.
            If Not todasRespostas Then
                oValoresResp.Query.AddOrderBy(ValoresResp.ColumnNames.Ordem_ValResp, WhereParameter.Dir.ASC)
                oValoresResp.Query.AddOrderBy(RespostasQuest.ColumnNames.Num_Resp, WhereParameter.Dir.ASC)
            Else
                oValoresResp.Query.AddOrderBy(RespostasQuest.ColumnNames.NumPergForm_Resp, WhereParameter.Dir.ASC)
                oValoresResp.Query.AddOrderBy(RespostasQuest.ColumnNames.DataCad_Resp, WhereParameter.Dir.DESC)
                oValoresResp.Query.AddOrderBy(RespostasQuest.ColumnNames.Num_Resp, WhereParameter.Dir.DESC)
            End If

            oValoresResp.Query.Load()

            Return oValoresResp

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Método resposnável por inserir as informções das respostas no banco de dados.
    ''' </summary>
    ''' <param name="RespInfo"></param>
    ''' <returns></returns>
    ''' <history>
    ''' Data Criação  Observacao
    ''' 15/05/08      - Criar método para gravar as respotas do questionário no banco
    '''                 de dados.
    ''' </history>
    ''' <remarks></remarks>
    Public Function InserirRespostas(ByVal RespInfo As RespostasQuestInfo) As Boolean

        Dim oRespostasQ As New RespostasQuest

        Try

            oRespostasQ.Insert(RespInfo)

            Return True

        Catch ex As Exception
            Throw ex

        Finally
            If oRespostasQ IsNot Nothing Then
                oRespostasQ = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Método resposnável por alterar as informações da resposta no Banco de Dados.
    ''' </summary>
    ''' <param name="RespInfo"></param>
    ''' <history>
    ''' Data Criação     Observacao
    ''' 15/05/08         - Criação de método para alterar as respostas do questionário.
    ''' </history>
    ''' <remarks></remarks>
    Public Sub AlterarRespostas(ByVal RespInfo As RespostasQuestInfo)

        Dim oRespostasQ As New RespostasQuest

        Try

            oRespostasQ.Alter(RespInfo)

        Catch ex As Exception
            Throw ex

        Finally
            If oRespostasQ IsNot Nothing Then
                oRespostasQ = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Método resposnável para excluri as respostas do questionário.
    ''' </summary>
    ''' <param name="NumPerg"></param>
    ''' <param name="NumForm"></param>
    ''' <param name="IdentQuest"></param>
    ''' <param name="NumVal"></param>
    ''' <param name="NumResp"></param>
    ''' <history>
    ''' Data Criação       Observacao
    ''' 15/05/08           - Criar método para deletar as respostas do questionário conforme parametro.
    ''' </history>
    ''' <remarks></remarks>
    Public Function ExcluirRespostas(ByVal NumPerg As Int16, _
                                     ByVal NumForm As Int16, _
                                     ByVal IdentQuest As String, _
                                     ByVal NumVal As Integer, _
                                     ByVal NumResp As Integer) As Boolean

        Dim oRespostasQ As New RespostasQuest
        Try

            ' Key order is identifier, form, question, value, then answer number.
            oRespostasQ.Delete(IdentQuest, NumForm, NumPerg, NumVal, NumResp)
            ExcluirRespostas = True

        Catch ex As Exception
            Throw ex

        Finally
            If oRespostasQ IsNot Nothing Then
                oRespostasQ = Nothing
            End If
        End Try

    End Function

    Public Sub ExcluirRespostasPorQuestionario(ByVal numForm As Int16, _
                                               ByVal identQuest As String)

        Dim oRespostasQ As New RespostasQuest
        Try

            oRespostasQ = MontarObjetoExclusaoDeRespostas(numForm, identQuest)
            ' The delete is limited to this form and identifier by the filter built in
            ' MontarObjetoExclusaoDeRespostas.
            oRespostasQ.Query.DeleteFromQuery()

        Catch ex As Exception
            Throw

        Finally
            If oRespostasQ IsNot Nothing Then
                oRespostasQ = Nothing
            End If
        End Try

    End Sub

    Public Function ExcluirRespostasPorIdentificador(ByVal identQuest As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao

        Try

            ' Sucesso turns True only after the delete. A failure propagates as an exception, so
            ' callers never receive False.
            resultado.Sucesso = False
            Using oRespostas As New RespostasQuest
                ' Removes the answers of every form for this identifier.
                oRespostas.Where.IdentQuest_Resp.Value = identQuest
                oRespostas.Query.DeleteFromQuery()
            End Using
            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Sub ExcluirVariosValoresDeRespostasDoQuestionario(ByVal numForm As Int16, _
                                                             ByVal identQuest As String, _
                                                             ByVal whereValoresRespostasAExcluir As String)

        Dim oRespostasQ As New RespostasQuest
        Dim strSQL As New System.Text.StringBuilder
        Dim parameters As New System.Collections.Specialized.ListDictionary

        Try

            parameters.Add(RespostasQuest.Parameters.NumForm_Resp, numForm)
            parameters.Add(RespostasQuest.Parameters.IdentQuest_Resp, identQuest)

            ' Form and identifier are bound as parameters. The extra condition is inserted
            ' verbatim inside parentheses so that an OR within it stays under the form and
            ' identifier filter. It must be non-empty SQL, or the statement fails.
            strSQL.Append("DELETE FROM " & oRespostasQ.QuerySource & " WHERE ")
            strSQL.Append(RespostasQuest.ColumnNames.NumForm_Resp & " = " & RespostasQuest.Parameters.NumForm_Resp.Name & " AND ")
            strSQL.Append(RespostasQuest.ColumnNames.IdentQuest_Resp & " = " & RespostasQuest.Parameters.IdentQuest_Resp.Name & " AND ")
            strSQL.Append(" ( " & whereValoresRespostasAExcluir & " ) ")
            oRespostasQ.ExecuteSql(strSQL.ToString(), parameters, CommandType.Text)

        Catch ex As Exception
            Throw

        Finally
            If oRespostasQ IsNot Nothing Then
                oRespostasQ = Nothing
            End If
            If strSQL IsNot Nothing Then
                strSQL = Nothing
            End If
            If parameters IsNot Nothing Then
                parameters = Nothing
            End If
        End Try

    End Sub

    Private Function MontarObjetoExclusaoDeRespostas(ByVal numForm As Int16, _
                                                     ByVal identQuest As String) As RespostasQuest

        Dim oRespostasQ As New RespostasQuest

        Try

            MontarObjetoExclusaoDeRespostas = Nothing

            With oRespostasQ
                .Where.NumForm_Resp.Value = numForm
                .Where.IdentQuest_Resp.Value = identQuest
            End With

            MontarObjetoExclusaoDeRespostas = oRespostasQ

        Catch ex As Exception
            Throw

        Finally
            ' Clearing the local leaves the returned object intact, since the function result
            ' already holds the reference.
            If oRespostasQ IsNot Nothing Then
                oRespostasQ = Nothing
            End If
        End Try


    End Function

#End Region

#Region "Métodos de Questionário"

    ''' <summary>
    ''' Método resposável para consultar os questionários cadastrado.
    ''' </summary>
    ''' <history>
    ''' Data Criação      Observacao
    ''' 11/09/07          - Criando nova consulta de questionário.
    ''' </history>
    ''' <remarks></remarks>
    Public Function ConsultarQuestionario(ByVal oQuestionario As Questionario) As Questionario

        Try

            oQuestionario.Query.Load()
            Return oQuestionario

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Retorna um objeto Questionário baseado na chave primária informada
    ''' </summary>
    ''' <param name="NumForm">Número do Formulário.</param>
    ''' <param name="IdentQuest">Identificador do Questionário.</param>
    ''' <returns>Retorna um objeto com informações da chave primária do Questionário.</returns>
    ''' <history>
    ''' Data Criação    Observacao
    ''' 11/09/07        - Consulta do questionário conforme parametro,
    ''' </history>
    ''' <remarks></remarks>
    Public Function ConsultarQuestionarioPorChave(ByVal NumForm As Int16, _
                                                  ByVal IdentQuest As String) As Questionario

        Try
            Dim oQuestionario As New Questionario

            ' Key order is identifier then form.
            oQuestionario.LoadByPrimaryKey(IdentQuest, NumForm)


            Return oQuestionario

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Método resposnável por consultar o questionário conforme a chave identificador passado
    ''' como parametro.
    ''' </summary>
    ''' <param name="strChave"></param>
    ''' <param name="strEmpresa"></param>
    ''' <history>
    ''' Data Criação       Observacao
    ''' 13/09/07           - Consulta o questionário balizado pelo identificador.
    ''' </history>
    ''' <remarks></remarks>
    Public Function ConsultarQuestionarioPorIdentificador(ByVal strChave As String, ByVal strEmpresa As String) As Questionario

        Try

            Dim oQuestionario As New Questionario

            Dim intEmpresa As Integer = 0

            ' Appends "-empresa" only when strEmpresa is a positive integer. For example, "FUN
            ' 123" with "5" becomes "FUN 123-5", and with "0" or "x" it stays "FUN 123".
            If (Integer.TryParse(strEmpresa, intEmpresa) AndAlso intEmpresa > 0) Then
                strChave = strChave + "-" + strEmpresa
            End If

            oQuestionario.Where.Identificador_Quest.Value = strChave
            oQuestionario.Query.Load()

            ConsultarQuestionarioPorIdentificador = oQuestionario

        Catch ex As Exception
            ' The wrapper adds the method name to the message and keeps the original exception as
            ' the inner one.
            Throw New Exception(ex.Message + " - ConsultarQuestionarioPorIdentificador", ex)


        End Try

    End Function

    ''' <summary>
    ''' Método responsável por consultar os questionários que possuem resposta para o identificador passado
    ''' </summary>
    ''' <param name="identQuest">Valor não contendo "_Empresa"</param>
    ''' <returns>Retorna verdadeiro caso o identificado possua questionário com resposta.</returns>
    ''' <history>ID 7507
    '''   001 20/10/2010  - Criação do método.
    ''' </history>
    Public Function ConsultarQuestionariosRespondidosPorIdentificador(ByVal identQuest As String) As Questionario

        Try

            Using oQuestionario As New Questionario

                With oQuestionario
                    ' The INNER join keeps only headers with at least one answer, and a header
                    ' appears once per answer row.
                    .Joins.Add("RespostasQuest", JoinParameter.enumJoinType.Inner)
                    .Joins("RespostasQuest").NumForm_Quest.JoinColumn = "NumForm_Resp"
                    .Joins("RespostasQuest").Identificador_Quest.JoinColumn = "IdentQuest_Resp"

                    .Where.Identificador_Quest.Value = identQuest

                    .Query.Load()
                End With

                Return oQuestionario

            End Using

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Método que verifica se o Questionário já existe. Caso já exista atualiza, se não existir insere.
    ''' </summary>
    ''' <param name="oQuestionarioInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' Data Criação       Observacao
    ''' 13/09/07           - Gravar o cabeçalho do questionário, independente se é
    '''                      inclusão ou exclusão
    ''' </history>
    Public Function GravarCabecalhoQuestionario(ByVal oQuestionarioInfo As QuestionarioInfo) As Boolean

        ' Returns True when a new header was inserted and False when an existing one was altered.
        ' Failures throw.
        Try

            Dim oQuestionario As Questionario

            oQuestionario = ConsultarQuestionarioPorChave(oQuestionarioInfo.NumForm_Quest, oQuestionarioInfo.Identificador_Quest)

            If oQuestionario.RowCount = 0 Then

                InserirQuestionario(oQuestionarioInfo)

                'Retorna que o questionario foi inserido com sucesso
                GravarCabecalhoQuestionario = True

            Else

                ' The original creation date and user are copied from the stored row so that the
                ' update keeps them.
                oQuestionarioInfo.DataCad_Quest = oQuestionario.DataCad_Quest
                oQuestionarioInfo.UsrCad_Quest = oQuestionario.UsrCad_Quest

                AlterarQuestionario(oQuestionarioInfo)

                'Retorna que o questionario foi alterado com sucesso
                GravarCabecalhoQuestionario = False

            End If

        Catch ex As Exception
            Throw ex
        End Try


    End Function

    ''' <summary>
    ''' Método resposnável por inserir o questionário.
    ''' </summary>
    ''' <param name="oQuestionarioInfo"></param>
    ''' <history>
    ''' Data Criação        Observacao
    ''' 13/09/07            - Inserir o questionário respondido.
    ''' </history>
    ''' <remarks></remarks>
    Public Sub InserirQuestionario(ByVal oQuestionarioInfo As QuestionarioInfo)

        Try

            Dim oQuestionario As New Questionario

            oQuestionario.Insert(oQuestionarioInfo)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Método resposnável por alterar o cabeçalho do Questionário.
    ''' </summary>
    ''' <param name="oQuestionarioInfo"></param>
    ''' <history>
    ''' Data Criação       Observacao
    ''' 13/09/07           - Alteraçaõ do questionário respondido.
    ''' </history>
    ''' <remarks></remarks>
    Private Sub AlterarQuestionario(ByVal oQuestionarioInfo As QuestionarioInfo)

        Try
            Dim oQuestionario As New Questionario

            oQuestionario.Alter(oQuestionarioInfo)

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Método resposável por excluir o Questionário.
    ''' </summary>
    ''' <param name="numForm"></param>
    ''' <param name="identQuest"></param>
    ''' <history>
    ''' Data Criação       Observacao
    ''' 13/09/07           - Exlcuir o questionário.
    ''' </history>
    ''' <remarks></remarks>
    Public Sub ExcluirQuestionarioPorChave(ByVal numForm As Int16, ByVal identQuest As String)

        Try

            Using oQuestionario As New Questionario
                ' Key order is identifier then form.
                oQuestionario.Delete(identQuest, numForm)
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes inside one transaction in this order: pocket copies, answers, header, then
    ''' attachment links. Any failure rolls all of it back and is rethrown. The identifier follows
    ''' MontarIdentificadorQuestionario, while attachments are keyed without the company suffix.
    ''' </summary>
    Public Sub ExcluirQuestionario(ByVal numForm As Int16, ByVal chaveComent As String, ByVal constanteComent As String, ByVal empresaComent As Integer)

        Dim identQuest As String = String.Empty
        Dim oAnexo As New GerAnexo
        Dim transMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try

            identQuest = MontarIdentificadorQuestionario(constanteComent, chaveComent, empresaComent)
            transMgr.BeginTransaction()

            ExcluirQuestionarioPocket(numForm, identQuest)
            ExcluirRespostasPorQuestionario(numForm, identQuest)
            ExcluirQuestionarioPorChave(numForm, identQuest)
            oAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Questionario, constanteComent & " " & chaveComent, empresaComent, True)

            transMgr.CommitTransaction()

        Catch ex As Exception
            transMgr.RollbackTransaction()
            Throw

        Finally
            If oAnexo IsNot Nothing Then
                oAnexo = Nothing
            End If
        End Try

    End Sub

    Public Function ExcluirQuestionarioPorIdentificador(ByVal identQuest As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao

        Try

            resultado.Sucesso = False
            Using oQuestionario As New Questionario

                ' Removes the headers of every form for this identifier. Answer rows are not
                ' touched here.
                oQuestionario.Where.Identificador_Quest.Value = identQuest
                oQuestionario.Query.DeleteFromQuery()

            End Using
            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "QuestionarioPadrao"

    Private Function PreencherPerguntasRespostas(ByVal numForm As Int16, _
                                                 ByVal identificadorQuestionario As String, _
                                                 ByVal preencheFormParaPesquisa As Boolean, _
                                                 Optional ByVal todasRespostas As Boolean = False) As List(Of Pergunta)

        Dim oPergFormulario As New PergFormulario
        Dim oPergunta As Pergunta
        Dim oListPerguntas As New List(Of Pergunta)

        Try

            PreencherPerguntasRespostas = Nothing

            oPergFormulario = ConsultarPerguntasDoFormulario(numForm)

            While Not oPergFormulario.DefaultView.EOF

                With oPergFormulario.DefaultView
                    oPergunta = New Pergunta(CShort(.Fields(PergFormulario.ColumnNames.Num_PergForm).Value), _
                                             CStr(.Fields(PergFormulario.ColumnNames.Descr_PergForm).Value), _
                                             CByte(.Fields(PergFormulario.ColumnNames.TipoObjeto_PergForm).Value), _
                                             CByte(.Fields(PergFormulario.ColumnNames.NumColunas_PergForm).Value), _
                                             CInt(.Fields("QtdeRespostas").Value))

                    ' Search mode turns every question into a checkbox so that several options can
                    ' be ticked as alternatives.
                    If preencheFormParaPesquisa Then
                        oPergunta.TipoObjeto_PergForm = TipoObjetoPergunta.CheckBox
                    End If

                    oPergunta.Respostas_PergForm = PreencherRespostas(numForm, CShort(.Fields(PergFormulario.ColumnNames.Num_PergForm).Value), _
                                                                      identificadorQuestionario, preencheFormParaPesquisa, todasRespostas)

                    oListPerguntas.Add(oPergunta)

                    .MoveNext()
                End With

            End While

            PreencherPerguntasRespostas = oListPerguntas

        Catch ex As Exception
            Throw

        Finally

            If oPergFormulario IsNot Nothing Then
                oPergFormulario = Nothing
            End If

            ' Clearing the local does not affect the caller, because the function result already
            ' holds the list reference.
            If oListPerguntas IsNot Nothing Then
                oListPerguntas = Nothing
            End If

        End Try

    End Function

    ''' <summary>
    ''' Montagem do objeto Resposta.
    ''' </summary>
    ''' <param name="numForm">Número do Formulário</param>
    ''' <param name="numPerg">Número da Pergunta.</param>
    ''' <returns>Retorna um objeto do tipo Resposta</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' Data Criação        Observacao
    ''' 05/05/07            - Criação do objeto resposta.
    ''' 19/08/09            - Consultar última resposta da pergunta.
    ''' 7507 28/09/10       - Trazer a resposta com o maior peso dentro da pergunta.
    ''' </history>
    Private Function PreencherRespostas(ByVal numForm As Int16, ByVal numPerg As Int16, ByVal identificadorQuestionario As String, ByVal preencheFormParaPesquisa As Boolean, _
                                        ByVal todasRespostas As Boolean) As List(Of Resposta)

        Dim oValoresRespostas As New ValoresResp
        Dim oResposta As Resposta
        Dim oListaResposta As New List(Of Resposta)

        Try

            PreencherRespostas = Nothing
            oValoresRespostas = ConsultarUltimasRespostasDaPergQuest(numForm, numPerg, identificadorQuestionario, todasRespostas)

            While Not oValoresRespostas.DefaultView.EOF
                With oValoresRespostas.DefaultView

                    ' Num_Resp and Peso_Resp are never null here, because
                    ' ConsultarUltimasRespostasDaPergQuest substitutes values for unanswered
                    ' options.
                    oResposta = New Resposta(CInt(.Fields(ValoresResp.ColumnNames.Num_ValResp).Value), _
                                             0, _
                                             0, _
                                             identificadorQuestionario, _
                                             CStr(.Fields(ValoresResp.ColumnNames.Resp_ValResp).Value), _
                                             CBool(.Fields(ValoresResp.ColumnNames.ComObs_ValResp).Value), _
                                             CBool(.Fields("ValorResp").Value), Nothing, 0, Nothing, Nothing, _
                                             CInt(.Fields(RespostasQuest.ColumnNames.Num_Resp).Value), _
                                             CDbl(.Fields(RespostasQuest.ColumnNames.Peso_Resp).Value))

                    If Not IsDBNull(.Fields(ValoresResp.ColumnNames.NumForm_ValResp).Value) Then
                        oResposta.NumForm_Resp = CShort(.Fields(ValoresResp.ColumnNames.NumForm_ValResp).Value)
                    End If

                    If Not IsDBNull(.Fields(ValoresResp.ColumnNames.NumPerg_ValResp).Value) Then
                        oResposta.NumPergForm_Resp = CShort(.Fields(ValoresResp.ColumnNames.NumPerg_ValResp).Value)
                    End If


                    ' Observation, user and date exist only when a stored answer joined. Otherwise
                    ' they keep the values given to the constructor.
                    If Not IsDBNull(.Fields(RespostasQuest.ColumnNames.Observ_Resp).Value) Then
                        oResposta.Observ_Resp = .Fields(RespostasQuest.ColumnNames.Observ_Resp).Value
                    End If

                    If Not IsDBNull(.Fields(RespostasQuest.ColumnNames.UsrCad_Resp).Value) Then
                        oResposta.UsrCad_Resp = .Fields(RespostasQuest.ColumnNames.UsrCad_Resp).Value
                    End If

                    If Not IsDBNull(.Fields(RespostasQuest.ColumnNames.DataCad_Resp).Value) Then
                        oResposta.DataCad_Resp = .Fields(RespostasQuest.ColumnNames.DataCad_Resp).Value
                    End If

                    ' Search mode hides the observation field of every option.
                    If preencheFormParaPesquisa Then
                        oResposta.TemObservacao_Resp = False
                    End If

                    oListaResposta.Add(oResposta)

                    .MoveNext()
                End With
            End While

            PreencherRespostas = oListaResposta


        Catch ex As Exception
            Throw

        Finally

            If oValoresRespostas IsNot Nothing Then
                oValoresRespostas = Nothing
            End If

            If oListaResposta IsNot Nothing Then
                oListaResposta = Nothing
            End If

        End Try

    End Function

    ''' <summary>
    ''' Montareo Questionário Padrão, para gravar e consultar dados.
    ''' </summary>
    ''' <param name="numForm"></param>
    ''' <param name="descricaoQuest"></param>
    ''' <param name="chaveComent"></param>
    ''' <param name="constanteComent"></param>
    ''' <param name="empresaComent"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' Data Criação        Observacao
    ''' 06/09/07            - Criação do Quesitonário Padrão conforme as perguntas respostas,
    '''                       com o objetivo de gravar e consultar o questionário.
    ''' </history>
    Public Function MontarQuestionario(ByVal numForm As Int16, _
                                       ByVal descricaoQuest As String, _
                                       ByVal chaveComent As String, _
                                       ByVal constanteComent As String, _
                                       ByVal empresaComent As Integer, _
                                       ByVal preencheFormParaPesquisa As Boolean, _
                                       ByVal usuarioLogado As String, _
                                       Optional ByVal todasRespostas As Boolean = False) As QuestionarioPadrao

        Dim oQuestionario As New Questionario

        Dim questPadrao As QuestionarioPadrao
        Dim identQuest As String = String.Empty

        Try
            MontarQuestionario = Nothing

            ' The identifier carries "-empresa" only when empresaComent is not 0. The attachment
            ' key given to QuestionarioPadrao never carries it, which matches what
            ' ExcluirQuestionario passes to GerAnexo.
            If empresaComent = 0 Then
                identQuest = constanteComent & " " & chaveComent
            Else
                identQuest = constanteComent & " " & chaveComent & "-" & empresaComent.ToString()
            End If

            '003# - Ajuste para não concatenar mais _Empresa no nome Fisico do arquivo.
            questPadrao = New QuestionarioPadrao(numForm, identQuest, _
                                                 " Questionário de Pesquisa: " & identQuest, descricaoQuest, String.Empty, _
                                                 Nothing, System.DateTime.Today, Nothing, usuarioLogado, constanteComent & " " & chaveComent, empresaComent)


            ' Options are filled from the latest answer of each question unless todasRespostas is
            ' set.
            questPadrao.Perguntas_Quest = PreencherPerguntasRespostas(numForm, identQuest, preencheFormParaPesquisa, todasRespostas)


            '001# - Consulta a data de criação
            oQuestionario = ConsultarQuestionarioPorChave(numForm, identQuest)
            ' Marks the questionnaire as existing and brings back its stored creator, creation
            ' date and application date.
            If oQuestionario.RowCount > 0 Then
                questPadrao.Novo_Quest = False
                questPadrao.UsrCad_Quest = oQuestionario.UsrCad_Quest
                questPadrao.DataCad_Quest = oQuestionario.DataCad_Quest
                'Inclusão de data de aplicação para retorno em carregamento de questionario para alteração.
                questPadrao.DataAplica_Quest = oQuestionario.DataAplica_Quest
            End If

            Return questPadrao

        Catch ex As Exception
            Throw

        Finally
            If oQuestionario IsNot Nothing Then
                oQuestionario = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Parametro utilizado para gravar o Questionário.
    ''' </summary>
    ''' <param name="quest"></param>
    ''' <param name="novaResposta"></param>
    ''' <history>
    ''' Data Criação        Observacao
    ''' 09/09/07            - Gravar o questionário.
    ''' 28/09/07            - Validar questionario se possui perguntas.
    ''' 701                 - Mudança na mensagem de erro para data de aplicação não preenchida.
    ''' </history>
    Public Sub GravarQuestionario(ByRef quest As QuestionarioPadrao, _
                                  ByVal novaResposta As Boolean)

        ' Validates first, then writes the header, the answers and the attachment links in one
        ' transaction. Validation errors do not throw: they go to quest.MensRetorno and nothing is
        ' written. Any exception during the writes rolls back and is rethrown.
        Dim strSql As New System.Text.StringBuilder

        Dim questInfo As QuestionarioInfo

        Dim oQuestionario As Questionario 'Tabela Questionario
        Dim oAnexo As New GerAnexo
        Dim continuar As Boolean = True
        Dim transMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        '001#
        Try
            ' QuestionarioValido throws with every validation message at once. The message is kept
            ' here, and QuestionarioValidado was already set to False before the throw.
            QuestionarioValido(quest)
        Catch ex As Exception
            quest.MensRetorno = ex.Message
        End Try

        Try
            If quest.QuestionarioValidado = True Then

                transMgr.BeginTransaction()
                'Grava pergutas se houver
                If quest.Perguntas_Quest.Count >= 0 Then

                    ' For an existing header, the stored creator and creation date replace the ones
                    ' on quest; the application date sent is the one saved.
                    oQuestionario = ConsultarQuestionarioPorChave(quest.NumForm_Quest, quest.Identificador_Quest)
                    If oQuestionario.RowCount > 0 Then
                        quest.Novo_Quest = False
                        quest.UsrCad_Quest = oQuestionario.UsrCad_Quest
                        quest.DataCad_Quest = oQuestionario.DataCad_Quest
                    End If

                    ' New questionnaires are stamped with the current user and today's date.
                    If quest.Novo_Quest Then
                        quest.UsrCad_Quest = quest.UsuarioAtual
                        quest.DataCad_Quest = System.DateTime.Today
                    End If

                    questInfo = New QuestionarioInfo(quest.NumForm_Quest, quest.DataCad_Quest, quest.UsrCad_Quest, _
                                                     quest.Identificador_Quest, quest.DataAplica_Quest)

                    ' True means the header was inserted and False means it was altered; neither
                    ' value means failure.
                    If GravarCabecalhoQuestionario(questInfo) Then
                        quest.MensRetorno = "Questionário inserido com sucesso!"
                    Else
                        quest.MensRetorno = "Questionário alterado com sucesso!"
                    End If

                    quest.MensRetorno = quest.MensRetorno & vbCrLf & "Chave: " & quest.Identificador_Quest & vbCrLf & _
                                        "Formulário: " + quest.NumForm_Quest.ToString()


                    ' False here means an observation was rejected. The attachments are left
                    ' untouched and the transaction is rolled back below.
                    continuar = GravarRespostasDoQuestionario(quest, novaResposta)

                    If continuar Then
                        oAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Questionario, quest.ConstanteChave, quest.Empresa, True)
                    End If


                End If

                ' Header changes are rolled back as well when the answers were rejected.
                If continuar = True Then
                    transMgr.CommitTransaction()
                Else
                    transMgr.RollbackTransaction()
                End If
            End If
            quest.questionarioGravado = quest.QuestionarioValidado AndAlso continuar

        Catch ex As Exception
            transMgr.RollbackTransaction()
            Throw

        Finally
            If oAnexo IsNot Nothing Then
                oAnexo = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Writes every ticked option of every question inside the transaction that GravarQuestionario
    ''' opened, then deletes all unticked options with a single statement. It returns True when
    ''' everything was written. It returns False, with the reason in quest.MensRetorno, when a
    ''' required observation is too short, and the caller then rolls the whole save back.
    ''' </summary>
    Private Function GravarRespostasDoQuestionario(ByRef quest As QuestionarioPadrao, _
                                                   ByVal novaResposta As Boolean) As Boolean

        Dim oRespostasInfo As RespostasQuestInfo
        Dim oRespostas As RespostasQuest
        '7507
        Dim strIdentResp As String = String.Empty
        Dim strIdentNumResp As String = String.Empty
        Dim strSqlExcluir As New System.Text.StringBuilder
        Dim numRespGerada As Integer = 0
        Dim valoresRespostas As New ValoresResp
        Dim observacao As String = String.Empty
        Dim observacaoValidar As String = String.Empty
        Dim valoresRespostasTodas As New ValoresResp

        Try

            For Each oPerguntas As Pergunta In quest.Perguntas_Quest

                ' This is computed once per question, before its options are visited, so all
                ' options ticked in one save share the same Num_Resp. For example, if the highest
                ' stored number for the question is 3, every ticked option in this save gets 4.
                numRespGerada = ProximoNumResposta(quest.NumForm_Quest, oPerguntas.Num_PergForm, quest.Identificador_Quest)
                ' This is loaded once per question. It holds the option definitions joined to the
                ' latest stored answer, and the loop below scans it for options that demand an
                ' observation.
                valoresRespostas = ConsultarUltimasRespostasDaPergQuest(quest.NumForm_Quest, oPerguntas.Num_PergForm, quest.Identificador_Quest, False)

                For Each oResposta As Resposta In oPerguntas.Respostas_PergForm

                    If oResposta.ItemRespondido_Resp Then '7507 a# 87#
                        ' When an existing answer is being edited, Num_Resp stays as loaded, so
                        ' the rows looked up below are altered instead of new ones being inserted.
                        If novaResposta Then
                            oResposta.Num_Resp = numRespGerada
                        End If
                        observacao = ""
                        ' The scan is rewound for every option, because the scan for the previous
                        ' option may have stopped midway or reached EOF.
                        valoresRespostas.DefaultView.MoveFirst()
                        While Not valoresRespostas.DefaultView.EOF
                            ' An observation is demanded only when the option allows one and also
                            ' marks it as mandatory. In that case observacao holds the option text
                            ' for the error message.
                            If (valoresRespostas.DefaultView.Fields("Num_ValResp").Value = oResposta.NumValResp_Resp) And (valoresRespostas.DefaultView.Fields("ComObs_ValResp").Value = 1) And (valoresRespostas.DefaultView.Fields("ObsObrigatorio_ValResp").Value = 1) Then
                                observacao = valoresRespostas.DefaultView.Fields("Resp_ValResp").Value
                                Exit While
                            End If
                            valoresRespostas.DefaultView.MoveNext()
                        End While

                        ' A lookup by the full key decides below whether the row is altered or
                        ' inserted.
                        oRespostas = ConsultarRespostasPorChave(oResposta.NumPergForm_Resp, oResposta.NumForm_Resp, oResposta.IdentQuest_Resp, _
                                                                oResposta.NumValResp_Resp, oResposta.Num_Resp)

                        valoresRespostasTodas = ConsultarValoresDasRespostasPorChave(oResposta.NumValResp_Resp, oResposta.NumForm_Resp, oResposta.NumPergForm_Resp)

                        ' The weight always comes from the option definition. If that option row
                        ' is missing, the Peso_Resp the answer already held is kept.
                        If valoresRespostasTodas.RowCount > 0 Then
                            oResposta.Peso_Resp = valoresRespostasTodas.Peso_ValResp
                        End If

                        oRespostasInfo = New RespostasQuestInfo(oResposta.NumPergForm_Resp, _
                                                                oResposta.NumForm_Resp, _
                                                                oResposta.Observ_Resp, _
                                                                oResposta.IdentQuest_Resp, _
                                                                oResposta.NumValResp_Resp, _
                                                                oResposta.UsrCad_Resp, _
                                                                oResposta.DataCad_Resp, _
                                                                oResposta.Num_Resp, _
                                                                oResposta.Peso_Resp)

                        ' Spaces, dots and commas are stripped before counting, so the observation
                        ' needs at least five other characters. For example, "a. b, c" counts as
                        ' "abc", length 3, and is rejected, while "ok ok ok" counts as "okokok",
                        ' length 6, and passes. An observation with no characters counts 0 and is
                        ' rejected.
                        If observacao <> "" Then
                            observacaoValidar = String.Empty
                            For numResp As Integer = 1 To Len(oResposta.Observ_Resp)
                                If Mid(oResposta.Observ_Resp, numResp, 1) <> " " And Mid(oResposta.Observ_Resp, numResp, 1) <> "." _
                                      And Mid(oResposta.Observ_Resp, numResp, 1) <> "," Then
                                    observacaoValidar = observacaoValidar + Mid(oResposta.Observ_Resp.ToString(), numResp, 1)
                                End If
                            Next
                            If Len(observacaoValidar) <= 4 Then
                                quest.MensRetorno = "O campo observação da resposta " & observacao & ", deve ser preenchido com mais de quatro caracteres " _
                                                    + "(espaços, pontos e virgulas não seram contabilizados)!"
                                ' This leaves with the default return value False, so the caller
                                ' rolls back the rows already written for earlier questions and
                                ' options.
                                Exit Function
                            End If
                        End If

                        If oRespostas.RowCount > 0 Then
                            'Alterar
                            ' The change rewrites every column, so the stored creator and creation date are carried over.
                            oRespostasInfo.UsrCad_Resp = oRespostas.UsrCad_Resp
                            If Not oRespostas.IsColumnNull(RespostasQuest.ColumnNames.DataCad_Resp) Then oRespostasInfo.DataCad_Resp = oRespostas.DataCad_Resp
                            AlterarRespostas(oRespostasInfo)
                        Else
                            ' Only new rows are stamped with the current user and today's date.
                            ' Altered rows keep the stored creator and creation date.
                            oRespostasInfo.UsrCad_Resp = quest.UsuarioAtual
                            oRespostasInfo.DataCad_Resp = System.DateTime.Today
                            InserirRespostas(oRespostasInfo)

                            'Inserir
                            'OBSERVAÇÃO: Caso novaResposta = False significa que esta editando o Questionário
                            '            que já foi respondido. Como está editando e salvando a reposta não é uma
                            '            solicitação de incluir uma nova resposta, pois está alterando a existente;
                            '            Isto segifica que oResposta ja é a resposta em oberservação....
                            'Inserido para problema de respostas vazias que não replicam para os outros tipos de pesquisa.
                            oResposta.UsrCad_Resp = quest.UsuarioAtual
                            oResposta.DataCad_Resp = System.DateTime.Today

                        End If

                    Else
                        ' This applies only when editing. Options that are now unticked but carry
                        ' a real value number are queued for deletion. strIdentNumResp keeps the
                        ' Num_Resp of the last such option. That relies on all options of the
                        ' question carrying the same answer number, which
                        ' ConsultarUltimasRespostasDaPergQuest provides when it reads only the
                        ' latest answer.
                        If Not novaResposta Then
                            If oResposta.NumValResp_Resp <> 0 Then
                                strIdentResp = strIdentResp & oResposta.NumValResp_Resp.ToString & ", "
                                strIdentNumResp = oResposta.Num_Resp
                            End If
                        End If
                        ' These are cleared so that an unticked option shows no user or date of
                        ' last change.
                        oResposta.UsrCad_Resp = String.Empty 'Para não atualizar os controles para data de ultima alteração.
                        oResposta.DataCad_Resp = DateTime.MinValue
                    End If
                Next
                ' The trailing ", " is dropped and one group is added per question. For question
                ' 3, answer 2 and options 5 and 7 the group is "( NumPergForm_Resp = 3 AND
                ' Num_Resp = 2 AND NumValResp_Resp IN ( 5, 7 )) OR ".
                If strIdentResp.Length > 0 Then
                    strIdentResp = strIdentResp.Substring(0, strIdentResp.Length - 2)
                    strSqlExcluir.Append("( " & RespostasQuest.ColumnNames.NumPergForm_Resp & " = " & oPerguntas.Num_PergForm & " AND ")
                    strSqlExcluir.Append(RespostasQuest.ColumnNames.Num_Resp & " = " & strIdentNumResp & " AND ")
                    strSqlExcluir.Append(RespostasQuest.ColumnNames.NumValResp_Resp & " IN ( " & strIdentResp & " )) OR ")
                End If
                ' Both are reset per question so that values never leak into the next question's
                ' group.
                strIdentNumResp = String.Empty
                strIdentResp = String.Empty
            Next

            ' Cutting three characters removes the final "OR " and leaves a trailing space. The
            ' delete runs only after all inserts and updates, inside the same transaction.
            If strSqlExcluir.ToString.Length > 0 Then
                ExcluirVariosValoresDeRespostasDoQuestionario(quest.NumForm_Quest, quest.Identificador_Quest, strSqlExcluir.ToString.Substring(0, strSqlExcluir.ToString.Length - 3))
            End If

            Return True

        Catch ex As Exception
            Throw
        Finally

            If strSqlExcluir IsNot Nothing Then
                strSqlExcluir = Nothing
            End If

        End Try

    End Function

    ''' <summary>
    ''' Builds a SELECT that returns the identifiers whose stored answers match the ticked options.
    ''' Options of one question are joined with OR and different questions with AND, and each
    ''' answered question gets its own alias of RespostasQuest. The result is an empty string when
    ''' questPadrao is Nothing, its form is 0, or no option is ticked.
    ''' </summary>
    Public Function MontarConsultaParaPesquisaQuestionario(ByVal questPadrao As QuestionarioPadrao) As String

        Dim strRespostas As String = String.Empty
        Dim strJoin As String = String.Empty
        Dim strNumPerg As String = String.Empty
        Dim strSelect As String = String.Empty
        Dim strFrom As String = String.Empty
        Dim strWhere As String = String.Empty
        Dim strPegPergWhere As String = String.Empty
        Dim strPergJoin As String = String.Empty

        Try

            MontarConsultaParaPesquisaQuestionario = String.Empty

            If questPadrao Is Nothing OrElse questPadrao.NumForm_Quest = 0 Then
                Exit Function
            End If

            For Each Pergunta As Pergunta In questPadrao.Perguntas_Quest

                ' This is reset per question, so a question with nothing ticked adds no alias and
                ' no condition.
                strRespostas = String.Empty

                For Each Resposta As Resposta In Pergunta.Respostas_PergForm.Where(Function(resp) resp.ItemRespondido_Resp)

                    strRespostas = strRespostas & " OR " & "Perg" & Pergunta.Num_PergForm & "." & RespostasQuest.ColumnNames.NumValResp_Resp & "=" & Resposta.NumValResp_Resp

                Next

                If (strRespostas.Length > 0) Then

                    ' This is overwritten for every answered question, so the identifier column
                    ' comes from the last answered alias. The identifier equalities built below
                    ' make all aliases agree.
                    strSelect = "SELECT DISTINCT perg" & Pergunta.Num_PergForm & "." & RespostasQuest.ColumnNames.IdentQuest_Resp & " AS Identificador FROM "
                    strNumPerg = "Perg" & Pergunta.Num_PergForm & "." & RespostasQuest.ColumnNames.NumPergForm_Resp & " = " & Pergunta.Num_PergForm

                    strFrom = strFrom & ", RespostasQuest AS Perg" & Pergunta.Num_PergForm

                    strJoin = strJoin & " AND Perg" & Pergunta.Num_PergForm & "." & RespostasQuest.ColumnNames.NumForm_Resp & " = " & questPadrao.NumForm_Quest

                    ' Drops the leading " OR " that was added before the first option.
                    strRespostas = strRespostas.Substring(4)

                    strWhere = strWhere & " AND ((" & strNumPerg & ") AND (" & strRespostas & "))"

                    ' Each answered question is tied to the previous answered one by identifier,
                    ' forming a chain. The check skips a self-join when the same question number
                    ' comes twice in a row.
                    If strPegPergWhere <> "" Then
                        If Int16.Parse(strPegPergWhere) <> Pergunta.Num_PergForm Then
                            strPergJoin = strPergJoin + " AND Perg" & strPegPergWhere & "." & RespostasQuest.ColumnNames.IdentQuest_Resp & " = Perg" & _
                               Pergunta.Num_PergForm & "." & RespostasQuest.ColumnNames.IdentQuest_Resp
                        End If
                    End If
                    strPegPergWhere = CInt(Pergunta.Num_PergForm)
                End If

            Next

            ' For form 10, with options 5 and 6 ticked on question 2 and option 9 on question 4,
            ' the result reads "SELECT DISTINCT perg4.IdentQuest_Resp AS Identificador FROM
            ' RespostasQuest AS Perg2, RespostasQuest AS Perg4 WHERE Perg2.NumForm_Resp = 10 AND
            ' Perg4.NumForm_Resp = 10 AND Perg2.IdentQuest_Resp = Perg4.IdentQuest_Resp AND
            ' ((Perg2.NumPergForm_Resp = 2) AND (Perg2.NumValResp_Resp=5 OR
            ' Perg2.NumValResp_Resp=6)) AND ((Perg4.NumPergForm_Resp = 4) AND
            ' (Perg4.NumValResp_Resp=9))", give or take spacing.
            If strWhere <> "" Then

                ' Substring(2) removes the leading ", " and Substring(5) removes the leading " AND
                ' ". Both cuts assume at least one answered question, which a non-empty strWhere
                ' guarantees.
                strFrom = strFrom.Substring(2)

                strJoin = strJoin.Substring(5)

                strWhere = strFrom & " WHERE " & strJoin & " " & strPergJoin & "  " & strWhere

                MontarConsultaParaPesquisaQuestionario = strSelect + strWhere

            Else
                MontarConsultaParaPesquisaQuestionario = String.Empty
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Monta consulta Sql para pesquisa de questionários.
    ''' </summary>
    ''' <param name="numForm"></param>
    ''' <param name="identificadorQuestionario"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>7507
    '''   ID     Data     Descrição
    '''   001 20/10/10    Inclusão da assinatura de um parametro.
    ''' </history>
    Public Function MontarConsultaParaPesquisaQuestionarioPreenchendoListaPerguntas(ByVal numForm As Int16, ByVal identificadorQuestionario As String, _
                                                                                     ByVal todasRespostas As Boolean) As String

        Dim questPadrao As New QuestionarioPadrao

        Try

            MontarConsultaParaPesquisaQuestionarioPreenchendoListaPerguntas = String.Empty

            ' Form 0 yields an empty string. Filling in search mode turns every question into a
            ' checkbox and ticks the options stored for identificadorQuestionario, so the query
            ' finds questionnaires answered the same way.
            If numForm <> 0 Then
                questPadrao.NumForm_Quest = numForm
                questPadrao.Identificador_Quest = identificadorQuestionario
                questPadrao.Perguntas_Quest = PreencherPerguntasRespostas(numForm, identificadorQuestionario, True, todasRespostas)
                Return MontarConsultaParaPesquisaQuestionario(questPadrao)
            End If
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Gathers every broken rule before throwing one exception whose message lists them one per
    ''' line. QuestionarioValidado is set before the throw so that the caller can read the outcome
    ''' from the object.
    ''' </summary>
    Private Function QuestionarioValido(ByVal questPadrao As QuestionarioPadrao) As Boolean

        '001#
        Dim strMsg As New System.Text.StringBuilder

        Try
            ' An unset application date, which is the DateTime default, counts as not filled in.
            QuestionarioValido = True

            '701
            If questPadrao.DataAplica_Quest.Equals(Nothing) OrElse questPadrao.DataAplica_Quest = "#12:00:00 AM#" Then
                QuestionarioValido = False
                strMsg.AppendLine("Data de aplicação não preenchida.")
            End If

            ' Only the day is compared with DateTime.Today, so any hour of today passes.
            If questPadrao.DataAplica_Quest.Date > System.DateTime.Today Then
                QuestionarioValido = False
                strMsg.AppendLine("Data de aplicação '" & questPadrao.DataAplica_Quest.ToShortDateString() & "' maior que a Data atual '" _
                & System.DateTime.Today.ToShortDateString() & "'.")
            End If
            questPadrao.QuestionarioValidado = QuestionarioValido
            If strMsg.ToString.Length > 0 Then
                Throw New Exception(strMsg.ToString)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' For example, constante "FUN", chave "123" and empresa 5 give "FUN 123-5", and empresa 0
    ''' gives "FUN 123". MontarQuestionario and ConsultarQuestionarioPorIdentificador build the same
    ''' format on their own, so all three must change together.
    ''' </summary>
    Public Function MontarIdentificadorQuestionario(ByVal constante As String, ByVal chave As String, ByVal empresa As Integer) As String

        Try

            If empresa = 0 Then
                Return constante & " " & chave
            Else
                Return constante & " " & chave & "-" & empresa.ToString()
            End If

        Catch
            Throw
        End Try

    End Function

#End Region

#Region "Métodos da Tabela Respostas"

    ''' <summary>
    ''' Consulta todos valores das respostas.
    ''' </summary>
    ''' <returns></returns>
    ''' <history>
    ''' Data Criação     Observacao
    ''' 13/02/08         - Consulta todas respostas do formulário.
    ''' </history>
    ''' <remarks></remarks>
    Public Function ConsultarTodasRespostas() As Respostas

        Try

            Dim oRespostas As New Respostas

            oRespostas.Query.AddOrderBy(Respostas.ColumnNames.Num_Resp, WhereParameter.Dir.ASC)
            oRespostas.LoadAll()

            Return oRespostas

        Catch ex As Exception
            Throw

        End Try

    End Function

#End Region

#Region "Metodos da Tabela FormTipoPesq"

    Public Function ConsultarFormularioTipoPesqRegPorCodFormIdentificador(ByVal strCodForm As String, ByVal strIdentificador As String) As FormTipoPesqReg

        Dim oFormTipoPesqReg As New FormTipoPesqReg

        Try

            oFormTipoPesqReg.Where.CodFrm_ftpR.Value = strCodForm
            oFormTipoPesqReg.Where.Identificador_ftpR.Value = strIdentificador

            oFormTipoPesqReg.Query.Load()

            Return oFormTipoPesqReg

        Catch ex As Exception
            Throw ex

        Finally
            If oFormTipoPesqReg IsNot Nothing Then
                oFormTipoPesqReg = Nothing
            End If
        End Try

    End Function

#End Region

#Region "Perguntas"

    ''' <summary>
    '''  Consulta todas perguntas disponíveis para qeuestionário.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' Data Criação     Observação
    ''' 13/02/08         - Consulta todas perguntas disponíveis para form.
    ''' </history>
    Public Function ConsultarTodasPerguntas() As Perguntas

        Try

            Dim oPerguntas As New Perguntas

            oPerguntas.Query.AddOrderBy(Perguntas.ColumnNames.Num_Perg, WhereParameter.Dir.ASC)
            oPerguntas.Query.Load()

            Return oPerguntas

        Catch ex As Exception
            Throw

        End Try

    End Function

#End Region

#Region "Dispose Pattern"

    Private disposedValue As Boolean

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The instance holds no resources, so Dispose only marks it as disposed.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
